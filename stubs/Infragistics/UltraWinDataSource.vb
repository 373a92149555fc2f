' Stand-in for the Infragistics grid: the data source the grid shows. See Win.vb.

Namespace Infragistics.Win.UltraWinDataSource

    ''' <summary>Holds a table of values: typed columns of one band and a number of rows.</summary>
    Public Class UltraDataSource
        Public ReadOnly Property Band As New UltraDataBand
        Public ReadOnly Property Rows As UltraDataRowsCollection

        Public Sub New()
            Rows = New UltraDataRowsCollection(Band)
        End Sub

        ''' <summary>Drops every column and row.</summary>
        Public Sub Reset()
            Band.Columns.Clear()
            Rows.Clear()
        End Sub
    End Class

    Public Class UltraDataBand
        Public ReadOnly Property Columns As New UltraDataColumnsCollection
    End Class

    Public Class UltraDataColumn
        Public ReadOnly Property Key As String
        Public ReadOnly Property DataType As Type

        Friend Sub New(key As String, dataType As Type)
            Me.Key = key
            Me.DataType = dataType
        End Sub

        ''' <summary>Converts a value to the column's type; Nothing and "" stay as they are.</summary>
        Public Function Convert(value As Object) As Object
            If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
            If TypeOf value Is String AndAlso CStr(value) = "" AndAlso DataType IsNot GetType(String) Then Return Nothing
            Return System.Convert.ChangeType(value, DataType, Globalization.CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class UltraDataColumnsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraDataColumn)

        Public Overloads Function Add(key As String, dataType As Type) As UltraDataColumn
            Dim column As New UltraDataColumn(key, dataType)
            Add(column)
            Return column
        End Function
    End Class

    ''' <summary>The rows: each holds one value per column of the band.</summary>
    Public Class UltraDataRowsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Dictionary(Of String, Object))
        Private ReadOnly band As UltraDataBand

        Friend Sub New(band As UltraDataBand)
            Me.band = band
        End Sub

        ''' <summary>Adds empty rows or drops rows from the end until there are n.</summary>
        Public Sub SetCount(n As Integer)
            While Count < n
                Add(New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))
            End While
            While Count > n
                RemoveAt(Count - 1)
            End While
        End Sub

        Public Function GetValue(row As Integer, column As Integer) As Object
            Dim value As Object = Nothing
            Item(row).TryGetValue(band.Columns(column).Key, value)
            Return value
        End Function

        Public Sub SetValue(row As Integer, column As Integer, value As Object)
            Item(row)(band.Columns(column).Key) = band.Columns(column).Convert(value)
        End Sub
    End Class

End Namespace
