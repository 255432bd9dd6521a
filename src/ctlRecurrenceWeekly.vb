''' <summary>
''' Keeps a weekly clsRecurrence and the controls in step both ways: numWeeks holds the interval in
''' weeks, and the seven day check editors hold the days. Assigning Recurrence moves the
''' PropertyChanged subscription to the new object and refills the controls through UpdateUI. From
''' then on, each model change redraws the controls, and each control edit writes the value back
''' into the model. When no recurrence is set, the controls show defaults, and the edit handlers
''' leave the model untouched.
''' </summary>
Public Class ctlRecurrenceWeekly

    Private mclsRecurrence As clsRecurrence
    Public Property Recurrence As clsRecurrence
        Get
            Return mclsRecurrence
        End Get
        Set(value As clsRecurrence)
            ' Assigning the same instance again returns early, so the handler is never subscribed
            ' twice to one object.
            If mclsRecurrence Is value Then
                Exit Property
            End If

            If mclsRecurrence IsNot Nothing Then
                ' Recurrence still returns the old object here, so the unsubscribe must come
                ' before the field is overwritten.
                RemoveHandler Recurrence.PropertyChanged, AddressOf Recurrence_PropertyChanged
            End If

            mclsRecurrence = value

            ' The controls are filled before the new subscription exists. Any write-backs that the
            ' controls' change handlers make during this fill therefore do not re-enter UpdateUI
            ' through PropertyChanged.
            UpdateUI()

            If mclsRecurrence IsNot Nothing Then
                AddHandler Recurrence.PropertyChanged, AddressOf Recurrence_PropertyChanged
            End If
        End Set
    End Property

    Private Sub Recurrence_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        UpdateUI()
    End Sub

    Private Sub UpdateUI()
        Try
            ' With no recurrence, the controls fall back to an interval of 1 with no days checked.
            If Recurrence Is Nothing Then
                ResetRecurrence()
                Exit Sub
            End If

            ' Setting the value fires numWeeks_ValueChanged, which assigns the same interval back
            ' to the model.
            numWeeks.Value = Recurrence.Interval

            chkSunday.Checked = Recurrence.Sunday
            chkMonday.Checked = Recurrence.Monday
            chkTuesday.Checked = Recurrence.Tuesday
            chkWednesday.Checked = Recurrence.Wednesday
            chkThursday.Checked = Recurrence.Thursday
            chkFriday.Checked = Recurrence.Friday
            chkSaturday.Checked = Recurrence.Saturday

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub ResetRecurrence()
        Try
            numWeeks.Value = 1

            chkSunday.Checked = False
            chkMonday.Checked = False
            chkTuesday.Checked = False
            chkWednesday.Checked = False
            chkThursday.Checked = False
            chkFriday.Checked = False
            chkSaturday.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub numWeeks_EditorButtonClick(sender As Object, e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles numWeeks.EditorButtonClick
        Try
            ' A step is taken only if the result stays within MinValue..MaxValue. For example,
            ' with Value 2, SpinIncrement 1 and MinValue 1, one DecreaseValue click gives 1, and a
            ' second click is ignored because 0 < 1.
            Select Case e.Button.Key

                Case "AddValue"
                    If numWeeks.Value + numWeeks.SpinIncrement <= numWeeks.MaxValue Then
                        numWeeks.Value += numWeeks.SpinIncrement
                    End If

                Case "DecreaseValue"
                    If numWeeks.Value - numWeeks.SpinIncrement >= numWeeks.MinValue Then
                        numWeeks.Value -= numWeeks.SpinIncrement
                    End If
            End Select

            ' Button states are refreshed only after a click, not when UpdateUI sets the value or
            ' the user types one.
            If numWeeks.Value = numWeeks.MinValue Then

                ' At the minimum only increasing is offered, at the maximum only decreasing, and
                ' in between both.
                numWeeks.ButtonsRight("AddValue").Enabled = True
                numWeeks.ButtonsRight("DecreaseValue").Enabled = False

            ElseIf numWeeks.Value = numWeeks.MaxValue Then

                numWeeks.ButtonsRight("AddValue").Enabled = False
                numWeeks.ButtonsRight("DecreaseValue").Enabled = True
            Else

                numWeeks.ButtonsRight("AddValue").Enabled = True
                numWeeks.ButtonsRight("DecreaseValue").Enabled = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub numWeeks_ValueChanged(sender As Object, e As EventArgs) Handles numWeeks.ValueChanged
        Try
            If Recurrence Is Nothing Then
                Exit Sub
            End If

            ' Button clicks, typed values and UpdateUI all reach the model through this one
            ' handler.
            Recurrence.Interval = numWeeks.Value

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub chkWeekdays_CheckedChanged(sender As Object, e As EventArgs) Handles chkFriday.CheckedChanged, chkMonday.CheckedChanged, chkSaturday.CheckedChanged, chkSunday.CheckedChanged, chkThursday.CheckedChanged, chkTuesday.CheckedChanged, chkWednesday.CheckedChanged
        Try
            If Recurrence Is Nothing Then
                Exit Sub
            End If

            ' All seven editors share this handler, and the sender's Name picks which day to
            ' update. A name outside the seven cases changes nothing.
            Dim blnChecked As Boolean = DirectCast(sender, Infragistics.Win.UltraWinEditors.UltraCheckEditor).Checked

            Select Case DirectCast(sender, Infragistics.Win.UltraWinEditors.UltraCheckEditor).Name

                Case "chkSunday"
                    Recurrence.Sunday = blnChecked

                Case "chkMonday"
                    Recurrence.Monday = blnChecked

                Case "chkTuesday"
                    Recurrence.Tuesday = blnChecked

                Case "chkWednesday"
                    Recurrence.Wednesday = blnChecked

                Case "chkThursday"
                    Recurrence.Thursday = blnChecked

                Case "chkFriday"
                    Recurrence.Friday = blnChecked

                Case "chkSaturday"
                    Recurrence.Saturday = blnChecked
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

End Class
