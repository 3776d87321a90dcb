''' <summary>
''' Checks, through shared module state, how InitializeKamerData builds KamerData from CsvData and
''' how Main prints it. The constructor restores CsvData and clears KamerData first, since each test
''' changes both.
''' </summary>
Public Class KamerDataTests
    Shared Bundled As String

    ' Module state is shared: each test starts from the bundled data and no table.
    Sub New()
        If Bundled Is Nothing Then Bundled = CsvData
        CsvData = Bundled
        ' Cleared so the first call builds a fresh table, because a later call keeps any existing
        ' one.
        KamerData = Nothing
    End Sub

    <Fact> Sub MainPrintsTheBundledTable()
        Dim writer As New IO.StringWriter()
        Console.SetOut(writer)
        Program.Main()
        Assert.Equal(Bundled & Environment.NewLine, writer.ToString())
    End Sub

    <Fact> Sub InitializeKamerDataAppliesTheRules()
        ' Header " A " is trimmed, the empty name becomes numbered, the blank line is skipped,
        ' "extra" is dropped and "1;2" leaves DBNull.
        CsvData = String.Join(Environment.NewLine, " A ;;C", "x ;y;z;extra", "   ", "1;2")
        InitializeKamerData()
        Assert.Equal({"A", "MKW-OnbekendeKolom_1", "C"}, KamerData.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal(2, KamerData.Rows.Count)
        Assert.Equal({"x ", "y", "z"}, KamerData.Rows(0).ItemArray)
        Assert.Equal(DBNull.Value, KamerData.Rows(1)(2))
    End Sub

    <Fact> Sub InitializeKamerDataThrowsWithoutLines()
        CsvData = Environment.NewLine
        Assert.Equal("MKW-Geen regels gevonden in CsvData.", Assert.Throws(Of Exception)(AddressOf InitializeKamerData).Message)
        Assert.Null(KamerData)
    End Sub

    <Fact> Sub LaterCallKeepsTheTable()
        InitializeKamerData()
        Dim table = KamerData
        CsvData = "Other"
        InitializeKamerData()
        Assert.Same(table, KamerData)
        Assert.Equal(4, table.Columns.Count)
    End Sub
End Class
