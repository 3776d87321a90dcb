' A small sample of the Kamer data: a header line and three motions.
Module CsvDataModule
    Public CsvData As String = String.Join(Environment.NewLine,
        "Motie;Titel;Indiener;Uitslag",
        "36200-12;Motie over het openbaar vervoer;Jansen;Aangenomen",
        "36200-15;Motie over woningbouw;De Vries;Verworpen",
        "36200-21;Motie over de zorgkosten;Bakker;Aangenomen")
End Module
