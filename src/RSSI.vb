' A form that finds nearby Bluetooth devices, lists each one's name, address and signal strength,
' and refreshes the strength column on demand. The client is created on load and disposed on
' closing. Discovery fills the device array and the list rows in the same order, so row n shows
' array element n, which the refresh depends on.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Bluetooth.Net.Sockets

Public Class RSSI

    Private bc As BluetoothClient
    Private bdi() As BluetoothDeviceInfo
    Private iRSSI As Short = 0

    Private Sub mnuBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBack.Click
        Me.Close()
    End Sub

    Private Sub btnDiscover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscover.Click

        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Me.lvwDevRSSI.Items.Clear()
            ' The devices go with their rows, so a failed discovery leaves nothing to read.
            Me.bdi = Nothing

            ' Caps the inquiry at four seconds, the time the wait cursor shows for this call.
            Me.bc.InquiryLength = New TimeSpan(0, 0, 4)

            Me.bdi = Me.bc.DiscoverDevices()
            PopulateListView()

        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the cursor is reset even when discovery fails and its exception
        ' is dropped.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub RSSI_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The client is Nothing if creating it in Load failed, so the Dispose error is skipped.
        On Error Resume Next

        Me.bc.Dispose()
        Me.bc = Nothing

    End Sub

    Private Sub RSSI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.bc = New BluetoothClient
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PopulateListView()
        Dim li As ListViewItem
        Dim intCount As Short

        For intCount = 0 To Me.bdi.Length - 1
            li = Me.lvwDevRSSI.Items.Add(New ListViewItem(Me.bdi(intCount).DeviceName))
            li.SubItems.Add(Me.bdi(intCount).DeviceAddress.ToString())
            ' Sub-item 2, the third column, is the cell ReadAllRSSI rewrites.
            li.SubItems.Add(Me.bdi(intCount).Rssi())
            li = Nothing
        Next

    End Sub

    Private Sub ReadAllRSSI()
        ' An empty discovery leaves no rows, so the method returns before changing the cursor.
        If Me.bdi.Length <= 0 Then Exit Sub
        Dim intCount As Short
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        For intCount = 0 To Me.bdi.Length - 1
            Try
                Me.iRSSI = Me.bdi(intCount).Rssi()
                ' Readings from -128 to 128 are shown; one such as 200 shows "no", as does a read
                ' that throws.
                If 128 >= Me.iRSSI And Me.iRSSI >= -128 Then
                    Me.lvwDevRSSI.Items.Item(intCount).SubItems.Item(2).Text = Me.bdi(intCount).Rssi
                Else
                    Me.lvwDevRSSI.Items.Item(intCount).SubItems.Item(2).Text = "no"
                End If

            Catch ex As Exception
                Me.lvwDevRSSI.Items.Item(intCount).SubItems.Item(2).Text = "no"

            End Try
        Next
        System.Windows.Forms.Cursor.Current = Cursors.Default


    End Sub

    Private Sub mnuReadRssi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReadRssi.Click
        ' bdi is Nothing until a discovery succeeds.
        If Me.bdi Is Nothing Then Exit Sub

        ReadAllRSSI()

    End Sub

End Class
