' Opens Beamer and the RSSI form through the main window's menus and checks their logs and lists
' against the device folders in the air. Tests add, change or delete device folders between
' clicks, so each click sees the air as it stands then. Sends are awaited with WaitFor before
' their log line is read.
Imports TelneVo

''' <summary>Beamer (Commands > Beamer) and Locator (Tools > Locator).</summary>
Public Class BeamerTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    Private Shared Function OpenBeamer() As Beamer
        StartMain().mnuBeamer.PerformClick()
        Return OpenForm(Of Beamer)()
    End Function

    Private Shared Function SelectFile(ByVal beamer As Beamer) As String
        Dim offer As String = WriteOffer()
        Answer(Sub() Click(beamer.LinkLblSelectFile), Sub(dialog) ChooseFile(dialog, offer))
        Return offer
    End Function

    ''' <summary>
    ''' A device that accepts a push stores it in its own received/ folder, so this tells whether
    ''' offer.vcf reached that address.
    ''' </summary>
    Private Shared Function Received(ByVal address As String) As Boolean
        Return File.Exists(Path.Combine(Air, "devices/" & address & "/received/offer.vcf"))
    End Function

    <Fact>
    Public Sub DiscoverFillsTheDevices()
        NewWorld()
        Dim beamer As Beamer = OpenBeamer()
        beamer.btnDiscover.PerformClick()
        ' Discovery sorts the four device folders by address, so 00A0C6123456, named Phone One,
        ' comes first.
        Assert.Equal("Done, 4 Devices found.", beamer.lstLog.Items(0))
        Assert.Equal(4, beamer.cbDevices.Items.Count)
        Assert.Equal("Phone One", beamer.cbDevices.Text)
    End Sub

    <Fact>
    Public Sub DiscoverWithoutRadioSaysDeviceNotConnected()
        NewWorld(withRadio:=False)
        Dim beamer As Beamer = OpenBeamer()
        beamer.btnDiscover.PerformClick()
        Assert.Equal("Device not connected!", beamer.lstLog.Items(0))
    End Sub

    <Fact>
    Public Sub SendGoesToTheChosenDeviceAndLogsItsAnswer()
        NewWorld()
        Dim beamer As Beamer = OpenBeamer()
        beamer.btnDiscover.PerformClick()
        beamer.btnSend.PerformClick()
        Assert.Equal(2, beamer.lstLog.Items.Count)

        Assert.Equal(Path.Combine(Inbox, "offer.vcf"), SelectFile(beamer))
        beamer.btnSend.PerformClick()
        WaitFor(Function() beamer.lstLog.Items(0).ToString().StartsWith("Send to:"))
        Assert.Equal("Send to:00A0C6123456-File:offer.vcf-OK, Final", beamer.lstLog.Items(0))
        Assert.True(Received("00A0C6123456"))

        beamer.cbDevices.SelectedIndex = 2
        beamer.btnSend.PerformClick()
        WaitFor(Function() beamer.lstLog.Items(0).ToString().Contains("ABCDEF"))
        ' 00A0C6ABCDEF holds a refuse file, so it answers Forbidden Or Final. That is &H43 Or &H80
        ' = &HC3, which the Flags enum prints as Forbidden, Final.
        Assert.Equal("Send to:00A0C6ABCDEF-File:offer.vcf-Forbidden, Final", beamer.lstLog.Items(0))

        ' With its folder deleted, GetResponse throws a WebException for 00A0C6654321. The log is
        ' expected to name InternalServerError.
        Directory.Delete(Path.Combine(Air, "devices/00A0C6654321"), True)
        beamer.cbDevices.SelectedIndex = 1
        beamer.btnSend.PerformClick()
        WaitFor(Function() beamer.lstLog.Items(0).ToString().StartsWith("Error!"))
        Assert.Equal("Error!-InternalServerError", beamer.lstLog.Items(0))
    End Sub

    <Fact>
    Public Sub SendToAllGoesToEachDeviceButNoMoreThanSeven()
        NewWorld()
        For i As Integer = 1 To 5
            Directory.CreateDirectory(Path.Combine(Air, "devices/00A0C600000" & i))
        Next
        Dim beamer As Beamer = OpenBeamer()
        SelectFile(beamer)
        beamer.chkToAll.Checked = True
        beamer.btnSend.PerformClick()
        ' Before any discovery the device list is empty, so sending to all reaches nobody.
        Assert.False(Received("00A0C6000001"))

        beamer.btnDiscover.PerformClick()
        beamer.btnSend.PerformClick()
        WaitFor(Function() beamer.lstLog.Items.Count = 9)
        Dim devices As String() = Directory.GetDirectories(Path.Combine(Air, "devices"))
        ' Nine devices are in range, yet only seven folders hold the file. 00A0C6F00D01, last in
        ' ordinal address order, is not among them.
        Assert.Equal(7, Array.FindAll(devices, Function(d) File.Exists(Path.Combine(d, "received/offer.vcf"))).Length)
        Assert.False(Received("00A0C6F00D01"))
    End Sub

    <Fact>
    Public Sub LocatorListsEachDeviceAndReadsTheSignalsAgain()
        NewWorld()
        StartMain().mnuRSSI.PerformClick()
        Dim locator As RSSI = OpenForm(Of RSSI)()
        locator.btnDiscover.PerformClick()
        Assert.Equal(4, locator.lvwDevRSSI.Items.Count)
        Dim first As ListViewItem = locator.lvwDevRSSI.Items(0)
        Assert.Equal(New String() {"Phone One", "00A0C6123456", "-42"}, New String() {first.Text, first.SubItems(1).Text, first.SubItems(2).Text})

        File.WriteAllText(Path.Combine(Air, "devices/00A0C6123456/rssi"), "-50")
        Directory.Delete(Path.Combine(Air, "devices/00A0C6654321"), True)
        locator.mnuReadRssi.PerformClick()
        ' Rssi rereads the changed rssi file. The deleted device's Rssi throws IOException, which
        ' the list is expected to show as no.
        Assert.Equal("-50", first.SubItems(2).Text)
        Assert.Equal("no", locator.lvwDevRSSI.Items(1).SubItems(2).Text)

        ' A discovery that fails leaves no devices to read.
        File.Delete(Path.Combine(Air, "radio"))
        ' Without the radio file, PrimaryRadio is Nothing and DiscoverDevices throws
        ' PlatformNotSupportedException.
        locator.btnDiscover.PerformClick()
        locator.mnuReadRssi.PerformClick()
        Assert.Empty(locator.lvwDevRSSI.Items)
    End Sub
End Class
