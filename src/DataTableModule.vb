Imports System.Data

Module DataTableModule
    Public KamerData As DataTable
    Public Sub InitializeKamerData()
        ' Later calls keep the existing table unchanged.
        If KamerData Is Nothing Then
            ' Built locally; the shared table is set only once it is complete.
            Dim KamerData As New DataTable("KamerData")

            ' Split the CSV data into lines
            Dim lines As String() = CsvData.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

            If lines.Length = 0 Then
                Throw New Exception("MKW-Geen regels gevonden in CsvData.")
            End If

            ' First line is the header
            Dim headers As String() = lines(0).Split(";"c)

            ' Add a column for each header
            For Each header In headers
                Dim columnName As String = header.Trim()
                ' Handle empty column names
                If String.IsNullOrEmpty(columnName) Then
                    ' The suffix is the column's position, so a blank third header becomes
                    ' "MKW-OnbekendeKolom_2".
                    columnName = "MKW-OnbekendeKolom_" & KamerData.Columns.Count.ToString()
                End If
                KamerData.Columns.Add(columnName, GetType(String))
            Next

            ' Add rows
            For i As Integer = 1 To lines.Length - 1
                ' Whitespace-only lines survive RemoveEmptyEntries, so they are skipped here.
                If Not String.IsNullOrWhiteSpace(lines(i)) Then
                    Dim values As String() = lines(i).Split(";"c)
                    Dim row As DataRow = KamerData.NewRow()
                    ' Copy no more values than there are columns
                    For j As Integer = 0 To Math.Min(values.Length, headers.Length) - 1
                        ' Values are stored untrimmed, unlike headers.
                        row(j) = values(j)
                    Next
                    KamerData.Rows.Add(row)
                End If
            Next
            DataTableModule.KamerData = KamerData
        End If
    End Sub

End Module
