<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlRecurrenceWeekly
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton3 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("AddValue")
        Dim EditorButton4 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("DecreaseValue")
        Me.chkSunday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSaturday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkFriday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkThursday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkWednesday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkTuesday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkMonday = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.lblWeeks = New Infragistics.Win.Misc.UltraLabel()
        Me.numWeeks = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEvery = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.chkSunday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSaturday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFriday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkThursday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWednesday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTuesday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMonday, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numWeeks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSunday
        '
        Me.chkSunday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance34.FontData.Name = "Verdana"
        Appearance34.FontData.SizeInPoints = 11.0!
        Me.chkSunday.Appearance = Appearance34
        Me.chkSunday.AutoSize = True
        Me.chkSunday.Location = New System.Drawing.Point(402, 104)
        Me.chkSunday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(79, 23)
        Me.chkSunday.TabIndex = 80
        Me.chkSunday.Text = "Sunday"
        '
        'chkSaturday
        '
        Me.chkSaturday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance35.FontData.Name = "Verdana"
        Appearance35.FontData.SizeInPoints = 11.0!
        Me.chkSaturday.Appearance = Appearance35
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.Location = New System.Drawing.Point(402, 64)
        Me.chkSaturday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(91, 23)
        Me.chkSaturday.TabIndex = 79
        Me.chkSaturday.Text = "Saturday"
        '
        'chkFriday
        '
        Me.chkFriday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance36.FontData.Name = "Verdana"
        Appearance36.FontData.SizeInPoints = 11.0!
        Me.chkFriday.Appearance = Appearance36
        Me.chkFriday.AutoSize = True
        Me.chkFriday.Location = New System.Drawing.Point(302, 64)
        Me.chkFriday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(69, 23)
        Me.chkFriday.TabIndex = 78
        Me.chkFriday.Text = "Friday"
        '
        'chkThursday
        '
        Me.chkThursday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance37.FontData.Name = "Verdana"
        Appearance37.FontData.SizeInPoints = 11.0!
        Me.chkThursday.Appearance = Appearance37
        Me.chkThursday.AutoSize = True
        Me.chkThursday.Location = New System.Drawing.Point(182, 104)
        Me.chkThursday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(93, 23)
        Me.chkThursday.TabIndex = 77
        Me.chkThursday.Text = "Thursday"
        '
        'chkWednesday
        '
        Me.chkWednesday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance38.FontData.Name = "Verdana"
        Appearance38.FontData.SizeInPoints = 11.0!
        Me.chkWednesday.Appearance = Appearance38
        Me.chkWednesday.AutoSize = True
        Me.chkWednesday.Location = New System.Drawing.Point(182, 64)
        Me.chkWednesday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(110, 23)
        Me.chkWednesday.TabIndex = 76
        Me.chkWednesday.Text = "Wednesday"
        '
        'chkTuesday
        '
        Me.chkTuesday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance39.FontData.Name = "Verdana"
        Appearance39.FontData.SizeInPoints = 11.0!
        Me.chkTuesday.Appearance = Appearance39
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.Location = New System.Drawing.Point(82, 104)
        Me.chkTuesday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(86, 23)
        Me.chkTuesday.TabIndex = 75
        Me.chkTuesday.Text = "Tuesday"
        '
        'chkMonday
        '
        Me.chkMonday.Anchor = System.Windows.Forms.AnchorStyles.Left
        Appearance40.FontData.Name = "Verdana"
        Appearance40.FontData.SizeInPoints = 11.0!
        Me.chkMonday.Appearance = Appearance40
        Me.chkMonday.AutoSize = True
        Me.chkMonday.Location = New System.Drawing.Point(82, 64)
        Me.chkMonday.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(81, 23)
        Me.chkMonday.TabIndex = 74
        Me.chkMonday.Text = "Monday"
        '
        'lblWeeks
        '
        Me.lblWeeks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWeeks.AutoSize = True
        Me.lblWeeks.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeeks.Location = New System.Drawing.Point(182, 25)
        Me.lblWeeks.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.lblWeeks.Name = "lblWeeks"
        Me.lblWeeks.Size = New System.Drawing.Size(99, 21)
        Me.lblWeeks.TabIndex = 73
        Me.lblWeeks.Text = "week(s) on:"
        '
        'numWeeks
        '
        Me.numWeeks.AlwaysInEditMode = True
        Me.numWeeks.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.numWeeks.AutoSize = False
        EditorButton3.Key = "AddValue"
        EditorButton3.Text = "+"
        EditorButton3.Width = 22
        EditorButton4.Key = "DecreaseValue"
        EditorButton4.Text = "-"
        EditorButton4.Width = 22
        Me.numWeeks.ButtonsRight.Add(EditorButton3)
        Me.numWeeks.ButtonsRight.Add(EditorButton4)
        Me.numWeeks.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numWeeks.Location = New System.Drawing.Point(82, 22)
        Me.numWeeks.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.numWeeks.MaxValue = 99
        Me.numWeeks.MinValue = 1
        Me.numWeeks.Name = "numWeeks"
        Me.numWeeks.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.numWeeks.Size = New System.Drawing.Size(88, 28)
        Me.numWeeks.SpinIncrement = 1
        Me.numWeeks.TabIndex = 72
        Me.numWeeks.Value = 1
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 5
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.tblMain.Controls.Add(Me.lblEvery, 0, 1)
        Me.tblMain.Controls.Add(Me.chkThursday, 2, 3)
        Me.tblMain.Controls.Add(Me.chkSunday, 4, 3)
        Me.tblMain.Controls.Add(Me.chkTuesday, 1, 3)
        Me.tblMain.Controls.Add(Me.numWeeks, 1, 1)
        Me.tblMain.Controls.Add(Me.chkSaturday, 4, 2)
        Me.tblMain.Controls.Add(Me.lblWeeks, 2, 1)
        Me.tblMain.Controls.Add(Me.chkFriday, 3, 2)
        Me.tblMain.Controls.Add(Me.chkMonday, 1, 2)
        Me.tblMain.Controls.Add(Me.chkWednesday, 2, 2)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(7, 7)
        Me.tblMain.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 5
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMain.Size = New System.Drawing.Size(524, 152)
        Me.tblMain.TabIndex = 81
        '
        'lblEvery
        '
        Me.lblEvery.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEvery.AutoSize = True
        Me.lblEvery.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvery.Location = New System.Drawing.Point(2, 25)
        Me.lblEvery.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.lblEvery.Name = "lblEvery"
        Me.lblEvery.Size = New System.Drawing.Size(49, 21)
        Me.lblEvery.TabIndex = 72
        Me.lblEvery.Text = "Every"
        '
        'ctlRecurrenceWeekly
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tblMain)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "ctlRecurrenceWeekly"
        Me.Padding = New System.Windows.Forms.Padding(7, 7, 7, 7)
        Me.Size = New System.Drawing.Size(538, 166)
        CType(Me.chkSunday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSaturday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFriday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkThursday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWednesday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTuesday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMonday, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numWeeks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents chkSunday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents chkSaturday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents chkFriday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents chkThursday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents chkWednesday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents chkTuesday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Private WithEvents chkMonday As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblWeeks As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents numWeeks As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents tblMain As TableLayoutPanel
    Friend WithEvents lblEvery As Infragistics.Win.Misc.UltraLabel
End Class
