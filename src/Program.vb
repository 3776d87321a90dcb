Module Program
    Sub Main()
        InitializeKamerData()
        ' Column names first, then one line per row, joined by ";" as in the data
        Console.WriteLine(String.Join(";", KamerData.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each row As DataRow In KamerData.Rows
            Console.WriteLine(String.Join(";", row.ItemArray))
        Next
    End Sub
End Module
