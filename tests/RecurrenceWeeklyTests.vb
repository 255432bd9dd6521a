''' <summary>
''' Tests ctlRecurrenceWeekly on its own, hosted on a plain form and bound to a clsRecurrence whose
''' interval is 2 and whose Monday and Tuesday flags are set. Each test gets a new instance, and the
''' constructor shows the form before it assigns Recurrence. The tests check that the control shows
''' the object, and that button clicks, typing and ticks write back into that same object. They also
''' check that the interval stays within 1 to 99, and that the control follows changes made in code
''' until another object replaces it.
''' </summary>
Public Class RecurrenceWeeklyTests
    Implements IDisposable

    Private ReadOnly frmHost As New Form
    Private ReadOnly ctlWeekly As New ctlRecurrenceWeekly
    Private ReadOnly clsWeekly As New clsRecurrence(1, #6/16/2016#, #6/18/2016#, TimeSpan.Zero, 4, 2, TimeSpan.Zero, TimeSpan.Zero, 0,
                                                    False, True, True, False, False, False, False, 0, 0)

    Public Sub New()
        frmHost.Controls.Add(ctlWeekly)
        Shown(frmHost)
        ctlWeekly.Recurrence = clsWeekly
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frmHost.Dispose()
    End Sub

    Private Function WeeksBox() As TextBox
        ' The week count is edited through the text box inside numWeeks.
        Return ctlWeekly.numWeeks.Controls.OfType(Of TextBox)().First()
    End Function

    Private Function DayFlags() As Boolean()
        ' Each day property is read by name in the order of Days, so array positions match
        ' Array.IndexOf(Days, day).
        Return Days.Select(Function(day) CBool(CallByName(clsWeekly, day, CallType.Get))).ToArray()
    End Function

    <Fact>
    Public Sub ShowsTheScheduleAndResetsWithoutOne()
        Assert.Equal("2", WeeksBox().Text)
        Assert.Equal({"Monday", "Tuesday"}, Ticked(ctlWeekly))

        ' With no recurrence, the control falls back to one week and no ticked days.
        ctlWeekly.Recurrence = Nothing

        Assert.Equal("1", WeeksBox().Text)
        Assert.Empty(Ticked(ctlWeekly))
    End Sub

    <Fact>
    Public Sub ButtonsAndTypingSetTheInterval()
        WeeksButton(ctlWeekly, "+").PerformClick()
        Assert.Equal(3, clsWeekly.Interval)
        WeeksButton(ctlWeekly, "-").PerformClick()
        Assert.Equal(2, clsWeekly.Interval)

        TypeLine(WeeksBox(), "7")
        Assert.Equal(7, clsWeekly.Interval)

        ' "0" and "100" are outside 1 to 99 and "abc" is not a number, so each is refused: the
        ' interval stays 7 and the box shows "7" again.
        For Each strTyped As String In {"0", "100", "abc"}
            TypeLine(WeeksBox(), strTyped)
            Assert.Equal(7, clsWeekly.Interval)
            Assert.Equal("7", WeeksBox().Text)
        Next
    End Sub

    <Fact>
    Public Sub ButtonsStopAtOneAndNinetyNine()
        ' From 2, one minus click reaches the lower limit of 1 and disables the button, so the
        ' next click changes nothing.
        WeeksButton(ctlWeekly, "-").PerformClick()
        Assert.Equal(1, clsWeekly.Interval)
        Assert.False(WeeksButton(ctlWeekly, "-").Enabled)
        WeeksButton(ctlWeekly, "-").PerformClick()
        Assert.Equal(1, clsWeekly.Interval)

        ' Typing 98 sets the interval, so a single plus click reaches the upper limit of 99 and
        ' disables plus while minus stays enabled.
        TypeLine(WeeksBox(), "98")
        WeeksButton(ctlWeekly, "+").PerformClick()
        Assert.Equal(99, clsWeekly.Interval)
        Assert.False(WeeksButton(ctlWeekly, "+").Enabled)
        Assert.True(WeeksButton(ctlWeekly, "-").Enabled)
    End Sub

    <Fact>
    Public Sub EachTickSetsItsOwnDay()
        For Each strDay As String In Days
            ' The flags are copied before the click and only the clicked day is toggled in the
            ' copy, so the comparison also proves no other day changed.
            Dim blnOthers As Boolean() = DayFlags()
            Send(Check(ctlWeekly, strDay), "OnClick", EventArgs.Empty)

            Dim intDay As Integer = Array.IndexOf(Days, strDay)
            blnOthers(intDay) = Not blnOthers(intDay)
            Assert.Equal(blnOthers, DayFlags())
        Next
    End Sub

    <Fact>
    Public Sub ShowsChangesMadeInCodeUntilReplaced()
        ' The object is changed in code without being reassigned, yet the control shows the
        ' change.
        clsWeekly.Friday = True
        clsWeekly.Interval = 5
        Assert.True(Check(ctlWeekly, "Friday").Checked)
        Assert.Equal("5", WeeksBox().Text)

        ctlWeekly.Recurrence = New clsRecurrence(2, #6/16/2016#, #6/18/2016#, TimeSpan.Zero, 4, 3, TimeSpan.Zero, TimeSpan.Zero, 0,
                                                 False, False, False, False, False, False, True, 0, 0)
        ' Once a new object is assigned, changes to the old one no longer reach the control, so it
        ' shows 3 and Saturday.
        clsWeekly.Interval = 8
        clsWeekly.Sunday = True

        Assert.Equal("3", WeeksBox().Text)
        Assert.Equal({"Saturday"}, Ticked(ctlWeekly))
    End Sub

End Class
