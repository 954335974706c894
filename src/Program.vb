Module Program
    ''' <summary>
    ''' Opens frmUSB, runs the message loop until it closes, then saves the messages kept in My.Settings.
    ''' </summary>
    Sub Main()
        Application.EnableVisualStyles()
        Dim frm As New frmUSB
        AddHandler frm.FormClosed, Sub() Application.ExitThread()
        ' Under Mono a loop's main form that starts disabled takes no clicks once enabled, so the loop has none.
        frm.Show()
        Application.Run()
        My.Settings.Save()
    End Sub
End Module
