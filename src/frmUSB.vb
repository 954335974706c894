' Drives a USB HID device (vendor &H1989, product &H1) that shows scrolling text messages.
' OnPlugged, OnUnplugged, OnChanged and OnRead take a device handle and enable the form, stop it
' or pick up incoming reports. The clock timer while1 refreshes the time text kept in message slot
' 10. When the device sets msg_en it hands off to msg_run, which copies one character per tick
' into BufferOut and then sends the whole report. msg_set chooses what is sent: 0 cycles the
' stored user messages, 1 the test text and 2 the default text.
Imports System
Imports System.Runtime.InteropServices

Public Class frmUSB
    Private run_idx, msg_idx, def_idx As Integer
    Private msg_txt As Char
    Private msg_time, msg_test, msg_def As String
    Private TestLen As Integer
    Private thisTime As Date
    Private msg_select As Integer = 0
    Private msg_en As Integer = 0
    Private msg_hlt As Byte = 1
    Private msg_save As Byte = 0
    Private msg_set As Byte = 0
    Private msg_max As Byte = 10
    Private defalt As Byte = 0
    Private new_msg As String
    ''' <summary>
    ''' Eleven slots: 0 to 9 come from the saved settings, and slot 10 is overwritten by while1 with
    ''' the current time text on every tick.
    ''' </summary>
    Private usr_msg() As String = New String(10) {My.Settings.usr0, My.Settings.usr1, My.Settings.usr2, My.Settings.usr3, _
                                  My.Settings.usr4, My.Settings.usr5, My.Settings.usr6, My.Settings.usr7, _
                                  My.Settings.usr8, My.Settings.usr9, msg_time}

    Private Const VendorID As Integer = &H1989
    Private Const ProductID As Integer = &H1
    Private Const BufferInSize As Integer = &H40
    Private Const BufferOutSize As Integer = &H40
    ''' <summary>
    ''' A VB array bound is the upper index, so each buffer holds 65 bytes, indices 0 to 64.
    ''' </summary>
    Private BufferIn(BufferInSize) As Byte
    Private BufferOut(BufferOutSize) As Byte

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HIDDLLInterface.ConnectToHID(Me)
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        HIDDLLInterface.DisconnectFromHID()
    End Sub

    Public Sub OnPlugged(ByVal pHandle As Integer)
        ' Only the device with these exact IDs enables the form. And evaluates both lookups, since
        ' it does not short-circuit.
        If HIDDLLInterface.hidGetVendorID(pHandle) = VendorID And HIDDLLInterface.hidGetProductID(pHandle) = ProductID Then
            Me.Enabled = True
            Ts2.Text = "Connected!"
        End If
    End Sub

    Public Sub OnUnplugged(ByVal pHandle As Integer)
        If HIDDLLInterface.hidGetVendorID(pHandle) = VendorID And HIDDLLInterface.hidGetProductID(pHandle) = ProductID Then
            ' Turns off read notification before End, which ends the whole application rather than
            ' leaving a disconnected form open.
            HIDDLLInterface.hidSetReadNotify(HIDDLLInterface.hidGetHandle(VendorID, ProductID), False)
            Me.Enabled = False
            Ts2.Text = "Disonnected!"
            End
        End If
    End Sub

    Public Sub OnChanged()
        HIDDLLInterface.hidSetReadNotify(HIDDLLInterface.hidGetHandle(VendorID, ProductID), True)
    End Sub

    Public Sub OnRead(ByVal pHandle As Integer)
        ' Byte 1 of the report is the device's request to send (msg_en), and byte 3 acknowledges a
        ' default save. The ack clears msg_set and defalt, so the next send goes back to user
        ' messages.
        If HIDDLLInterface.hidRead(pHandle, BufferIn(0)) Then
            msg_en = BufferIn(1)
            msg_save = BufferIn(3)
            If msg_save = 1 Then
                msg_set = 0
                defalt = 0
                MsgBox("Default Set Successfully!", MsgBoxStyle.Information, ".: Succsess :.")
                Btn_def.BackColor = Color.LightSkyBlue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles test mode. The text is captured here, so edits made after the click are not sent
    ''' until it is toggled again.
    ''' </summary>
    Private Sub Btn_msg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_msg.Click
        If TextBox1.Text = "" Then
            TextBox1.Text = " Empty Text Field! "
        End If
        msg_test = TextBox1.Text
        If msg_set = 0 Then
            msg_set = 1
            Btn_msg.BackColor = Color.HotPink
        Else
            msg_set = 0
            Btn_msg.BackColor = Color.LightSkyBlue
        End If
    End Sub

    Private Sub while1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles while1.Tick
        thisTime = Now
        Lbl_time.Text = " Time is " & Format(thisTime, "HH:mm:ss") & " on " & Format(thisTime, "ddd, MMM d yyyy.  ")
        usr_msg.SetValue(Lbl_time.Text, 10)
        ' Device asked for data: msg_run takes over and the clock pauses until msg_run enables it
        ' again. Resetting run_idx makes sending start at the first character.
        If msg_en <> 0 Then
            msg_run.Enabled = True
            while1.Enabled = False
            run_idx = 0
        End If
        ' msg_max is the last slot msg_run cycles through, so the time slot 10 is included only
        ' when the option is on.
        If My.Settings.time_en = 1 Then
            msg_max = 10
            Lbl_time.Enabled = True
            Check_tim.Checked = True
        Else
            msg_max = 9
            Lbl_time.Enabled = False
            Check_tim.Checked = False
        End If
    End Sub

    Private Sub Btn_clr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_clr.Click
        TextBox1.Text = ""
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        TestLen = Len(TextBox1.Text)
        ts11.Text = "Msg Length " & TestLen
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox1.Text = usr_msg(ComboBox1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Writes only the setting that matches the selected slot. The in-memory array is updated as
    ''' well, so the change takes effect without a reload.
    ''' </summary>
    Private Sub Btn_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_save.Click
        If ComboBox1.SelectedIndex = 0 Then
            My.Settings.usr0 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 1 Then
            My.Settings.usr1 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 2 Then
            My.Settings.usr2 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 3 Then
            My.Settings.usr3 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 4 Then
            My.Settings.usr4 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 5 Then
            My.Settings.usr5 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 6 Then
            My.Settings.usr6 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 7 Then
            My.Settings.usr7 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 8 Then
            My.Settings.usr8 = TextBox1.Text
        ElseIf ComboBox1.SelectedIndex = 9 Then
            My.Settings.usr9 = TextBox1.Text
        End If
        If ComboBox1.SelectedIndex <> -1 Then
            usr_msg.SetValue(TextBox1.Text, ComboBox1.SelectedIndex)
            MsgBox("Saved to Message " & ComboBox1.SelectedIndex, MsgBoxStyle.Information, ".: Saved! :.")
        Else
            MsgBox("Please Select a Message", MsgBoxStyle.Critical, ".: Oops! :.")
        End If
    End Sub

    ''' <summary>
    ''' The source message is picked again on every tick. For "AB": tick 1 puts 'A' in BufferOut(4)
    ''' at 50%, tick 2 puts 'B' in BufferOut(5) at 100%, and tick 3 sends the report, moves to the
    ''' next slot and restarts the clock.
    ''' </summary>
    Private Sub msg_run_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles msg_run.Tick
        If msg_set = 1 Then
            new_msg = msg_test
            Ts3.Text = "Test Msg"
        ElseIf msg_set = 2 Then
            new_msg = msg_def
            defalt = 1
            Ts3.Text = "Default Msg"
        Else
            new_msg = usr_msg(msg_select)
            Ts3.Text = "Message " & msg_select
        End If
        TestLen = Len(new_msg)
        ' Cleared so that the next transfer waits until the device requests one again through
        ' OnRead.
        msg_en = 0
        If run_idx < TestLen Then
            run_idx = run_idx + 1
            msg_txt = GetChar(new_msg, run_idx)
            ' The text starts at index 4, after the four header bytes that usb_write fills.
            BufferOut(run_idx + 3) = CByte(Asc(msg_txt))
            bar(TestLen, run_idx)
        Else
            msg_select = msg_select + 1
            msg_run.Enabled = False
            usb_write()
            ' Wraps only after msg_select passes msg_max: with the time slot on, slots 0 to 10 are
            ' used, otherwise 0 to 9.
            If msg_select > msg_max Then
                msg_select = 0
            End If
            while1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the choice; while1 reads it on every tick to set msg_max.
    ''' </summary>
    Private Sub Check_tim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check_tim.CheckedChanged
        If Check_tim.Checked Then
            My.Settings.time_en = 1
        Else
            My.Settings.time_en = 0
        End If
    End Sub

    ''' <summary>
    ''' Mode 2 stays set until the device acknowledges the save in OnRead, which also turns the
    ''' button back to blue.
    ''' </summary>
    Private Sub Btn_def_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_def.Click
        If TextBox1.Text = "" Then
            TextBox1.Text = " >>> talmera <<< "
        End If
        Btn_def.BackColor = Color.HotPink
        msg_def = TextBox1.Text
        msg_set = 2
    End Sub

    Private Sub Btn_info_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_info.Click
        MsgBox("Email: support@display-author.example", MsgBoxStyle.Information, ".: About :.")
    End Sub

    Private Sub Btn_hlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_hlp.Click
        Dim hlp_msg As String = "It will take a while to update massages. Max length is 60. Add space before and after an each massages."
        MsgBox(hlp_msg, MsgBoxStyle.Information, ".: Help :.")
    End Sub

    ''' <summary>
    ''' Progress as a percentage, e.g. max 12 and now 3 gives 25. The return value is never set or
    ''' used.
    ''' </summary>
    Public Function bar(ByVal max As Integer, ByVal now As Integer) As Double
        Bar1.Value = CInt(now / max * 100)
    End Function

    ''' <summary>
    ''' Header: byte 0 is 0, byte 1 is 1, byte 2 is the default flag and byte 3 is the length from
    ''' TestLen. The characters that msg_run placed from index 4 onward follow it.
    ''' </summary>
    Public Function usb_write() As Byte
        BufferOut(0) = 0
        BufferOut(1) = 1
        BufferOut(2) = defalt
        BufferOut(3) = CByte(TestLen)
        HIDDLLInterface.hidWriteEx(VendorID, ProductID, BufferOut(0))
    End Function

End Class
