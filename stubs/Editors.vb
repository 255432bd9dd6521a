' Stand-in for the commercial Infragistics control library, written from this program's calls:
' only the types and members that src/ uses, built on System.Windows.Forms.
Imports System.ComponentModel

Namespace Infragistics.Win.Misc

    Public Class UltraLabel
        Inherits Label
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinEditors

    Public Class UltraCheckEditor
        Inherits CheckBox
        Implements ISupportInitialize

        Public Shadows Property Appearance As Infragistics.Win.Appearance

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Describes a button of an editor; the editor shows it as a Button.</summary>
    Public Class EditorButton
        Friend ReadOnly Button As New Button With {.Dock = DockStyle.Right}

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String

        Public Property Text As String
            Get
                Return Button.Text
            End Get
            Set(value As String)
                Button.Text = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return Button.Width
            End Get
            Set(value As Integer)
                Button.Width = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Button.Enabled
            End Get
            Set(value As Boolean)
                Button.Enabled = value
            End Set
        End Property
    End Class

    Public Class EditorButtonEventArgs
        Inherits EventArgs

        Friend Sub New(button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    ''' <summary>A box for a whole number, with its buttons at the right.</summary>
    Public Class UltraNumericEditor
        Inherits UserControl
        Implements ISupportInitialize

        Private WithEvents txtValue As New TextBox With {.Dock = DockStyle.Fill}

        Private mintValue As Integer

        Public Event ValueChanged As EventHandler

        Public Event EditorButtonClick(sender As Object, e As EditorButtonEventArgs)

        Public Sub New()
            Controls.Add(txtValue)
            txtValue.Text = mintValue.ToString()
        End Sub

        Public ReadOnly Property ButtonsRight As New Infragistics.Win.KeyedItems(Of EditorButton)(Function(button) button.Key)

        Public Property AlwaysInEditMode As Boolean

        Public Property MinValue As Integer

        Public Property MaxValue As Integer

        Public Property SpinIncrement As Integer

        Public Property PromptChar As Char

        ''' <summary>ValueChanged is raised only when the value really changes.</summary>
        Public Property Value As Integer
            Get
                Return mintValue
            End Get
            Set(value As Integer)
                txtValue.Text = value.ToString()
                If value = mintValue Then
                    Return
                End If
                mintValue = value
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Shows the buttons that the designer added, left to right in their order.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each editorButton As EditorButton In ButtonsRight
                Dim clicked As EditorButton = editorButton
                AddHandler clicked.Button.Click, Sub() RaiseEvent EditorButtonClick(Me, New EditorButtonEventArgs(clicked))
                Controls.Add(clicked.Button)
            Next
        End Sub

        ''' <summary>Takes typed text that is a whole number within MinValue..MaxValue; else shows Value again.</summary>
        Private Sub TakeText() Handles txtValue.Leave
            Dim intTyped As Integer
            If Integer.TryParse(txtValue.Text, intTyped) AndAlso intTyped >= MinValue AndAlso intTyped <= MaxValue Then
                Value = intTyped
            Else
                txtValue.Text = mintValue.ToString()
            End If
        End Sub

        Private Sub txtValue_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValue.KeyDown
            If e.KeyCode = Keys.Enter Then
                TakeText()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Gives a grid cell two controls: RenderingControl draws the cell and EditingControl edits it,
    ''' each through the property that its name points to.
    ''' </summary>
    Public Class UltraControlContainerEditor
        Inherits Component

        Public Property RenderingControl As Control

        Public Property EditingControl As Control

        Public Property RenderingControlPropertyName As String

        Public Property EditingControlPropertyName As String

        ''' <summary>Draws value through the rendering control, each child control in its place.</summary>
        Friend Sub Render(g As Graphics, value As Object, bounds As Rectangle)
            RenderingControl.GetType().GetProperty(RenderingControlPropertyName).SetValue(RenderingControl, value)
            RenderingControl.Size = bounds.Size
            Draw(g, RenderingControl, bounds.Location)
        End Sub

        Private Shared Sub Draw(g As Graphics, ctl As Control, at As Point)
            If ctl.Width > 0 AndAlso ctl.Height > 0 Then
                Using bmp As New Bitmap(ctl.Width, ctl.Height)
                    ctl.DrawToBitmap(bmp, New Rectangle(Point.Empty, ctl.Size))
                    g.DrawImage(bmp, at)
                End Using
            End If
            For i As Integer = ctl.Controls.Count - 1 To 0 Step -1
                Dim child As Control = ctl.Controls(i)
                If child.Visible Then
                    Draw(g, child, at + CType(child.Location, Size))
                End If
            Next
        End Sub

        Friend Property EditingValue As Object
            Get
                Return EditingControl.GetType().GetProperty(EditingControlPropertyName).GetValue(EditingControl)
            End Get
            Set(value As Object)
                EditingControl.GetType().GetProperty(EditingControlPropertyName).SetValue(EditingControl, value)
            End Set
        End Property
    End Class

End Namespace
