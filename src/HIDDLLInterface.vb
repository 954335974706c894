''' <summary>
''' Joins frmUSB to mcHID.dll: the driver posts WM_HID_EVENT to the form's window, and the window
''' procedure hands each event on to the form.
''' </summary>
Module HIDDLLInterface
    ''' <summary>
    ''' ConnectToHID passes the form's window handle here, so mcHID.dll posts its WM_HID_EVENT
    ''' messages to that window.
    ''' </summary>
    Public Declare Function hidConnect Lib "mcHID.dll" (ByVal pHostWin As IntPtr) As Boolean
    Public Declare Function hidDisconnect Lib "mcHID.dll" () As Boolean
    Public Declare Function hidGetHandle Lib "mcHID.dll" (ByVal pVendorID As Integer, ByVal pProductID As Integer) As Integer
    Public Declare Function hidGetVendorID Lib "mcHID.dll" (ByVal pHandle As Integer) As Integer
    Public Declare Function hidGetProductID Lib "mcHID.dll" (ByVal pHandle As Integer) As Integer
    Public Declare Sub hidSetReadNotify Lib "mcHID.dll" (ByVal pHandle As Integer, ByVal pValue As Boolean)
    Public Declare Function hidRead Lib "mcHID.dll" (ByVal pHandle As Integer, ByRef pData As Byte) As Boolean
    Public Declare Function hidWriteEx Lib "mcHID.dll" (ByVal pVendorID As Integer, ByVal pProductID As Integer, ByRef pData As Byte) As Boolean

    ' WM_APP + 200; wParam is one of the NOTIFY values and lParam the device's handle.
    Private Const WM_HID_EVENT As Integer = &H8000 + 200
    ''' <summary>
    ''' These are the wParam values WndProc dispatches; any other value reaches no handler.
    ''' </summary>
    Private Const NOTIFY_PLUGGED As Integer = 1
    Private Const NOTIFY_UNPLUGGED As Integer = 2
    Private Const NOTIFY_CHANGED As Integer = 3
    Private Const NOTIFY_READ As Integer = 4

    ''' <summary>
    ''' Set only by ConnectToHID, so WndProc and DisconnectFromHID depend on it having run first.
    ''' </summary>
    Private HostForm As frmUSB
    Private HostWindow As HIDWindow

    ''' <summary>
    ''' Attaches to the form's existing window through AssignHandle instead of creating its own, so
    ''' it sees each message before the form does.
    ''' </summary>
    Private Class HIDWindow
        Inherits NativeWindow

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_HID_EVENT Then
                Select Case m.WParam.ToInt32
                    Case NOTIFY_PLUGGED
                        HostForm.OnPlugged(m.LParam.ToInt32)
                    Case NOTIFY_UNPLUGGED
                        HostForm.OnUnplugged(m.LParam.ToInt32)
                    Case NOTIFY_CHANGED
                        HostForm.OnChanged()
                    Case NOTIFY_READ
                        HostForm.OnRead(m.LParam.ToInt32)
                End Select
            End If
            ' Every message, HID events included, goes on to the form's own window procedure;
            ' without this the form would stop handling its messages.
            MyBase.WndProc(m)
        End Sub
    End Class

    Public Function ConnectToHID(ByVal pHostForm As frmUSB) As Boolean
        ' HostForm is set before the handle is attached and before hidConnect, so a dispatched
        ' event always finds a form.
        HostForm = pHostForm
        HostWindow = New HIDWindow
        HostWindow.AssignHandle(pHostForm.Handle)
        Return hidConnect(pHostForm.Handle)
    End Function

    Public Function DisconnectFromHID() As Boolean
        HostWindow.ReleaseHandle()
        Return hidDisconnect()
    End Function
End Module
