Imports System.IO
Imports System.Text

Namespace simtracalc
' A Sparse Matrix
Public Class SparseMatrix

    ' The rows - access the data using the row number followed by the column number
    Private _rows As Dictionary(Of Integer, Dictionary(Of Integer, Integer))

    ' Create a new matrix
    ' example usage:
    '   matrix.IncreaseAt(0, 3, 1)
    '   value = matrix.At(0, 3)
    ' Note 1 - This will return zero if a value is un-set
    ' Note 2 - This doesn't bound check
    Public Sub New()
        _rows = New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
    End Sub

    ' Increase a value in the table by the given amount
    Public Sub IncreaseAt(ByVal row As Integer, ByVal col As Integer, ByVal value As Integer)

        ' Get the column
        Dim Column As New Dictionary(Of Integer, Integer)
        ' When the row is missing TryGetValue leaves Column as Nothing, so a new dictionary is
        ' made; the first hit on a cell stores the given amount.
        If Not _rows.TryGetValue(row, Column) Then
            Column = New Dictionary(Of Integer, Integer)
            Column.Add(col, value)
            _rows.Add(row, Column)
            Return
        End If

        ' Find the cell
        Dim cell As Integer
        If Not Column.TryGetValue(col, cell) Then
            Column.Add(col, value)
            Return
        End If

        ' Increase the cell
        Column(col) += value
    End Sub

    'print the list of cells to the screen
    Public Sub Print()
        ' Lines come in dictionary enumeration order, not sorted; unset cells are never listed.
        For Each kv1 In _rows
            Dim i As Integer = kv1.Key
            Dim rijen As Dictionary(Of Integer, Integer) = kv1.Value
            For Each kv2 In rijen
                Dim j As Integer = kv2.Key
                Dim v As Integer = kv2.Value
                System.Console.WriteLine(i & vbTab & j & vbTab & v)
            Next
        Next
    End Sub

    Public Sub WriteToFile(ByVal path As String)
        ' UTF-8 without a byte order mark; False in the writer overwrites an existing file.
        Dim encode As New UTF8Encoding(False)
        Using sw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False, encode)
            For Each kv1 In _rows
                Dim i As Integer = kv1.Key
                Dim rijen As Dictionary(Of Integer, Integer) = kv1.Value
                For Each kv2 In rijen
                    Dim j As Integer = kv2.Key
                    Dim v As Integer = kv2.Value
                    sw.WriteLine(i & vbTab & j & vbTab & v)
                Next
            Next
        End Using
    End Sub
End Class
End Namespace
