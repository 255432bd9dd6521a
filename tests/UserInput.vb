Imports System.Reflection
Imports Infragistics.Win.UltraWinEditors

''' <summary>Input as a user gives it, handed to a control's own input handlers.</summary>
Friend Module UserInput

    Friend Sub Send(ctl As Control, handler As String, e As EventArgs)
        ' Reflection calls the protected On handler declared on Control, and Invoke dispatches to
        ' the control's override. DoEvents then runs any queued messages so their effects are done
        ' before the caller asserts.
        GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {e})
        Application.DoEvents()
    End Sub

    Friend Sub ClickAt(ctl As Control, at As Point)
        ' The point is moved 2 pixels in so the press lands inside a cell rather than on its
        ' border line.
        Send(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, at.X + 2, at.Y + 2, 0))
    End Sub

    Friend Sub TypeLine(box As TextBox, text As String)
        ' The Enter key press after the text commits what was typed, as a user finishing the entry
        ' would.
        box.Text = text
        Send(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Days starts with Sunday, and each name also builds a check box name such as "chkFriday".
    ''' </summary>
    Friend ReadOnly Days As String() = {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"}

    Friend Function Check(ctlWeekly As ctlRecurrenceWeekly, day As String) As UltraCheckEditor
        ' Find searches nested controls too; indexing an empty result throws if the day has no
        ' check box.
        Return DirectCast(ctlWeekly.Controls.Find("chk" & day, True)(0), UltraCheckEditor)
    End Function

    Friend Function Ticked(ctlWeekly As ctlRecurrenceWeekly) As String()
        Return Days.Where(Function(day) Check(ctlWeekly, day).Checked).ToArray()
    End Function

    Friend Function WeeksButton(ctlWeekly As ctlRecurrenceWeekly, text As String) As Button
        ' The up and down buttons are told apart only by their captions, "+" and "-".
        Return ctlWeekly.numWeeks.Controls.OfType(Of Button)().First(Function(button) button.Text = text)
    End Function

    Friend Function Shown(Of T As Form)(form As T) As T
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Does action, closing the message box that it shows; returns that box's caption.</summary>
    Friend Function AnswerMessage(action As Action) As String
        Dim strShown As String = Nothing
        ' This Windows Forms timer ticks only while messages are pumped, which includes the
        ' message box's own modal loop while action runs.
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, Sub()
                                       ' Each tick closes every modal form that is open and
                                       ' records its caption, so action can return.
                                       For Each frmBox As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                           strShown = frmBox.Text
                                           frmBox.Close()
                                       Next
                                   End Sub
        tmrAnswer.Start()
        action()
        ' Disposing stops the timer. strShown stays Nothing if action never showed a modal box.
        tmrAnswer.Dispose()
        Return strShown
    End Function

End Module
