' The database as the program reads and writes it: the typed table adapter and the text export.
Imports VM40MDB.VM40MDBDataSetTableAdapters

Public Class DataTests
    Inherits ProgramTest

    <Fact>
    Public Sub TableAdapterInsertsFillsUpdatesAndDeletesMeasurements()
        ' One stored measurement to start with, so the table's row count goes from 1 to 2 and back
        ' to 1.
        Dim id As Integer = StoreDataset("F", False, Row("01.02.2021 10:00:00", 1.0, 2.0, 3.0, "mm/s", 5, "(T)"))
        Dim adapter As New MeasurementsTableAdapter()
        ' Nothing passed for YValue and Frequency must come back from the table as DBNull.
        Assert.Equal(1, adapter.Insert(id, New Date(2021, 2, 1, 10, 5, 0), 1.5, Nothing, 2.5, "mm/s", Nothing, "0-W", False))

        Dim table As VM40MDBDataSet.MeasurementsDataTable = adapter.GetData()
        Assert.Equal(2, table.Rows.Count)
        ' Only the new row carries 0-W, because the stored one has (T).
        Dim added As DataRow = table.Select("TriggerEvent = '0-W'")(0)
        Assert.Equal(New Date(2021, 2, 1, 10, 5, 0), added("Date"))
        Assert.Equal(DBNull.Value, added("YValue"))
        Assert.Equal(DBNull.Value, added("Frequency"))

        added("XValue") = 9.5
        ' Update writes only the one changed row of the two.
        Assert.Equal(1, adapter.Update(table))
        Assert.Equal(9.5, Sql("SELECT XValue FROM Measurements WHERE ID = @p0", added("ID")))
        ' This full-value Update overload finds the row by the ID given as its last argument and
        ' reports one row changed.
        Assert.Equal(1, adapter.Update(id, New Date(2021, 2, 1, 10, 5, 0), 7.0, 7.0, 7.0, "m/s²", 50, "0-A", True, CInt(added("ID"))))

        Dim data As New VM40MDBDataSet()
        adapter.Fill(data.Measurements)
        Assert.Equal(True, data.Measurements.Select("ID = " & added("ID").ToString())(0)("Vektor"))
        Assert.Equal(1, adapter.Delete(CInt(added("ID"))))
        ' After the delete, only the measurement stored at the start remains.
        Assert.Equal(1, adapter.GetData().Rows.Count)
    End Sub

    <Fact>
    Public Sub SaveDataAsTextWritesHeadAndThreeAxisRows()
        StoreBridge()
        Dim strFile As String = Path.GetTempFileName()
        GlobalerCode.SaveDataAsText(Dataset("BRIDGE_NORTH"), "", strFile, True, True)
        Dim lines As String() = File.ReadAllLines(strFile, Text.Encoding.GetEncoding(1252))

        Assert.Equal("File:" & vbTab & "BRIDGE_NORTH", lines(0))
        Assert.Equal("Period:" & vbTab & "05.03.2021 14:07:09 - 05.03.2021 14:10:09", lines(1))
        Assert.Equal("Measurements:", lines(7))
        Assert.Equal(String.Join(vbTab, "No.", "Date", "Time", "X axis", "Y axis", "Z axis", "Unit", "Frequency [Hz]", "Trigger event"), lines(8))
        Assert.Equal(String.Join(vbTab, "0", "05.03.2021", "14:07:09", "0.125", "0.08", "0.21", "mm/s", "12", "(T)", ""), lines(9))
        Assert.Equal(String.Join(vbTab, "2", "05.03.2021", "14:08:41", "4.02", "OVERL", "5.6", "mm/s", "25", "0-A", ""), lines(11))
        Assert.Equal(String.Join(vbTab, "3", "05.03.2021", "14:09:09", "0.14", "0.09", "0.19", "mm/s", "???", "(T)", ""), lines(12))
        ' Nine head and header lines (0 to 8) plus five measurements numbered from 0 give 14
        ' lines. Each data row ends with a separator, hence the trailing empty field in the rows
        ' above.
        Assert.Equal(14, lines.Length)
    End Sub

    <Fact>
    Public Sub SaveDataAsTextWritesSumRowsAsCsvWithTheFilter()
        StoreCrane()
        Dim strFile As String = Path.GetTempFileName()
        ' False for the last two arguments gives semicolon-separated rows with no head. The filter
        ' drops the (T) row and leaves one of the crane's two measurements.
        GlobalerCode.SaveDataAsText(Dataset("CRANE_TRACK"), "Triggerevent NOT LIKE '(T)'", strFile, False, False)
        Dim lines As String() = File.ReadAllLines(strFile, Text.Encoding.GetEncoding(1252))

        Assert.Equal("No.;Date;Time;?-Value;Unit;Frequency [Hz];Trigger event", lines(0))
        Assert.Equal("0;06.03.2021;08:10:00;1.73;m/s²;???;W-A;", lines(1))
        Assert.Equal(2, lines.Length)
    End Sub

    <Fact>
    Public Sub SaveDataAsTextWritesTheHeadOfAnEmptyDatasetAndNoFileOnAFailedQueryOrWrite()
        StoreCrane()
        Sql("INSERT INTO Datasets (Date, Filename, FullHead, Measurements) VALUES (@p0, 'EMPTY_SLOT', 'EMPTY_SLOT', 0)", Now)
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        GlobalerCode.SaveDataAsText(Dataset("EMPTY_SLOT"), "", strFile, False, True)
        Dim lines As String() = File.ReadAllLines(strFile, Text.Encoding.GetEncoding(1252))
        Assert.Equal("Measurements:", lines(7))
        ' An empty dataset still gets its eight head lines, but no column header row.
        Assert.Equal(8, lines.Length)
        File.Delete(strFile)

        Assert.ThrowsAny(Of Exception)(Sub() GlobalerCode.SaveDataAsText(Dataset("CRANE_TRACK"), "NoSuchColumn = 1", strFile, False, True))
        ' A query that fails on the unknown column must leave no file behind.
        Assert.False(File.Exists(strFile))
        ' A path below a file cannot be written, so the call throws.
        Assert.ThrowsAny(Of Exception)(Sub() GlobalerCode.SaveDataAsText(Dataset("CRANE_TRACK"), "", Path.Combine(strFile, "x.csv"), False, True))
    End Sub

End Class
