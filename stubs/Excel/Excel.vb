' Stand-in for Microsoft Excel and its interop assembly Microsoft.Office.Interop.Excel, which cannot
' be had on this machine. It holds only the members that the program's export screens call; SaveAs
' writes the filled cells as comma-separated lines.

Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks

    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    Public Function Add(Optional template As Object = Nothing) As Workbook
        Return New Workbook
    End Function
End Class

Public Class Workbook
    Public ReadOnly Property ActiveSheet As Object = New Worksheet

    ''' <summary>
    ''' Each row up to the last filled one is a line, each column up to the last filled one a field.
    ''' </summary>
    Public Sub SaveAs(filename As Object)
        Dim path As String = CStr(filename)
        Dim cells As Dictionary(Of Tuple(Of Integer, Integer), Object) = CType(ActiveSheet, Worksheet).Cells.Values
        Dim lastRow As Integer = If(cells.Count = 0, 0, cells.Keys.Max(Function(k) k.Item1))
        Dim lastColumn As Integer = If(cells.Count = 0, 0, cells.Keys.Max(Function(k) k.Item2))
        Dim lines As New List(Of String)
        For row As Integer = 1 To lastRow
            Dim fields As New List(Of String)
            For column As Integer = 1 To lastColumn
                Dim value As Object = Nothing
                cells.TryGetValue(Tuple.Create(row, column), value)
                fields.Add(CsvField(If(value Is Nothing, "", value.ToString())))
            Next
            lines.Add(String.Join(",", fields))
        Next
        IO.File.WriteAllLines(path, lines)
    End Sub

    Private Shared Function CsvField(text As String) As String
        If text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return text
        Return """" & text.Replace("""", """""") & """"
    End Function

    Public Sub Close(Optional saveChanges As Object = Nothing)
    End Sub
End Class

Public Class Worksheet
    Public ReadOnly Property Cells As New Range
    Public ReadOnly Property Columns As New Range
End Class

Public Class Range
    Friend ReadOnly Values As New Dictionary(Of Tuple(Of Integer, Integer), Object)

    ''' <summary>Rows and columns count from 1, as in Excel.</summary>
    Default Public WriteOnly Property Item(row As Object, column As Object) As Object
        Set(value As Object)
            Values(Tuple.Create(CInt(row), CInt(column))) = value
        End Set
    End Property

    ''' <summary>A comma-separated file has no column widths, so there is nothing to fit.</summary>
    Public Sub AutoFit()
    End Sub
End Class
