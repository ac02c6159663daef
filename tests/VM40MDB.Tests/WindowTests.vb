' The main window, the settings, and the scan and import through the meter stand-in.
Public Class WindowTests
    Inherits ProgramTest

    ''' <summary>
    ''' StartPort deletes whatever is at this path and links a pseudo-terminal here, and StopPort
    ''' removes it again, so every test that uses it pairs the two in Try/Finally. The no-answer
    ''' test expects this path in the scan report, so the program's scan reaches it.
    ''' </summary>
    Private Const Port As String = "/dev/ttyUSB0"

    ''' <summary>
    ''' StartPort writes this text to a temp file for VM40Meter.exe. There are three files: 0001
    ''' with three records, one holding OVERL and ???; 0002 with one value per record; and 0003 with
    ''' no date and no records. The scan test expects three list entries.
    ''' </summary>
    Private Const Memory As String =
        "device: VM40A | Site Meter North | V 2.10 | 104233 | Mar 2021" & vbLf &
        "file: 0001 | BRIDGE_NORTH | 05.03.21 14:07:09 | DIN 4150-3 | Building, short-term | 1-315Hz | Time+Trigger" & vbLf &
        "record: 05.03.21 14:07:09 | 0.125 | 0.080 | 0.210 | mm/s | 12 | (T)" & vbLf &
        "record: 05.03.21 14:08:09 | 1.950 | 0.640 | 2.310 | mm/s | 18 | 0-W" & vbLf &
        "record: 05.03.21 14:08:41 | 4.020 | OVERL | 5.600 | mm/s | ??? | 0-A" & vbLf &
        "file: 0002 | CRANE_TRACK | 06.03.21 08:00:00 | Sum value | Machine, long-term | 1-80Hz | Time" & vbLf &
        "record: 06.03.21 08:00:00 | 0.310 | m/s² | 40 | (T)" & vbLf &
        "record: 06.03.21 08:10:00 | 1.730 | m/s² | 42 | W-A" & vbLf &
        "file: 0003 | EMPTY_SLOT | none | DIN 4150-3 | Building, short-term | 1-315Hz | Trigger" & vbLf

    <Fact>
    Public Sub SettingsShowTheStoredCompanyAndWindowModeAndOkStoresWhatWasTyped()
        ' Settings is the shared default settings object, and NewDatabase renews only the
        ' database, so values set here carry into later tests in the same run.
        Settings.Company = "Acme Vibration Ltd"
        Settings.CompanyTown = "Springfield"
        Settings.MaximizedWindow = True
        Using frm As New Global.VM40MDB.frmSettings
            frm.Show()
            Assert.Equal("Acme Vibration Ltd", frm.txtCompany.Text)
            Assert.Equal("Springfield", frm.txtCompanyTown.Text)
            Assert.True(frm.rbMaximized.Checked)
            Assert.False(frm.rbLastSize.Checked)

            frm.txtCompanyEmail.Text = "info@acme.example"
            frm.rbLastSize.Checked = True
            ' The form was shown first because PerformClick raises Click only on a button that can
            ' be selected. The asserts after End Using read what OK stored.
            frm.btnOK.PerformClick()
        End Using
        Assert.Equal("info@acme.example", Settings.CompanyEmail)
        Assert.False(Settings.MaximizedWindow)
    End Sub

    <Fact>
    Public Sub MainWindowOpensAtTheSizeItHadWhenLastClosed()
        ' Windowed mode, so the size can come from the stored bounds. The position 40,50 is not
        ' checked.
        Settings.MaximizedWindow = False
        Settings.MainWindowBounds = New Rectangle(40, 50, 640, 480)
        Using frm As New Global.VM40MDB.frmMain
            frm.Show()
            Assert.Equal(New Size(640, 480), frm.Size)
            frm.Size = New Size(700, 500)
            ' The 700×500 size is expected in MainWindowBounds afterwards, so the bounds are saved
            ' when the window closes.
            frm.Close()
        End Using
        Assert.Equal(New Size(700, 500), Settings.MainWindowBounds.Size)
    End Sub

    <Fact>
    Public Sub MainListShowsNewestFirstAndKeepsPlaceAndCommentEditedInDetails()
        ' BRIDGE_NORTH is dated 05.03.2021 and CRANE_TRACK 06.03.2021. Row 0 being CRANE_TRACK is
        ' what shows newest first.
        StoreBridge()
        StoreCrane()
        ' OpenDetails shows the main window, loads its list, then opens details for the
        ' BRIDGE_NORTH row.
        Dim frmDetail As Global.VM40MDB.frmDetail = OpenDetails("BRIDGE_NORTH")
        Dim grid As DataGridView = MainForm().dgvDatasets
        Assert.Equal(2, grid.Rows.Count)
        Assert.Equal("CRANE_TRACK", grid.Rows(0).Cells(MainForm().colFilename.Index).Value)

        frmDetail.txtPlace.Text = "Pier 3"
        frmDetail.txtComment.Text = "Night shift"
        frmDetail.btnOK.PerformClick()
        Assert.Equal("Pier 3", Sql("SELECT Place FROM Datasets WHERE Filename = 'BRIDGE_NORTH'"))
        Assert.Equal("Night shift", Sql("SELECT Comment FROM Datasets WHERE Filename = 'BRIDGE_NORTH'"))
        ' OK writes only to the dataset being edited, so the other row keeps a null Place.
        Assert.Equal(DBNull.Value, Sql("SELECT Place FROM Datasets WHERE Filename = 'CRANE_TRACK'"))
    End Sub

    <Fact>
    Public Sub FilterMatchesFileNamePlaceAndCommentLiterally()
        StoreBridge()
        StoreCrane()
        ' % and [ ] are wildcard characters in a DataView row filter. This comment checks that
        ' they are matched as plain text.
        Sql("UPDATE Datasets SET Comment = 'load 50% [north]' WHERE Filename = 'CRANE_TRACK'")
        Dataset("CRANE_TRACK")
        Dim frm As Global.VM40MDB.frmMain = MainForm()

        ' "north" finds BRIDGE_NORTH by file name despite the case, and CRANE_TRACK by its
        ' comment.
        frm.txtFilter.Text = "north"
        Assert.Equal(2, frm.bsDatasets.Count)
        frm.txtFilter.Text = "50% [north]"
        Assert.Equal("CRANE_TRACK", frm.bsDatasets(0)("Filename"))
        Assert.Equal(1, frm.bsDatasets.Count)
        ' An apostrophe must not break the filter expression. No row contains it, so the count is
        ' 0.
        frm.txtFilter.Text = "it's"
        Assert.Equal(0, frm.bsDatasets.Count)
        frm.txtFilter.Text = ""
        Assert.Equal(2, frm.bsDatasets.Count)
    End Sub

    Private Function Scan() As Global.VM40MDB.frmLoadData
        Dim frm As New Global.VM40MDB.frmLoadData
        frm.Show()
        ' WaitFor pumps messages for up to 30 seconds until the three files of Memory are listed.
        WaitFor(Function() frm.lvDataSets.Items.Count = 3)
        Return frm
    End Function

    <Fact>
    Public Sub ScanListsTheMetersHeadFilesAndImportStoresTheCheckedOnesOnce()
        Dim socat As Process = StartPort(Port, Memory)
        Try
            MainForm().Show()
            Dim frm As Global.VM40MDB.frmLoadData = Scan()
            ' The label is built from the device line: model, serial number, name and port.
            Assert.Equal("Head files of VM40A #104233 (Site Meter North) @ /dev/ttyUSB0:", frm.lblDataSource.Text)
            ' Entries run newest first, with the dateless slot first as "No data". Texts are
            ' trimmed because they are padded.
            Assert.Equal({"No data", "2021/03/06 - 08:00:00", "2021/03/05 - 14:07:09"}, frm.lvDataSets.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.TrimEnd()))
            Assert.Equal("File 0002: CRANE_TRACK", frm.lvDataSets.Items(1).SubItems(1).Text.TrimEnd())

            frm.SelectAllToolStripMenuItem.PerformClick()
            Assert.Equal(3, frm.lvDataSets.CheckedItems.Count)
            frm.UnselectAllToolStripMenuItem.PerformClick()
            Assert.Equal(0, frm.lvDataSets.CheckedItems.Count)
            ' Index 2 is the oldest entry, BRIDGE_NORTH.
            frm.lvDataSets.Items(2).Checked = True
            frm.btnLoad.PerformClick()
            ' COUNT(*) comes back as a Long, while the Measurements column compares as an Integer.
            Assert.Equal(1L, Sql("SELECT COUNT(*) FROM Datasets"))
            Assert.Equal(3, Sql("SELECT Measurements FROM Datasets WHERE Filename = 'BRIDGE_NORTH'"))
            Assert.Equal(1, Sql("SELECT Warnings FROM Datasets WHERE Filename = 'BRIDGE_NORTH'"))
            Assert.Equal("Building, short-term", Sql("SELECT Settings FROM Datasets WHERE Filename = 'BRIDGE_NORTH'"))
            ' The stored month is the culture's short name for month 3, so the assert holds in any
            ' culture.
            Assert.Equal("VM40A / #104233 / " & MonthName(3, True) & " 2021", Sql("SELECT Device FROM Datasets"))
            ' OVERL and ??? are stored as nulls.
            Assert.Equal(DBNull.Value, Sql("SELECT YValue FROM Measurements WHERE TriggerEvent = '0-A'"))
            Assert.Equal(DBNull.Value, Sql("SELECT Frequency FROM Measurements WHERE TriggerEvent = '0-A'"))

            frm.SelectAllToolStripMenuItem.PerformClick()
            ' BRIDGE_NORTH is already stored and is checked again. A count of 3 rather than 4
            ' shows it is imported only once.
            frm.btnLoad.PerformClick()
            Assert.Equal(3L, Sql("SELECT COUNT(*) FROM Datasets"))
            ' The count of 5 is 3 BRIDGE_NORTH records, plus 2 CRANE_TRACK records, plus none for
            ' EMPTY_SLOT.
            Assert.Equal(5L, Sql("SELECT COUNT(*) FROM Measurements"))
            Assert.Equal(0, Sql("SELECT Measurements FROM Datasets WHERE Filename = 'EMPTY_SLOT'"))
            Assert.Equal(2, Sql("SELECT Measurements FROM Datasets WHERE Filename = 'CRANE_TRACK'"))
            Assert.Equal(1, Sql("SELECT Alarms FROM Datasets WHERE Filename = 'CRANE_TRACK'"))
            ' The single-value file is stored with Vektor set.
            Assert.Equal(True, Sql("SELECT Vektor FROM Measurements WHERE Unit = 'm/s²' AND XValue = 1.73"))
            ' After the import, the main window's list holds all three datasets.
            Assert.Equal(3, MainForm().bsDatasets.Count)
        Finally
            StopPort(socat, Port)
        End Try
    End Sub

    ' Scans with the given port and gives the message that the scan shows.
    Private Function ScanMessage(memory As String, ByRef frm As Global.VM40MDB.frmLoadData) As String
        Dim socat As Process = StartPort(Port, memory)
        Try
            Dim strMessage As String = Nothing
            ' This is registered before the form is shown, so the 100 ms timer also catches a
            ' message box that runs its own modal loop.
            WhenMessageShown(Sub(s) strMessage = s)
            frm = New Global.VM40MDB.frmLoadData
            frm.Show()
            ' The message only arrives while messages are pumped, which WaitFor does through
            ' DoEvents.
            WaitFor(Function() strMessage IsNot Nothing)
            Return strMessage
        Finally
            ' The port is stopped before returning, but frm stays open so the caller can check it.
            StopPort(socat, Port)
        End Try
    End Function

    <Fact>
    Public Sub ScanOfAMeterWithoutFilesSaysItHoldsNoData()
        Dim frm As Global.VM40MDB.frmLoadData = Nothing
        ' The memory holds only a device line and no files.
        Assert.Equal("The VM40 holds no data.", ScanMessage("device: VM40A | Empty | V 2.10 | 104234 | Jan 2022" & vbLf, frm))
        Assert.Equal(0, frm.lvDataSets.Items.Count)
    End Sub

    <Fact>
    Public Sub ScanWhereNoMeterAnswersSaysSo()
        Dim frm As Global.VM40MDB.frmLoadData = Nothing
        ' With no memory, socat links the port to a bare pseudo-terminal, so nothing answers
        ' there.
        Dim strMessage As String = ScanMessage(Nothing, frm)
        Assert.StartsWith("No VM40 answered on the serial ports:" & vbCrLf, strMessage)
        ' Each port line in the report starts after a LF and ends with a CR.
        Assert.Contains(vbLf & "/dev/ttyUSB0: NO ANSWER" & vbCr, strMessage)
        Assert.Equal("No VM40 found. Connect the meter and click Refresh.", frm.lblDataSource.Text)
    End Sub

    ' A head entry cut short by the meter is left out; the entries before it are listed.
    <Fact>
    Public Sub HeadEntriesCutShortAreLeftOut()
        ' The form is never shown. ProcessHeadData is called directly through reflection on raw
        ' bytes.
        Dim frm As New Global.VM40MDB.frmLoadData
        Dim strHead As String = "/aFile 0001: " & "BRIDGE_NORTH".PadRight(20) & vbCr &
                                "05.03.21 14:07:09 DIN 4150-3   Building, short-term 1-315Hz Time+Trigger  " & vbCr & "File 0002: CRANE" & vbCr & "/"
        frm.GetType().GetMethod("ProcessHeadData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {Text.Encoding.ASCII.GetBytes(strHead)})
        Assert.Equal({"2021/03/05 - 14:07:09"}, frm.lvDataSets.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
    End Sub

    ' Each read on a port where nothing answers ends, and the import of measurements says why.
    <Fact>
    Public Sub ReadsOnAPortWhereNothingAnswersEndInAnError()
        ' A unique temp path keeps this port apart from /dev/ttyUSB0 and from other runs.
        Dim strPort As String = Path.Combine(Path.GetTempPath(), "silent-" & Guid.NewGuid().ToString("N"))
        Dim socat As Process = StartPort(strPort)
        Try
            ' GetDeviceID gets no reply from the silent port.
            Assert.Equal("NO ANSWER", Global.VM40MDB.GlobalerCode.GetDeviceID(strPort, "", "", "", "", Date.MinValue))
            ' Writing to the other end of the pseudo-terminal plays the meter's part.
            Using meter As New FileStream(OtherEnd(strPort), FileMode.Open, FileAccess.Write)
                ' Should a read wait on, an empty reply after 60 s ends it, so the test ends either way.
                Using late As New Threading.Timer(Sub(o)
                                                      ' The count of 4 matches the four characters
                                                      ' written.
                                                      meter.Write(Text.Encoding.ASCII.GetBytes("/a" & vbCr & "/"), 0, 4)
                                                      meter.Flush()
                                                  End Sub, Nothing, 60000, Threading.Timeout.Infinite)
                    Dim frm As New Global.VM40MDB.frmLoadData
                    Dim data As Byte() = Nothing
                    ' The read gives up before the 60 s timer fires, and it returns the timeout
                    ' text instead of throwing.
                    Assert.Equal("The operation has timed out.", Global.VM40MDB.GlobalerCode.GetVM40Data(strPort, data, Global.VM40MDB.DataSelector.HEAD, frm))

                    Dim strMessage As String = Nothing
                    WhenMessageShown(Sub(s) strMessage = s)
                    ' Setting the private port field lets LoadMeasurements run without a scan
                    ' having chosen the port.
                    frm.GetType().GetField("strActiveComPort", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, strPort)
                    frm.GetType().GetMethod("LoadMeasurements", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {"0001", 1})
                    ' The message joins a lost-connection line with the port and the read's
                    ' timeout text.
                    Assert.Equal("The connection to the VM40 was lost." & vbCrLf & strPort & ": The operation has timed out.", strMessage)
                End Using
            End Using
        Finally
            ' socat is killed and both links are deleted even if an assert failed.
            StopPort(socat, strPort)
        End Try
    End Sub

End Class
