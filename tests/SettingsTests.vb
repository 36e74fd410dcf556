' Checks clsBT's registry-backed properties: each setter writes under SettingsKey, and a fresh
' instance reads the value back. Values that are missing, or that can't be read as their type,
' give fixed defaults. NewWorld resets the key before each test and stores only the install and
' inbox paths.
Imports Microsoft.Win32
Imports TelneVo

Public Class SettingsTests

    <Fact>
    Public Sub EachValueWrittenSurvivesARestart()
        NewWorld()
        ' Separate writing and reading instances make the values come from the registry rather
        ' than from fields in memory.
        Dim written As New clsBT
        written.InboxFolderPath = "/data/inbox"
        written.OutboxFolderPath = "/data/outbox"
        written.DiscoverDevicesTimer = 30000
        written.RememberDevicesTimer = 600000
        written.WelcomeFile = "/data/outbox/hello.jpg"
        written.QueryLength = TimeSpan.FromSeconds(12)
        written.SendingType = clsBT.eSendingType.SingleRandom
        written.ConnectionTimeout = 20
        written.PIN = "4321"
        written.UniqueReceiving = True
        written.DiscoverDelay = True
        written.ChatText = "Hi"
        written.SendingPause = 250
        written.ConnsSendMax = 3
        written.ConnsReceiveMax = 1
        written.ServerAddress = "00A0C6F00D01"

        Dim read As New clsBT
        Assert.Equal("/data/inbox", read.InboxFolderPath)
        Assert.Equal("/data/outbox", read.OutboxFolderPath)
        Assert.Equal(30000, read.DiscoverDevicesTimer)
        ' RememberDevicesTimer is a Long and the connection counts are Shorts, hence the L and S
        ' literals that Assert.Equal needs to match types.
        Assert.Equal(600000L, read.RememberDevicesTimer)
        Assert.Equal("/data/outbox/hello.jpg", read.WelcomeFile)
        Assert.Equal(TimeSpan.FromSeconds(12), read.QueryLength)
        Assert.Equal(clsBT.eSendingType.SingleRandom, read.SendingType)
        Assert.Equal(20, read.ConnectionTimeout)
        Assert.Equal("4321", read.PIN)
        Assert.True(read.UniqueReceiving)
        Assert.True(read.DiscoverDelay)
        Assert.Equal("Hi", read.ChatText)
        Assert.Equal(250, read.SendingPause)
        Assert.Equal(3S, read.ConnsSendMax)
        Assert.Equal(1S, read.ConnsReceiveMax)
        Assert.Equal("00A0C6F00D01", read.ServerAddress)
        ' InstallPath is never set here; it is the "Install path" value written by NewWorld.
        Assert.Equal(Install, read.InstallPath)
    End Sub

    <Fact>
    Public Sub MissingValuesGiveTheirDefaults()
        NewWorld()
        ' Without the False argument this call throws on a missing key, but NewWorld has just
        ' created it.
        Registry.LocalMachine.DeleteSubKeyTree(SettingsKey)
        Dim settings As New clsBT
        ' With no key at all, the paths fall back to fixed device folders, and the outbox and
        ' welcome file sit under the default install folder.
        Assert.Equal("\Program Files\SelbeFen for PPC", settings.InstallPath)
        Assert.Equal("\My Documents", settings.InboxFolderPath)
        Assert.Equal("\Program Files\SelbeFen for PPC\Outbox", settings.OutboxFolderPath)
        Assert.Equal("\Program Files\SelbeFen for PPC\Outbox\SelbeFen_ppc.jpg", settings.WelcomeFile)
        Assert.Equal(60000, settings.DiscoverDevicesTimer)
        Assert.Equal(3600000L, settings.RememberDevicesTimer)
        Assert.Equal(TimeSpan.FromSeconds(10), settings.QueryLength)
        Assert.Equal(clsBT.eSendingType.SingleFile, settings.SendingType)
        Assert.Equal(50, settings.ConnectionTimeout)
        Assert.Equal("1111", settings.PIN)
        Assert.False(settings.UniqueReceiving)
        Assert.Equal("Chat", settings.ChatText)
        Assert.Equal(1000, settings.SendingPause)
        Assert.Equal(5S, settings.ConnsSendMax)
        ' Receiving defaults to no connections, while sending allows 5.
        Assert.Equal(0S, settings.ConnsReceiveMax)
        Assert.Equal("", settings.ServerAddress)

        ' A timer read and written back keeps its value.
        settings.DiscoverDevicesTimer = settings.DiscoverDevicesTimer
        settings.RememberDevicesTimer = settings.RememberDevicesTimer
        Assert.Equal(60000, New clsBT().DiscoverDevicesTimer)
        Assert.Equal(3600000L, New clsBT().RememberDevicesTimer)
    End Sub

    <Fact>
    Public Sub UnreadableValuesGiveTheirDefaults()
        NewWorld()
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(SettingsKey)
        ' Strings stand where numbers and Booleans belong. 70000 exceeds a Short's 32767, so it
        ' can't become ConnsSendMax, and each of these values falls back to its default.
        key.SetValue("DiscoverDevicesTimer", "soon")
        key.SetValue("QueryLength", "long")
        key.SetValue("Connections send max", 70000)
        key.SetValue("Unique receiving", "maybe")
        Dim settings As New clsBT
        Assert.Equal(60000, settings.DiscoverDevicesTimer)
        Assert.Equal(TimeSpan.FromSeconds(10), settings.QueryLength)
        Assert.Equal(5S, settings.ConnsSendMax)
        Assert.False(settings.UniqueReceiving)
    End Sub
End Class
