Imports System.Globalization
Imports Infragistics.Win.UltraWinGrid

Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Traced text collects here; Output reads it so tests can check event lines such as
    ''' "AfterCellUpdate - Column:StartDate".
    ''' </summary>
    Private ReadOnly swOutput As New IO.StringWriter
    Private ReadOnly lsnOutput As New TextWriterTraceListener(swOutput)
    Private ReadOnly frmMain As Form1
    Private ReadOnly grdReports As UltraGrid

    Public Sub New()
        ' The culture is fixed so dates show as "6/16/2016", times end in "AM", and typed text
        ' such as "7/1/2016" parses as month/day/year.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        ' The listener is added before the form is created, so trace lines written while the form
        ' loads and edits are captured too.
        Trace.Listeners.Add(lsnOutput)
        frmMain = Shown(New Form1)
        grdReports = frmMain.Controls.OfType(Of UltraGrid)().First()
        ' The grid is painted here, before any test reads cell bounds or rendering controls.
        grdReports.Refresh()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Trace.Listeners is shared by the whole process, so the listener must be removed or it
        ' would keep collecting output after this test ends.
        Trace.Listeners.Remove(lsnOutput)
        frmMain.Dispose()
    End Sub

    Private Function Output() As String
        ' Flushing first makes sure every line traced so far has reached the StringWriter.
        lsnOutput.Flush()
        Return swOutput.ToString()
    End Function

    Private Function Row(band As String) As DataRow
        ' The band key is also the name of a table in the bound DataSet, and only the first row of
        ' that table is returned.
        Return DirectCast(grdReports.DataSource, DataSet).Tables(band).Rows(0)
    End Function

    Private Function Cell(band As String, column As String) As UltraGridCell
        ' Returns the named cell from the first grid row in the band with that key; First throws
        ' if no row belongs to the band.
        Return grdReports.AllRows().First(Function(gridRow) gridRow.Band.Key = band).Cells(column)
    End Function

    ''' <summary>Clicks the cell and gives the control that then edits it.</summary>
    Private Function Edit(band As String, column As String) As Control
        ' The click lands just inside the cell's top-left corner, which puts the cell into edit
        ' mode.
        ClickAt(grdReports, Cell(band, column).Bounds.Location)
        ' The grid's first child control is taken to be the editor for the clicked cell, and it is
        ' cast to the type each test expects.
        Return grdReports.Controls(0)
    End Function

    <Fact>
    Public Sub OpensShowingTheScheduleAndItsWeeklyRow()
        Assert.Equal({"Pattern", "Start Date", "End Date", "Run Time"}, grdReports.DisplayLayout.Bands(0).VisibleColumns.Select(Function(column) column.Header.Caption))
        Assert.Equal("Weekly", Cell("bandSettingDetails", "RecurrenceType").Text)
        Assert.Equal("6/16/2016", Cell("bandSettingDetails", "StartDate").Text)
        Assert.Equal("6/18/2016", Cell("bandSettingDetails", "EndDate").Text)
        Assert.EndsWith(" 8:18:42 AM", Cell("bandSettingDetails", "RunTime").Text)

        Dim cellWeekly As UltraGridCell = Cell("bandScheduleType", "ctlScheduleType")
        ' The schedule-type row is 120 pixels tall, tall enough to draw the whole weekly editor
        ' inside the cell.
        Assert.Equal(120, cellWeekly.Bounds.Height)
        ' RenderingControl is the control the cell draws with, which is a different control from
        ' the one Edit returns while editing.
        Dim ctlShown As ctlRecurrenceWeekly = cellWeekly.EditorComponent.RenderingControl
        Assert.Equal(2, ctlShown.numWeeks.Value)
        Assert.Equal({"Monday", "Tuesday"}, Ticked(ctlShown))
    End Sub

    <Fact>
    Public Sub PickedPatternIsStoredAsItsNumber()
        Dim cboPattern As ComboBox = Edit("bandSettingDetails", "RecurrenceType")
        Assert.Equal({"One time", "Minutes", "Hourly", "Daily", "Weekly", "Monthly", "Yearly"}, cboPattern.Items.Cast(Of String)())

        ' Index 3 is "Daily", and the row stores the number 3 rather than the text. The trace must
        ' show CellChange and then AfterCellUpdate on consecutive lines.
        cboPattern.SelectedIndex = 3
        Assert.Equal(3, Row("bandSettingDetails")("RecurrenceType"))
        Assert.Contains("CellChange - Column:RecurrenceType" & Environment.NewLine & "AfterCellUpdate - Column:RecurrenceType", Output())

        cboPattern.SelectedIndex = 5
        Assert.Equal(5, Row("bandSettingDetails")("RecurrenceType"))
    End Sub

    <Fact>
    Public Sub PatternListLeavesOutNthTypesAndMatchesIntegers()
        Dim items = grdReports.DisplayLayout.Bands(0).Columns("RecurrenceType").ValueList.ValueListItems
        ' Data value 6 is absent, so the last item, at list position 6, stores 7. List position
        ' and stored number match only up to position 5, which is why the picking test uses 3 and
        ' 5.
        Assert.Equal(New Object() {0, 1, 2, 3, 4, 5, 7}, items.Select(Function(item) item.DataValue))

        ' Writing 7 straight into the row shows "Yearly", so the value list maps stored numbers
        ' back to their text.
        Row("bandSettingDetails")("RecurrenceType") = 7
        Assert.Equal("Yearly", Cell("bandSettingDetails", "RecurrenceType").Text)
    End Sub

    <Fact>
    Public Sub TypedDateIsStored()
        TypeLine(Edit("bandSettingDetails", "StartDate"), "7/1/2016")

        Assert.Equal(#7/1/2016#, Row("bandSettingDetails")("StartDate"))
        Assert.Contains("AfterCellUpdate - Column:StartDate", Output())
    End Sub

    <Fact>
    Public Sub TextThatIsNoDateIsRefused()
        Dim txtDate As TextBox = Edit("bandSettingDetails", "EndDate")

        ' AnswerMessage closes the message box raised by the bad text and returns its caption. The
        ' row keeps its old date and no update is traced.
        Assert.Equal("End Date", AnswerMessage(Sub() TypeLine(txtDate, "abc")))
        Assert.Equal(#6/18/2016#, Row("bandSettingDetails")("EndDate"))
        Assert.DoesNotContain("AfterCellUpdate", Output())
    End Sub

    <Fact>
    Public Sub WeeklyEditorInTheRowChangesItsRecurrence()
        Dim ctlEditing As ctlRecurrenceWeekly = Edit("bandScheduleType", "ctlScheduleType")
        ' The plus button raises the interval from 2 to 3, and the Friday click adds a third
        ' ticked day.
        WeeksButton(ctlEditing, "+").PerformClick()
        Send(Check(ctlEditing, "Friday"), "OnClick", EventArgs.Empty)

        ' The cell's value is the clsRecurrence object itself, so the editor's changes are already
        ' there before the grid commits the cell.
        Dim clsRow As clsRecurrence = Row("bandScheduleType")("ctlScheduleType")
        Assert.Equal(3, clsRow.Interval)
        Assert.True(clsRow.Friday)

        ' A click near the bottom-left of the grid, outside the edited cell, comes before the
        ' check that the update was traced.
        ClickAt(grdReports, New Point(0, grdReports.ClientSize.Height - 4))
        Assert.Contains("AfterCellUpdate - Column:ctlScheduleType", Output())
        grdReports.Refresh()
        ' After a repaint, the rendering control must show the same interval and days as the
        ' object that was edited.
        Dim ctlShown As ctlRecurrenceWeekly = Cell("bandScheduleType", "ctlScheduleType").EditorComponent.RenderingControl
        Assert.Equal(3, ctlShown.numWeeks.Value)
        Assert.Equal({"Monday", "Tuesday", "Friday"}, Ticked(ctlShown))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedScheduleWithItsRecurrence()
        ' Clicking the first row selects it, so the Delete key that follows removes that schedule.
        ClickAt(grdReports, grdReports.AllRows().First().Bounds.Location)
        Send(grdReports, "OnKeyDown", New KeyEventArgs(Keys.Delete))

        Dim dsReport As DataSet = grdReports.DataSource
        ' Both tables become empty, so deleting the schedule row also removes its recurrence row.
        Assert.Equal(0, dsReport.Tables("bandSettingDetails").Rows.Count)
        Assert.Equal(0, dsReport.Tables("bandScheduleType").Rows.Count)
        Assert.Empty(grdReports.AllRows())
    End Sub

    <Fact>
    Public Sub CheckNullGivesTheFallbackForNothingAndDBNull()
        ' CheckNull returns the value unless it is Nothing or DBNull, in which case it returns the
        ' fallback.
        Assert.Equal(5, frmMain.CheckNull(5, 0))
        Assert.Equal(0, frmMain.CheckNull(Nothing, 0))
        Assert.Equal(0, frmMain.CheckNull(DBNull.Value, 0))
    End Sub

End Class
