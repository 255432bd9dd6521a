' Builds a two-table DataSet of schedule data, relates the tables on ScheduleID and binds it to an
' UltraGrid whose child band shows each schedule through a hosted weekly-recurrence control. Load
' first builds the value list for the Pattern column and then calls CreateDataset, which fills the
' tables, wraps each child row's fields into a clsRecurrence object stored in that row, and
' finally assigns the DataSource. Assigning the DataSource fires InitializeLayout and
' InitializeRow, so the value list must exist before binding. InitializeLayout hides every plain
' child column, and InitializeRow attaches a control container editor to the object cell of each
' child row.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports System.Data

Public Class Form1

    ''' <summary>
    ''' The Integer values are what the RecurrenceType columns store and what the value list items
    ''' carry as DataValue.
    ''' </summary>
    Private Enum RecurrenceType As Integer
        OneTime = 0
        Minutes = 1
        Hourly = 2
        Daily = 3
        Weekly = 4
        Monthly = 5
        MonthNth = 6
        Yearly = 7
        YearNth = 8
    End Enum


    ''' <summary>
    ''' Built once in Load and then shared with InitializeLayout, which assigns it to the Pattern
    ''' column.
    ''' </summary>
    Private mvlRecurrenceType As Infragistics.Win.ValueList

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        
        ' Fill value list control for Pattern column
        Dim iItem As Infragistics.Win.ValueListItem = Nothing
        ' Created before CreateDataset because binding the grid triggers InitializeLayout, which
        ' reads this field.
        mvlRecurrenceType = New Infragistics.Win.ValueList

        ' GetValues yields the members in ascending value order, so the list gets seven items in
        ' the order 0, 1, 2, 3, 4, 5, 7, with 6 and 8 skipped.
        For Each oItem As Object In [Enum].GetValues(GetType(RecurrenceType))
            ' MonthNth and YearNth REcurrenceTypes are Nth day values, not types
            If Not oItem.Equals(RecurrenceType.MonthNth) _
                            AndAlso Not oItem.Equals(RecurrenceType.YearNth) Then
                ' Each item's DataValue is the Integer that the RecurrenceType columns hold.
                iItem = mvlRecurrenceType.ValueListItems.Add(CInt(oItem), oItem.ToString())
                ' Change name of One Time RecurrenceType to One time
                If iItem.DataValue = RecurrenceType.OneTime Then
                    ' Only the shown text changes; the stored DataValue stays 0.
                    iItem.DisplayText = "One time"
                End If
            End If

        Next

        CreateDataset()

    End Sub

    
    ''' <summary>
    ''' Both tables get one row with ScheduleID 1, so the grid shows one parent row with one child
    ''' row under it.
    ''' </summary>
    Private Sub CreateDataset()

        Dim dsReport As DataSet
        Dim relReportSchedule As DataRelation

        ' ***** Create dsReport and 2 related tables
        ' First table represents the top level band, RecurrenceType 4 = Weekly
        ' Second table represents the second band, ctlScheduleType is a ControlContainerEditor, clsScheduleType is the object it points to that contains data

        dsReport = New DataSet
        ' The table name becomes the root band key that InitializeLayout looks up.
        dsReport.Tables.Add("bandSettingDetails")

        dsReport.Tables("bandSettingDetails").Columns.Add("ScheduleID", GetType(Integer))
        dsReport.Tables("bandSettingDetails").Columns.Add("RecurrenceType", GetType(Integer))
        dsReport.Tables("bandSettingDetails").Columns.Add("StartDate", GetType(Date))
        dsReport.Tables("bandSettingDetails").Columns.Add("EndDate", GetType(Date))
        dsReport.Tables("bandSettingDetails").Columns.Add("RunTime", GetType(Date))

        Dim drDataKey As DataRow
        drDataKey = dsReport.Tables("bandSettingDetails").NewRow
        drDataKey("ScheduleID") = 1
        drDataKey("RecurrenceType") = RecurrenceType.Weekly
        ' The string is converted to Date when stored in the typed column, so it must parse in the
        ' current culture or the assignment fails.
        drDataKey("StartDate") = "6/16/2016"
        drDataKey("EndDate") = "6/18/2016"
        drDataKey("RunTime") = "08:18:42"
        dsReport.Tables("bandSettingDetails").Rows.Add(drDataKey)

        dsReport.Tables.Add("bandScheduleType")

        dsReport.Tables("bandScheduleType").Columns.Add("ScheduleID", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("StartDate", GetType(Date))
        dsReport.Tables("bandScheduleType").Columns.Add("EndDate", GetType(Date))
        dsReport.Tables("bandScheduleType").Columns.Add("RunTime", GetType(Date))
        dsReport.Tables("bandScheduleType").Columns.Add("RecurrenceType", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("Interval", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("StartingTime", GetType(Date))
        dsReport.Tables("bandScheduleType").Columns.Add("EndingTime", GetType(Date))
        dsReport.Tables("bandScheduleType").Columns.Add("DayOfMonth", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("Sunday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Monday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Tuesday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Wednesday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Thursday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Friday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Saturday", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Day", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("MonthOfYear", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("Instance", GetType(Integer))
        dsReport.Tables("bandScheduleType").Columns.Add("Changed", GetType(Boolean))
        dsReport.Tables("bandScheduleType").Columns.Add("Deleted", GetType(Boolean))
        ' Holds the object that the container editor shows and edits; it is filled only after the
        ' row is added, by the loop below.
        dsReport.Tables("bandScheduleType").Columns.Add("ctlScheduleType", GetType(clsRecurrence))

        drDataKey = dsReport.Tables("bandScheduleType").NewRow()
        drDataKey("ScheduleID") = 1
        drDataKey("RecurrenceType") = RecurrenceType.Weekly
        drDataKey("StartDate") = "6/16/2016"
        drDataKey("EndDate") = "6/18/2016"
        drDataKey("RunTime") = "08:18:42"
        drDataKey("Interval") = 2
        drDataKey("StartingTime") = "00:00:00"
        drDataKey("EndingTime") = "00:00:00"
        drDataKey("DayOfMonth") = 0
        drDataKey("Sunday") = False
        drDataKey("Monday") = True
        drDataKey("Tuesday") = True
        drDataKey("Wednesday") = False
        drDataKey("Thursday") = False
        drDataKey("Friday") = False
        drDataKey("Saturday") = False
        drDataKey("Day") = 0
        drDataKey("MonthOfYear") = 0
        drDataKey("Instance") = 0
        drDataKey("Changed") = False
        drDataKey("Deleted") = False

        dsReport.Tables("bandScheduleType").Rows.Add(drDataKey)


        ' Go through the rows of bandScheduleType data, 
        '   Update ctlScheduleType object
        For Each drBandScheduleType As DataRow In dsReport.Tables("bandScheduleType").Rows

            ' Every other argument is passed from the row as Object and relies on implicit
            ' conversion to the constructor's types. A null time column goes through CheckNull to
            ' Nothing, CDate(Nothing) gives midnight, and TimeOfDay becomes zero; "08:18:42" gives
            ' a TimeSpan of 8 h 18 m 42 s. The Day, Changed and Deleted columns are not passed.
            drBandScheduleType("ctlScheduleType") = New clsRecurrence(drBandScheduleType("ScheduleID"), _
                drBandScheduleType("StartDate"), _
                drBandScheduleType("EndDate"), _
                CDate(CheckNull(drBandScheduleType("RunTime"), Nothing)).TimeOfDay, _
                drBandScheduleType("RecurrenceType"), _
                drBandScheduleType("Interval"), _
                CDate(CheckNull(drBandScheduleType("StartingTime"), Nothing)).TimeOfDay, _
                CDate(CheckNull(drBandScheduleType("EndingTime"), Nothing)).TimeOfDay, _
                drBandScheduleType("DayOfMonth"), _
                drBandScheduleType("Sunday"), _
                drBandScheduleType("Monday"), _
                drBandScheduleType("Tuesday"), _
                drBandScheduleType("Wednesday"), _
                drBandScheduleType("Thursday"), _
                drBandScheduleType("Friday"), _
                drBandScheduleType("Saturday"), _
                drBandScheduleType("MonthOfYear"), _
                drBandScheduleType("Instance"))

        Next

        ' ***** Create dataRelation "bandScheduleType" on the ScheduleID and add it to DataSet, dsReport
        relReportSchedule = New DataRelation("bandScheduleType", _
                                             dsReport.Tables("bandSettingDetails").Columns("ScheduleID"), _
                                             dsReport.Tables("bandScheduleType").Columns("ScheduleID"))
        ' Adding the relation also adds constraints: parent ScheduleID values must be unique, and
        ' each child ScheduleID must exist in the parent table. The relation name is also the
        ' child band key checked in the grid events.
        dsReport.Relations.Add(relReportSchedule)

        ' Binding here fires InitializeLayout, then InitializeRow for each row.
        Me.grdScheduledReports.DataSource = dsReport

    End Sub

    ''' <summary>
    ''' Returns objIfNull when objCheck is Nothing or DBNull and objCheck otherwise; for example,
    ''' DBNull with fallback 5 returns 5. If an exception is raised, Nothing is returned instead of
    ''' the fallback.
    ''' </summary>
    Public Function CheckNull(ByVal objCheck As Object, ByVal objIfNull As Object) As Object

        Try
            If Not objCheck Is Nothing Then
                If IsDBNull(objCheck) Then
                    Return objIfNull
                Else
                    Return objCheck
                End If
            Else
                Return objIfNull
            End If
        Catch ex As Exception

            Return Nothing
        End Try

    End Function

    Private Sub grdScheduledReports_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdScheduledReports.InitializeLayout

        e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns

        ' A click selects the whole row unless a column or band below overrides this with Edit.
        e.Layout.Override.CellClickAction = CellClickAction.RowSelect
        ' Allows the user to delete a row, but also selects a row when clicked
        e.Layout.Override.RowSelectors = DefaultableBoolean.True

        ' The key matches the parent table name given in CreateDataset.
        With e.Layout.Bands("bandSettingDetails")

            .Columns("ScheduleID").Hidden = True
            .Columns("StartDate").Header.Caption = "Start Date"
            .Columns("EndDate").Header.Caption = "End Date"
            .Columns("RunTime").Header.Caption = "Run Time"
            .Columns("StartDate").CellClickAction = CellClickAction.Edit
            .Columns("EndDate").CellClickAction = CellClickAction.Edit
            .Columns("RunTime").CellClickAction = CellClickAction.Edit

            .Columns("RecurrenceType").Header.Caption = "Pattern"
            .Columns("RecurrenceType").Style = ColumnStyle.DropDownList
            .Columns("RecurrenceType").CellClickAction = CellClickAction.Edit
            .Columns("RecurrenceType").ButtonDisplayStyle = ButtonDisplayStyle.Always
            ' The drop-down shows the enum names but writes the Integer DataValue back to the
            ' cell, for example "Weekly" stores 4.
            .Columns("RecurrenceType").ValueList = mvlRecurrenceType
            ' New rows default to Weekly (4), which matches the one kind of editor control
            ' InitializeRow creates.
            .Columns("RecurrenceType").DefaultCellValue = CInt(RecurrenceType.Weekly)

            ' With min and max equal to the width, the Pattern column stays at 150 pixels even
            ' though AutoFitStyle resizes the others.
            .Columns("RecurrenceType").Width = 150
            .Columns("RecurrenceType").MinWidth = 150
            .Columns("RecurrenceType").MaxWidth = 150

        End With

        ' Every column except ctlScheduleType is hidden, so each child row shows only the hosted
        ' control, without headers.
        With e.Layout.Bands("bandScheduleType")

            .Override.CellClickAction = CellClickAction.Edit

            ' Lets row heights differ, so the 120-pixel height set in InitializeRow applies.
            .Override.RowSizing = RowSizing.AutoFree
            .ColHeadersVisible = False
            .Columns("ScheduleID").Hidden = True
            .Columns("StartDate").Hidden = True
            .Columns("EndDate").Hidden = True
            .Columns("RunTime").Hidden = True
            .Columns("RecurrenceType").Hidden = True
            .Columns("Interval").Hidden = True
            .Columns("StartingTime").Hidden = True
            .Columns("EndingTime").Hidden = True
            .Columns("DayOfMonth").Hidden = True
            .Columns("Sunday").Hidden = True
            .Columns("Monday").Hidden = True
            .Columns("Tuesday").Hidden = True
            .Columns("Wednesday").Hidden = True
            .Columns("Thursday").Hidden = True
            .Columns("Friday").Hidden = True
            .Columns("Saturday").Hidden = True
            .Columns("Day").Hidden = True
            .Columns("MonthOfYear").Hidden = True
            .Columns("Instance").Hidden = True
            .Columns("Changed").Hidden = True
            .Columns("Deleted").Hidden = True

            ' Sizes the remaining visible column to the contents of the rows currently shown.
            .PerformAutoResizeColumns(False, PerformAutoSizeType.VisibleRows)

        End With

    End Sub

    Private Sub grdScheduledReports_InitializeRow(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdScheduledReports.InitializeRow

        ' When a row is reinitialized after a data change, it keeps the editor it already has
        ' instead of getting a new one.
        If e.ReInitialize Then Return

        ' The child band key is the relation name, which matches the child table name.
        If e.Row.Band.Key = "bandScheduleType" Then

            e.Row.Height = 120

            ' *** Create a ControlContainerEditor
            Dim editorControlContainer As New UltraControlContainerEditor
            ' Separate instances are used for editing and rendering, so drawing other cells does
            ' not disturb the control being edited. Each child row gets its own pair of instances.
            Dim ctlRecurrence As New ctlRecurrenceWeekly
            Dim ctlRendering As New ctlRecurrenceWeekly

            editorControlContainer.RenderingControl = ctlRendering
            editorControlContainer.EditingControl = ctlRecurrence

            ' The editor moves the cell's clsRecurrence value in and out of each control through
            ' the property with this name.
            editorControlContainer.RenderingControlPropertyName = "Recurrence"
            editorControlContainer.EditingControlPropertyName = "Recurrence"

            ' Assign the control container editor to the proper cell
            e.Row.Cells("ctlScheduleType").EditorComponent = editorControlContainer

        End If

    End Sub


    ''' <summary>
    ''' Fires after a cell's value is committed to the row.
    ''' </summary>
    Private Sub grdScheduledReports_AfterCellUpdate(sender As Object, e As CellEventArgs) Handles grdScheduledReports.AfterCellUpdate

        Debug.WriteLine("AfterCellUpdate - Column:" & e.Cell.Column.Key)

    End Sub

    ''' <summary>
    ''' Fires as the cell's content changes during editing, before the value is committed.
    ''' </summary>
    Private Sub grdScheduledReports_CellChange(sender As Object, e As CellEventArgs) Handles grdScheduledReports.CellChange

        Debug.WriteLine("CellChange - Column:" & e.Cell.Column.Key)

    End Sub

End Class
