' Drives the main form through start, exit, About and Register, with and without a radio, and
' checks its status text, menu states and the air's mode file. The constructor takes no part; each
' test first calls NewWorld and then StartMain. Dispose runs after every test, so forms never
' carry over from one test to the next.
Imports TelneVo

Public Class MainWindowTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub StartWithRadioMakesItDiscoverableAndKeepsTheLicenceInForce()
        NewWorld()
        Dim main As SelbeFen = StartMain()
        Assert.Null(OpenForm(Of SplashScreen)())
        Assert.Equal("Not connected.", main.StatusBar1.Text)
        ' Starting with a radio writes Discoverable into the air's mode file.
        Assert.Equal("Discoverable", File.ReadAllText(Path.Combine(Air, "mode")))
        Assert.True(main.mnuServerConnect.Enabled)
        Assert.True(main.mnuRegister.Enabled)
        Assert.False(main.mnuSuperBeamer.Enabled)
        Assert.False(main.mnuServerAdminControl.Enabled)
    End Sub

    <Fact>
    Public Sub StartWithoutRadioSaysUnsupportedAndKeepsTheLicenceInForce()
        NewWorld(withRadio:=False)
        Dim main As SelbeFen = StartMain()
        Assert.Equal("Unsupported BT stack", main.StatusBar1.Text)
        Assert.False(main.mnuServerConnect.Enabled)
        Assert.True(main.mnuRegister.Enabled)
        Assert.False(main.mnuSuperBeamer.Enabled)
        Assert.False(main.mnuServerAdminControl.Enabled)
    End Sub

    <Fact>
    Public Sub ExitRestoresTheRadioModeAndClosesTheWindow()
        NewWorld()
        ' The mode before start is PowerOff; start sets Discoverable, so the check after exit
        ' shows that exit writes back the earlier mode.
        File.WriteAllText(Path.Combine(Air, "mode"), "PowerOff")
        Dim main As SelbeFen = StartMain()
        main.mnuExit.PerformClick()
        Application.DoEvents()
        Assert.Equal("PowerOff", File.ReadAllText(Path.Combine(Air, "mode")))
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndVersion()
        NewWorld()
        StartMain().mnuAbout.PerformClick()
        Dim about As About = OpenForm(Of About)()
        Assert.Equal("SelbeFen for PPC", about.lblAppInfo.Text)
        ' The leading space is part of the expected text.
        Assert.Equal(" v1.0.0.0", about.lblAppInfo2.Text)
    End Sub

    <Fact>
    Public Sub RegisterShowsTheRadioAddressAndBackCloses()
        NewWorld()
        StartMain().mnuRegister.PerformClick()
        Dim register As Register = OpenForm(Of Register)()
        ' The text box must equal RadioAddress, so that constant has to match the address in the
        ' copied air's radio file.
        Assert.Equal(RadioAddress, register.txtRadioBtAddress.Text)
        register.mnuBack.PerformClick()
        Assert.True(register.IsDisposed)
    End Sub
End Class
