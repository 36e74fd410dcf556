' Stand-in for the Bluetooth library that the program was written against: no radio or phone is
' driven here. It plays the air around this machine's radio with the folder that the environment
' variable BLUETOOTH_AIR names (radio, mode, inbox/SENDER/NAME, devices/ADDRESS/), and the server
' that the program commands is a device there whose folder holds files/.

Namespace Bluetooth.Net

    Friend Module Air
        ''' <summary>The folder that plays the air, or Nothing where none is named.</summary>
        Public Function Folder() As String
            Return Environment.GetEnvironmentVariable("BLUETOOTH_AIR")
        End Function

        ''' <summary>The folder of the device in range with this address, or Nothing once it has left.</summary>
        Public Function DeviceFolder(ByVal address As BluetoothAddress) As String
            If Folder() Is Nothing OrElse Not Directory.Exists(Path.Combine(Folder(), "devices")) Then Return Nothing
            For Each device As String In Directory.GetDirectories(Path.Combine(Folder(), "devices"))
                If address.Equals(BluetoothAddress.Parse(Path.GetFileName(device))) Then Return device
            Next
            Return Nothing
        End Function
    End Module

    ''' <summary>
    ''' The server stand-in, a device whose folder holds files/: it records each command in its
    ''' commands.txt and answers by pushing files back to this machine, into inbox/ITS ADDRESS/.
    ''' </summary>
    Friend Module Server
        Private ReadOnly SettingNames As String() = {"SendingType", "DiscoverDevsTimer", "RememberDevsTimer", "DiscoveryLenght", "Ordering", "PersonalSending", "Lottery", "Campaign"}
        Private ReadOnly SendingTypes As String() = {"Single", "Multi", "Random", "SMART", "SingleRandom"}

        Public Sub Answer(ByVal device As String, ByVal address As BluetoothAddress, ByVal command As String)
            File.AppendAllText(Path.Combine(device, "commands.txt"), command & Environment.NewLine)
            Dim files As String = Path.Combine(device, "files")
            Dim settings As String = Path.Combine(device, "settings.txt")
            Dim name As String = command.Substring(command.IndexOf("-") + 1)
            If command = "PPC:ReadFileList" Then
                Dim names As String() = Array.ConvertAll(Directory.GetFiles(files), Function(f) Path.GetFileName(f))
                Array.Sort(names, StringComparer.Ordinal)
                Push(address, "ReadFileList.txt", System.Text.Encoding.Default.GetBytes(String.Join(Environment.NewLine, names) & Environment.NewLine))
            ElseIf (command.StartsWith("PPC:Download-") OrElse command.StartsWith("PPC:DownloadSpc-")) AndAlso File.Exists(Path.Combine(files, name)) Then
                Push(address, name, File.ReadAllBytes(Path.Combine(files, name)))
            ElseIf command.StartsWith("PPC:DeleteFile-") AndAlso File.Exists(Path.Combine(files, name)) Then
                File.Delete(Path.Combine(files, name))
            ElseIf command = "PPC:ReadSettings" Then
                Push(address, "ReadSettings.txt", File.ReadAllBytes(settings))
            ElseIf command.StartsWith("PPC:Command-SendingType") Then
                SetSetting(settings, 0, CStr(Array.IndexOf(SendingTypes, command.Substring(23))))
            ElseIf command.StartsWith("PPC:Command-") AndAlso name.Contains(":") Then
                Dim line As Integer = Array.IndexOf(SettingNames, name.Substring(0, name.IndexOf(":")))
                If line >= 0 Then SetSetting(settings, line, name.Substring(name.IndexOf(":") + 1))
            End If
        End Sub

        Private Sub SetSetting(ByVal settings As String, ByVal line As Integer, ByVal value As String)
            Dim lines As String() = File.ReadAllLines(settings)
            lines(line) = value
            File.WriteAllLines(settings, lines)
        End Sub

        ''' <summary>Written beside the inbox, then moved in whole, so that no listener reads half a file.</summary>
        Private Sub Push(ByVal sender As BluetoothAddress, ByVal name As String, ByVal content As Byte())
            Dim inbox As String = Path.Combine(Path.Combine(Folder(), "inbox"), sender.ToString())
            Dim pending As String = Path.Combine(Folder(), "pending-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(inbox)
            File.WriteAllBytes(pending, content)
            File.Delete(Path.Combine(inbox, name))
            File.Move(pending, Path.Combine(inbox, name))
        End Sub
    End Module

    Public Class BluetoothAddress
        Private ReadOnly m_Digits As String

        Private Sub New(ByVal digits As String)
            m_Digits = digits
        End Sub

        ''' <summary>Twelve hexadecimal digits, in either case, with or without ':'.</summary>
        Public Shared Function Parse(ByVal s As String) As BluetoothAddress
            Dim digits As String = s.Replace(":", "").ToUpperInvariant()
            If Not System.Text.RegularExpressions.Regex.IsMatch(digits, "^[0-9A-F]{12}$") Then Throw New FormatException("Not a Bluetooth address: " & s)
            Return New BluetoothAddress(digits)
        End Function

        Public Overrides Function ToString() As String
            Return m_Digits
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return TypeOf obj Is BluetoothAddress AndAlso DirectCast(obj, BluetoothAddress).m_Digits = m_Digits
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return m_Digits.GetHashCode()
        End Function
    End Class

    Public Class BluetoothEndPoint
        Private ReadOnly m_Address As BluetoothAddress

        Friend Sub New(ByVal address As BluetoothAddress)
            m_Address = address
        End Sub

        Public ReadOnly Property Address() As BluetoothAddress
            Get
                Return m_Address
            End Get
        End Property
    End Class

    <Flags()> _
    Public Enum ObexStatusCode As Integer
        OK = &H20
        Accepted = &H22
        NoContent = &H24
        BadRequest = &H40
        Forbidden = &H43
        InternalServerError = &H50
        Final = &H80
    End Enum

    Public Enum ObexTransport
        Bluetooth
    End Enum

    ''' <summary>
    ''' Pushes a file to the device that the Uri names. Out of range: a WebException. A device
    ''' whose folder holds "refuse" answers Forbidden Or Final; the server takes PPC_cmd.txt as a
    ''' command; any other stores the file in its received/. Both answer OK Or Final.
    ''' </summary>
    Public Class ObexWebRequest
        Inherits System.Net.WebRequest

        Private ReadOnly m_Uri As Uri
        Private m_Content As Byte() = New Byte() {}
        Private m_Timeout As Integer = 50000

        Public Sub New(ByVal requestUri As Uri)
            m_Uri = requestUri
        End Sub

        Public Overrides Property Timeout() As Integer
            Get
                Return m_Timeout
            End Get
            Set(ByVal value As Integer)
                m_Timeout = value
            End Set
        End Property

        ''' <summary>The length of the file read.</summary>
        Public Overrides Property ContentLength() As Long
            Get
                Return m_Content.Length
            End Get
            Set(ByVal value As Long)
                Throw New NotSupportedException("The length is that of the file read.")
            End Set
        End Property

        Public Sub ReadFile(ByVal fileName As String)
            m_Content = File.ReadAllBytes(fileName)
        End Sub

        Public Overrides Function GetResponse() As System.Net.WebResponse
            ' A Uri lowers its host, so the address is read from the text it was made from.
            Dim text As String = m_Uri.OriginalString
            Dim address As BluetoothAddress = BluetoothAddress.Parse(text.Substring(text.IndexOf("://") + 3).Split("/"c)(0))
            Dim device As String = DeviceFolder(address)
            If device Is Nothing Then Throw New System.Net.WebException("Device out of range: " & address.ToString())
            If File.Exists(Path.Combine(device, "refuse")) Then Return New ObexWebResponse(ObexStatusCode.Forbidden Or ObexStatusCode.Final)

            Dim name As String = Uri.UnescapeDataString(m_Uri.AbsolutePath).Substring(1)
            If name = "PPC_cmd.txt" AndAlso Directory.Exists(Path.Combine(device, "files")) Then
                Server.Answer(device, address, System.Text.Encoding.Default.GetString(m_Content).Trim())
                Return New ObexWebResponse(ObexStatusCode.OK Or ObexStatusCode.Final)
            End If
            Directory.CreateDirectory(Path.Combine(device, "received"))
            File.WriteAllBytes(Path.Combine(Path.Combine(device, "received"), name), m_Content)
            Return New ObexWebResponse(ObexStatusCode.OK Or ObexStatusCode.Final)
        End Function
    End Class

    Public Class ObexWebResponse
        Inherits System.Net.WebResponse

        Private ReadOnly m_StatusCode As ObexStatusCode

        Friend Sub New(ByVal status As ObexStatusCode)
            m_StatusCode = status
        End Sub

        Public ReadOnly Property StatusCode() As ObexStatusCode
            Get
                Return m_StatusCode
            End Get
        End Property

        Public Overrides Sub Close()
        End Sub
    End Class

    ''' <summary>Takes the files that devices push to this machine: those standing in the air's inbox/.</summary>
    Public Class ObexListener
        Private m_Listening As Boolean

        Public Sub New(ByVal transport As ObexTransport)
        End Sub

        Public Sub Start()
            m_Listening = True
        End Sub

        Public Sub [Stop]()
            m_Listening = False
        End Sub

        Public ReadOnly Property IsListening() As Boolean
            Get
                Return m_Listening
            End Get
        End Property

        ''' <summary>
        ''' Waits until a file stands in inbox/SENDER/ and claims it by moving it out, so that no
        ''' other listener gets it too. Once the listener stops, it throws.
        ''' </summary>
        Public Function GetContext() As ObexListenerContext
            While m_Listening
                Dim inbox As String = Nothing
                If Folder() IsNot Nothing Then inbox = Path.Combine(Folder(), "inbox")
                If inbox IsNot Nothing AndAlso Directory.Exists(inbox) Then
                    For Each sender As String In Directory.GetDirectories(inbox)
                        Dim address As BluetoothAddress = BluetoothAddress.Parse(Path.GetFileName(sender))
                        For Each pushed As String In Directory.GetFiles(sender)
                            Dim claimed As String = Path.Combine(Folder(), "claimed-" & Guid.NewGuid().ToString("N"))
                            Try
                                File.Move(pushed, claimed)
                            Catch ex As IOException
                                ' Another listener took it first.
                                Continue For
                            End Try
                            Dim content As Byte() = File.ReadAllBytes(claimed)
                            File.Delete(claimed)
                            Return New ObexListenerContext(New ObexListenerRequest("/" & Path.GetFileName(pushed), New BluetoothEndPoint(address), content))
                        Next
                    Next
                End If
                Threading.Thread.Sleep(100)
            End While
            Throw New InvalidOperationException("The listener has stopped.")
        End Function
    End Class

    Public Class ObexListenerContext
        Private ReadOnly m_Request As ObexListenerRequest

        Friend Sub New(ByVal request As ObexListenerRequest)
            m_Request = request
        End Sub

        Public ReadOnly Property Request() As ObexListenerRequest
            Get
                Return m_Request
            End Get
        End Property
    End Class

    Public Class ObexListenerRequest
        Private ReadOnly m_RawUrl As String
        Private ReadOnly m_RemoteEndPoint As BluetoothEndPoint
        Private ReadOnly m_Content As Byte()

        Friend Sub New(ByVal rawUrl As String, ByVal remoteEndPoint As BluetoothEndPoint, ByVal content As Byte())
            m_RawUrl = rawUrl
            m_RemoteEndPoint = remoteEndPoint
            m_Content = content
        End Sub

        ''' <summary>"/" and the name that the sender gave the file.</summary>
        Public ReadOnly Property RawUrl2() As String
            Get
                Return m_RawUrl
            End Get
        End Property

        Public ReadOnly Property RemoteEndPoint() As BluetoothEndPoint
            Get
                Return m_RemoteEndPoint
            End Get
        End Property

        Public ReadOnly Property ContentLength64() As Long
            Get
                Return m_Content.Length
            End Get
        End Property

        Public Sub WriteFile(ByVal fileName As String)
            File.WriteAllBytes(fileName, m_Content)
        End Sub
    End Class

