' Stand-in for the Infragistics grid (Infragistics.Win, .UltraWinGrid, .UltraWinDataSource),
' which can't be had here. Written from the calls in src/ only: the types and members the
' dialogs use, handing the real work on to System.Windows.Forms.DataGridView.

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum HAlign
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum HeaderStyle
        [Default]
        XPThemed
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        Solid
    End Enum

    ''' <summary>Colours, alignment and font name of a grid part; applied where DataGridView has them.</summary>
    Public Class Appearance
        Public Property BackColor As Color = Color.Empty
        Public Property BackColorDisabled As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property ForeColorDisabled As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property TextHAlign As HAlign = HAlign.Default
        Public ReadOnly Property FontData As New FontData

        ''' <summary>Copies the settings that have a DataGridView counterpart into a cell style.</summary>
        Friend Sub ApplyTo(style As DataGridViewCellStyle)
            If Not BackColor.IsEmpty Then style.BackColor = BackColor
            If Not ForeColor.IsEmpty Then style.ForeColor = ForeColor
            Select Case TextHAlign
                Case HAlign.Left : style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case HAlign.Center : style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case HAlign.Right : style.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
        End Sub
    End Class

    Public Class FontData
        Public Property Name As String
    End Class

    ''' <summary>A list of values offered in a cell's drop-down.</summary>
    Public Class ValueList
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection
        Public ReadOnly Property Appearance As New Appearance
    End Class

    Public Class ValueListItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
    End Class

End Namespace
