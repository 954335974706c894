''' <summary>
''' Drives the opened form by setting its controls and clicking its buttons, then checks what the
''' board file collects, along with status texts, button colours, saved settings and message box
''' captions. Shown and WaitFor poll while pumping messages, because the form sends its lines over
''' time. The last test runs Program.Main itself and closes its window from a timer.
''' </summary>
Public Class JobTests
    Inherits Board

    ' Waits for the board file to show the line with a line after it that starts with thenNext.
    Private Function Shown(ByVal text As String, Optional ByVal thenNext As String = "") As Boolean
        Return WaitFor(Function()
                           Dim all As String() = Lines()
                           ' Zip pairs each line with the next, so the last line alone never
                           ' matches; the empty default thenNext matches any following line. For
                           ' lines "m2", "edited", Shown("m2", "edited") holds.
                           Return all.Zip(all.Skip(1), Function(line, nextLine) line = text AndAlso nextLine.StartsWith(thenNext)).Any(Function(found) found)
                       End Function, 10)
    End Function

    <Fact>
    Public Sub CyclesTheSlotsInOrderAndWrapsAfterSlot9()
        Dim status As New List(Of String)
        Open(True)
        AddHandler frm.Ts3.TextChanged, Sub() status.Add(frm.Ts3.Text)
        ' Open stored m0 to m9, so twelve lines cover a full cycle plus the wrap back to m0 and
        ' m1.
        Assert.True(WaitFor(Function() Lines().Length >= 12, 10))
        Assert.Equal({"m0", "m1", "m2", "m3", "m4", "m5", "m6", "m7", "m8", "m9", "m0", "m1"}, Lines().Take(12))
        ' Each Ts3 text is recorded as it changes, so every status shown during the cycle is
        ' checked, not only the last.
        Assert.DoesNotContain("Message -1", status)
        Assert.Contains("Message 9", status)
    End Sub

    <Fact>
    Public Sub EnableTimeAddsTheTimeSlot()
        Open(True)
        frm.Check_tim.Checked = True
        Assert.Equal(1, Matrix_Display.My.Settings.time_en)
        Assert.True(WaitFor(Function() Lines().Any(Function(l) l.StartsWith(" Time is ")), 10))
        Assert.True(frm.Lbl_time.Enabled)
    End Sub

    <Fact>
    Public Sub SaveStoresThePickedSlotOnly()
        Open(True)
        frm.TextBox1.Text = "nowhere"
        ' With no slot picked, saving brings the Oops box, and no slot may take the text.
        Assert.Equal(".: Oops! :.", MsgBoxCaption(AddressOf frm.Btn_save.PerformClick))
        Assert.DoesNotContain("nowhere", Enumerable.Range(0, 10).Select(Function(i) CStr(Matrix_Display.My.Settings("usr" & i))))
        frm.ComboBox1.SelectedIndex = 3
        Assert.Equal("m3", frm.TextBox1.Text)
        frm.TextBox1.Text = "edited"
        Assert.Equal(".: Saved! :.", MsgBoxCaption(AddressOf frm.Btn_save.PerformClick))
        Assert.Equal("edited", Matrix_Display.My.Settings.usr3)
        ' m2 followed by "edited" shows the saved text is sent in slot 3's turn, right after slot
        ' 2.
        Assert.True(Shown("m2", "edited"))
    End Sub

    <Fact>
    Public Sub TestMsgRepeatsTheTextUntilClickedAgain()
        Open(True)
        frm.TextBox1.Text = "try"
        frm.Btn_msg.PerformClick()
        Assert.Equal(Color.HotPink, frm.Btn_msg.BackColor)
        Assert.True(Shown("try", "try"))
        frm.Btn_msg.PerformClick()
        Assert.Equal(Color.LightSkyBlue, frm.Btn_msg.BackColor)
        ' A line starting with m after "try" shows the cycle resumed once the second click stopped
        ' the repeat.
        Assert.True(Shown("try", "m"))
        frm.Btn_clr.PerformClick()
        frm.Btn_msg.PerformClick()
        Assert.True(Shown(" Empty Text Field! "))
    End Sub

    <Fact>
    Public Sub SetAsDefaultIsStoredAndConfirmed()
        Open(True)
        frm.TextBox1.Text = "keep"
        ' The colour check runs inside the action, while the box is still open; once it closes the
        ' button is blue again.
        Assert.Equal(".: Succsess :.", MsgBoxCaption(Sub()
                                                         frm.Btn_def.PerformClick()
                                                         Assert.Equal(Color.HotPink, frm.Btn_def.BackColor)
                                                     End Sub))
        Assert.Equal(Color.LightSkyBlue, frm.Btn_def.BackColor)
        Assert.True(Shown("default: keep", "m"))
    End Sub

    <Fact>
    Public Sub TypingShowsTheLengthAndClearEmptiesTheText()
        Open(True)
        frm.TextBox1.Text = "abcd"
        Assert.Equal("Msg Length 4", frm.ts11.Text)
        frm.Btn_clr.PerformClick()
        Assert.Equal("", frm.TextBox1.Text)
        Assert.Equal("Msg Length 0", frm.ts11.Text)
    End Sub

    <Fact>
    Public Sub InfoAndHelpShowTheirBoxes()
        Open(True)
        Assert.Equal(".: About :.", MsgBoxCaption(AddressOf frm.Btn_info.PerformClick))
        Assert.Equal(".: Help :.", MsgBoxCaption(AddressOf frm.Btn_hlp.PerformClick))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowDisconnectsAndEndsTheProgram()
        IO.File.WriteAllText(BoardFile, "")
        ' stuck turns True only if the program sends nothing within ten seconds.
        Dim giveUpAt As Date = Now.AddSeconds(10), stuck As Boolean
        Dim closer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler closer.Tick, Sub()
                                    ' Closing the first open form once the board has a line fires
                                    ' FormClosed, which ends Main's message loop.
                                    If Lines().Length > 0 AndAlso Application.OpenForms.Count > 0 Then
                                        Application.OpenForms(0).Close()
                                    ElseIf Now > giveUpAt Then
                                        stuck = True : Application.ExitThread()
                                    End If
                                End Sub
        ' Main runs on the test thread and returns only after its loop ends and the settings are
        ' saved.
        Program.Main()
        closer.Dispose()
        Assert.False(stuck)
        Dim sent As Integer = Lines().Length
        ' The line count staying the same over a second shows nothing is sent after the window
        ' closes.
        WaitFor(Function() False, 1)
        Assert.Equal(sent, Lines().Length)
    End Sub
End Class
