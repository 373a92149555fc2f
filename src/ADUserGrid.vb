''' <summary>
''' A grid of the user kinetics dialog: the form that shows it and the cell being edited.
''' </summary>
Public Class ADUserGrid
    Public Form As Form
    Public Edit As Object
End Class
