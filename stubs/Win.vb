' Stand-in for the commercial Infragistics control library, written from this program's calls:
' only the types and members that src/ uses. The looks set here are held, not applied.
Imports System.Collections.ObjectModel

Namespace Infragistics.Win

    ''' <summary>
    ''' There is no Default member, so a DefaultableBoolean that is never set reads False here; the
    ''' real enum also has Default, and an unset value reads Default.
    ''' </summary>
    Public Enum DefaultableBoolean
        [False]
        [True]
    End Enum

    Public Enum UIElementBorderStyle
        None
        Solid
    End Enum

    Public Enum GradientStyle
        Vertical
        Horizontal
    End Enum

    Public Enum GradientAlignment
        Element
    End Enum

    Public Enum TextTrimming
        EllipsisCharacter
    End Enum

    Public Enum Alpha
        Transparent
    End Enum

    Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
    End Class

    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property TextTrimming As TextTrimming
        Public Property TextHAlignAsString As String
        Public Property ThemedElementAlpha As Alpha
        Public ReadOnly Property FontData As New FontData
    End Class

    ''' <summary>Items found by index or by their key, as the collections of the grid and editors are.</summary>
    Public Class KeyedItems(Of T)
        Inherits KeyedCollection(Of String, T)

        Private ReadOnly mGetKey As Func(Of T, String)

        Friend Sub New(getKey As Func(Of T, String))
            mGetKey = getKey
        End Sub

        Protected Overrides Function GetKeyForItem(item As T) As String
            Return mGetKey(item)
        End Function
    End Class

    Public Class ValueListItem
        Friend Sub New(dataValue As Object, displayText As String)
            Me.DataValue = dataValue
            Me.DisplayText = displayText
        End Sub

        Public Property DataValue As Object

        Public Property DisplayText As String
    End Class

    Public Class ValueListItemsCollection
        Inherits Collection(Of ValueListItem)

        Public Overloads Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            MyBase.Add(item)
            Return item
        End Function
    End Class

    Public Class ValueList
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection

        ''' <summary>The item whose DataValue equals value.</summary>
        Friend Function Find(value As Object) As ValueListItem
            Return ValueListItems.FirstOrDefault(Function(item) Object.Equals(item.DataValue, value))
        End Function
    End Class

End Namespace