End Namespace

Namespace Bluetooth.Net.Bluetooth

    Public Enum RadioMode
        PowerOff
        Connectable
        Discoverable
    End Enum

    ''' <summary>This machine's radio: the air's "radio" file, one line "ADDRESS NAME".</summary>
    Public Class BluetoothRadio
        Private ReadOnly m_Address As BluetoothAddress
        Private ReadOnly m_Name As String

        Private Sub New(ByVal address As BluetoothAddress, ByVal name As String)
            m_Address = address
            m_Name = name
        End Sub

        ''' <summary>Nothing where the air holds no radio.</summary>
        Public Shared ReadOnly Property PrimaryRadio() As BluetoothRadio
            Get
                If Folder() Is Nothing OrElse Not File.Exists(Path.Combine(Folder(), "radio")) Then Return Nothing
                Dim parts As String() = File.ReadAllText(Path.Combine(Folder(), "radio")).Trim().Split(New Char() {" "c}, 2)
                Return New BluetoothRadio(BluetoothAddress.Parse(parts(0)), If(parts.Length > 1, parts(1), ""))
            End Get
        End Property

        ''' <summary>Kept in the air's "mode" file; no file: Connectable.</summary>
        Public Property Mode() As RadioMode
            Get
                Dim modeFile As String = Path.Combine(Folder(), "mode")
                If Not File.Exists(modeFile) Then Return RadioMode.Connectable
                Return CType([Enum].Parse(GetType(RadioMode), File.ReadAllText(modeFile).Trim()), RadioMode)
            End Get
            Set(ByVal value As RadioMode)
                File.WriteAllText(Path.Combine(Folder(), "mode"), value.ToString())
            End Set
        End Property

        Public ReadOnly Property LocalAddress() As BluetoothAddress
            Get
                Return m_Address
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
    End Class

End Namespace

Namespace Bluetooth.Net.Sockets

    Public Class BluetoothClient
        Implements IDisposable

        Private m_InquiryLength As TimeSpan = TimeSpan.FromSeconds(10)

        Public Property InquiryLength() As TimeSpan
            Get
                Return m_InquiryLength
            End Get
            Set(ByVal value As TimeSpan)
                m_InquiryLength = value
            End Set
        End Property

        ''' <summary>A device info for each device in range, in name order; it throws without a radio.</summary>
        Public Function DiscoverDevices() As BluetoothDeviceInfo()
            If Bluetooth.BluetoothRadio.PrimaryRadio Is Nothing Then Throw New PlatformNotSupportedException("No Bluetooth radio.")
            Dim devices As String = Path.Combine(Folder(), "devices")
            If Not Directory.Exists(devices) Then Return New BluetoothDeviceInfo() {}
            Dim folders As String() = Directory.GetDirectories(devices)
            Array.Sort(folders, StringComparer.Ordinal)
            Return Array.ConvertAll(folders, Function(device) New BluetoothDeviceInfo(BluetoothAddress.Parse(Path.GetFileName(device))))
        End Function

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A device, known by its address; its name and signal are read from its folder.</summary>
    Public Class BluetoothDeviceInfo
        Private ReadOnly m_Address As BluetoothAddress

        Public Sub New(ByVal address As BluetoothAddress)
            m_Address = address
        End Sub

        Public ReadOnly Property DeviceAddress() As BluetoothAddress
            Get
                Return m_Address
            End Get
        End Property

        ''' <summary>The name in its folder; its address where it has none or has left.</summary>
        Public ReadOnly Property DeviceName() As String
            Get
                Dim device As String = DeviceFolder(m_Address)
                If device Is Nothing OrElse Not File.Exists(Path.Combine(device, "name")) Then Return m_Address.ToString()
                Return File.ReadAllText(Path.Combine(device, "name")).Trim()
            End Get
        End Property

        ''' <summary>Throws once the device has left.</summary>
        Public ReadOnly Property Rssi() As Integer
            Get
                Dim device As String = DeviceFolder(m_Address)
                If device Is Nothing Then Throw New IOException("Device out of range: " & m_Address.ToString())
                Return CInt(File.ReadAllText(Path.Combine(device, "rssi")).Trim())
            End Get
        End Property

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Return TypeOf obj Is BluetoothDeviceInfo AndAlso m_Address.Equals(DirectCast(obj, BluetoothDeviceInfo).m_Address)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return m_Address.GetHashCode()
        End Function
    End Class

End Namespace

Namespace Bluetooth.Windows.Forms

    ''' <summary>Lists the devices that discovery finds for the user to pick one; OK gives SelectedDevice.</summary>
    Public Class SelectBluetoothDeviceDialog
        Inherits Form

        Private ReadOnly lstDevices As New ListBox
        Private ReadOnly btnOk As New Button

        Public Sub New()
            Text = "Select device"
            lstDevices.Dock = DockStyle.Fill
            lstDevices.DisplayMember = "DeviceName"
            btnOk.Text = "OK"
            btnOk.Dock = DockStyle.Bottom
            btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
            Controls.Add(lstDevices)
            Controls.Add(btnOk)
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Try
                lstDevices.DataSource = New Net.Sockets.BluetoothClient().DiscoverDevices()
            Catch ex As PlatformNotSupportedException
                ' No radio: nothing to pick.
            End Try
        End Sub

        Public ReadOnly Property SelectedDevice() As Net.Sockets.BluetoothDeviceInfo
            Get
                Return TryCast(lstDevices.SelectedItem, Net.Sockets.BluetoothDeviceInfo)
            End Get
        End Property
    End Class

End Namespace
