' Finds a VM40 on the serial ports, lists the head entries it reports, and copies the checked
' entries and their measurements into a SQL Server Compact database. On load, a timer triggers the
' Refresh button once. Refresh probes each port, keeps the first one that answers, fetches the
' head data and has ProcessHeadData fill lvDataSets, storing each raw entry in the item's Tag.
' Load checks the device again, then StoreData inserts each new entry into Datasets, keyed by the
' full raw entry, and calls LoadMeasurements to add its rows to Measurements and update the
' counts. The device fields and the single connection are shared by these steps.
Imports System.IO.Ports
Imports System.Data.SqlServerCe
Imports System.Threading
Imports System.Text

Public Class frmLoadData
    ''' <summary>
    ''' StoreData and LoadMeasurements both open this shared connection and close it before
    ''' returning, so StoreData closes it before calling LoadMeasurements; opening a connection that
    ''' is already open throws.
    ''' </summary>
    Dim connVM40MDB As New SqlCeConnection(My.Settings.VM40MDBConnectionString2)
    ''' <summary>
    ''' Holds the last port that answered a scan. It is not cleared when a later scan finds nothing,
    ''' but the list is emptied then, so Load returns early and never uses it.
    ''' </summary>
    Dim strActiveComPort As String = ""
    ''' <summary>
    ''' These device fields are passed to every GetDeviceID call and then read for the label, the
    ''' tooltip and the Datasets.Device column.
    ''' </summary>
    Dim strDevice As String = ""
    Dim strDeviceName As String = ""
    Dim strVersion As String = ""
    Dim strSerialnumber As String = ""
    Dim dCalibrationDate As New DateTime

    Private Sub frmLoadData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'init of form
        Me.Refresh()
        Application.DoEvents()
        ' The form is painted before the timer fires, so the blocking serial scan starts with the
        ' window already visible.
        tStart.Start()
    End Sub

    Private Sub tStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tStart.Tick
        ' Stopping the timer first makes the scan run once instead of every interval.
        tStart.Stop()
        tStart.Enabled = False
        btnRefresh.PerformClick()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'Scanning for device
        Dim sR As String
        Dim sDevice As String
        Dim blnFoundDevice As Boolean = False
        Dim strErrorMessages As String = ""

        Me.Cursor = Cursors.WaitCursor
        frmMain.Cursor = Cursors.WaitCursor


        blnFoundDevice = False
        Application.DoEvents()
        lblDataSource.Text = My.Resources.strCheckingForVM40
        ' Ports are tried in the order SerialPortNames returns them. The first one whose
        ' GetDeviceID reply is empty wins and ends the loop. Every other port adds one line of the
        ' form "port: message" to strErrorMessages.
        For Each sDevice In My.Computer.Ports.SerialPortNames
            Try
                sR = GetDeviceID(sDevice, strDevice, strDeviceName, strVersion, strSerialnumber, dCalibrationDate)
                If sR = "" Then
                    'VM40 present, load head files
                    strActiveComPort = sDevice
                    blnFoundDevice = True
                    Me.Refresh()
                    Application.DoEvents()
                    Exit For
                Else
                    strErrorMessages = strErrorMessages & sDevice & ": " & sR & vbCrLf
                    Me.Refresh()
                    Application.DoEvents()
                End If
            Catch ex As Exception
                ' An exception is recorded the same way as an error reply, so one failing port
                ' does not stop the scan of the rest.
                strErrorMessages = strErrorMessages & sDevice & ": " & ex.Message & vbCrLf
            End Try
        Next sDevice

        'Status check
        If blnFoundDevice Then
            'show device info
            lblDataSource.Text = My.Resources.strHeadFilesOF & strDevice & " #" & strSerialnumber & " (" & DeleteLastSpaces(strDeviceName) & ") @ " & strActiveComPort & ":"
            ' The tooltip carries the firmware version and the calibration date formatted as
            ' day.month.year with two-digit day and month.
            ttLoadData.SetToolTip(lblDataSource, "Version: " & strVersion & " | " & My.Resources.strCalibrationDate & ": " & Format(dCalibrationDate, "dd.MM.yyyy"))

            'get headfile data of VM40
            Dim HeadData() As Byte = Nothing
            ' "0000" is the file number sent with the HEAD request; LoadMeasurements sends the
            ' real number taken from the entry.
            Dim strError As String = GetVM40Data(strActiveComPort, HeadData, DataSelector.HEAD, Me, "0000")
            If strError = "" Then
                'no exception, process headfile data
                ProcessHeadData(HeadData)
            Else
                'exception, show error message
                MessageBox.Show(My.Resources.strExeptionWhileLoadingHeadDate & vbNewLine & strActiveComPort & ": " & strError, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' A message appears only if some port reported an error. With no serial ports at all,
            ' only the label shows that no device was found.
            If strErrorMessages <> "" Then
                MessageBox.Show(My.Resources.strExceptionRunningComPorts & vbNewLine & strErrorMessages, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            lblDataSource.Text = My.Resources.strNoVM40Present
            ' Emptying the list makes Load return at once, so entries from an earlier device
            ' cannot be stored.
            lvDataSets.BeginUpdate()
            lvDataSets.Items.Clear()
            lvDataSets.EndUpdate()
        End If

        Me.Cursor = Cursors.Default
        frmMain.Cursor = Cursors.Default
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Dim LI As ListViewItem
        For Each LI In lvDataSets.Items
            If Not LI.Checked Then LI.Checked = True
        Next
    End Sub

    Private Sub UnselectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnselectAllToolStripMenuItem.Click
        Dim LI As ListViewItem
        For Each LI In lvDataSets.Items
            If LI.Checked Then LI.Checked = False
        Next
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        'Check if there are any head files in the list
        If lvDataSets.Items.Count = 0 Then Return

        'Check if headfiles are selected
        If lvDataSets.CheckedItems.Count = 0 Then Return

        'Update the device information
        Dim strError As String = GetDeviceID(strActiveComPort, strDevice, strDeviceName, strVersion, strSerialnumber, dCalibrationDate)
        ' The device is queried again before storing, so a connection lost since the scan is
        ' caught here, before any database writes.
        If strError = "" Then
            'device present, try to load the data
            Me.Cursor = Cursors.WaitCursor
            StoreData()
            Me.Cursor = Cursors.Default
        Else
            'Abort if exception or disconnection
            MessageBox.Show(My.Resources.strConnectionLost & vbNewLine & strActiveComPort & ": " & strError, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The rescan rebuilds or clears the list to match whatever is connected now.
            btnRefresh.PerformClick()
            Return
        End If
    End Sub

    ''' <summary>
    ''' Decodes the head reply, pairs its CR-separated rows into entries and rebuilds lvDataSets
    ''' from them. The status label is restored on every path.
    ''' </summary>
    Private Sub ProcessHeadData(ByVal HeadData() As Byte)
        'processing the head file data from the VM40 and adding the files to the list
        Dim strDataSourceBackup As String = lblDataSource.Text
        lblDataSource.Text = My.Resources.strProcessingHeadFiles
        Me.Refresh()
        Application.DoEvents()
        Thread.Sleep(100)

        'convert and parse data
        Dim strHeadfiles() As String
        Dim strResponse As String = ""
        Me.Refresh()
        Application.DoEvents()

        ' ASCII decoding turns any byte above 127 into '?'.
        strResponse = System.Text.Encoding.ASCII.GetString(HeadData)

        'Split head rows
        ReDim strHeadfiles(-1)
        Try
            ' A bare "/n" reply, or one containing lowercase "no data", throws into the catch
            ' below, which restores the label and leaves the current list untouched.
            If strResponse = "/n" Then Throw New ArgumentException
            If strResponse.Contains("no data") Then Throw New ArgumentException
            ' "/a" markers are stripped before splitting so they do not end up inside the entries.
            strResponse = strResponse.Replace("/a", "")
            ' Rows arrive separated by CR, and each head entry spans two consecutive rows, joined
            ' here with a space. The array gets one slot more than there are pairs. For example, 5
            ' rows give slots 0 to 2: pairs (0,1) and (2,3) fill slots 0 and 1, row 4 is dropped,
            ' and slot 2 stays Nothing. VB compares Nothing equal to "", so the loop below skips
            ' it.
            Dim strHeadRows() As String = strResponse.Split(Chr(13))
            ReDim strHeadfiles(strHeadRows.Length \ 2)
            For i As Integer = 0 To strHeadRows.Length - 2 Step 2
                strHeadfiles(i \ 2) = strHeadRows(i) & " " & strHeadRows(i + 1)
            Next

        Catch ex As Exception
            lblDataSource.Text = strDataSourceBackup
            Me.Refresh()
            Thread.Sleep(100)
            Application.DoEvents()
            Exit Sub
        End Try

        Dim LI As New ListViewItem
        Dim datDate As New DateTime

        lvDataSets.BeginUpdate()
        ' The list is cleared before filling, so a rescan replaces the old entries instead of
        ' adding to them.
        lvDataSets.Items.Clear()
        For Each p As String In strHeadfiles
            If p <> "" Then
                ' An entry that is exactly "No data /" shows a notice and stops filling. Entries
                ' added before it stay in the list.
                If p = "No data /" Then
                    MessageBox.Show(My.Resources.strNoData, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit For
                End If
                datDate = Nothing
                ' A head entry is column based. Chars 0-30 are shown as the head file, 32-48 hold
                ' the date or "No data", and everything from 50 on is shown as settings. An entry
                ' shorter than 50 chars is incomplete and left out.
                If p.Length < 50 Then Continue For
                ' A dated entry is shown as year/month/day - hour:minute:second, with every part
                ' after the year padded to two digits; month 3 gives "03".
                If Not p.Substring(32, 17).Contains("No data") Then
                    'add existing date
                    datDate = GetDate(p.Substring(32, 17))
                    LI = lvDataSets.Items.Add(CType(datDate.Year, String) & "/" & Format(datDate.Month, "00") & "/" & Format(datDate.Day, "00") & " - " & Format(datDate.Hour, "00") & ":" & Format(datDate.Minute, "00") & ":" & Format(datDate.Second, "00"))
                Else
                    'Add the item without date
                    LI = lvDataSets.Items.Add(p.Substring(32, 17))
                End If
                ' The whole raw entry is kept in the Tag. StoreData reads it back, slices its
                ' fixed columns and uses it unchanged as the FullHead lookup key.
                LI.Tag = p
                LI.SubItems.Add(p.Substring(0, 31))
                LI.SubItems.Add(p.Substring(50, p.Length - 50))

            End If
        Next
        lvDataSets.EndUpdate()

        'Scanning for device finished
        lblDataSource.Text = strDataSourceBackup
        Application.DoEvents()
        ' The pause and the system sound signal that the list is ready.
        Thread.Sleep(500)
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Takes each checked item in turn. It looks up its raw entry in Datasets, inserts it if it is
    ''' missing, reads the new ID and, for dated entries, loads the measurements. Afterwards the
    ''' main form reloads once.
    ''' </summary>
    Private Sub StoreData()
        Dim intCounter As Integer = 0
        Dim strDataSourceBackup As String = lblDataSource.Text
        lblDataSource.Text = My.Resources.strStoringHeadFiles
        Me.Refresh()
        Application.DoEvents()
        Thread.Sleep(100)

        ' One result-set variable serves the lookup and the identity query, and is closed after
        ' each item.
        Dim VM40MDBReader As SqlCeResultSet = Nothing

        For Each p As ListViewItem In lvDataSets.Items
            If p.Checked Then
                Dim intDatasetID As Integer = -1
                ' The default file number is replaced from chars 5-8 of the entry before
                ' measurements are requested.
                Dim strDayNumber As String = "0000"
                Dim strHeadDataString As String = CType(p.Tag, String)
                ' Set to False only for entries without a date. This causes Measurements to be set
                ' to 0 and measurement loading to be skipped.
                Dim blnCheckDate As Boolean = True


                Try
                    'store data to the database
                    Using VM40MDBcmd As New SqlCeCommand
                        With VM40MDBcmd
                            .Connection = connVM40MDB
                            ' The connection is opened once per item. It is closed at the end of
                            ' the With block, or in the outer catch if anything before that
                            ' throws.
                            connVM40MDB.Open()
                            .CommandText = "SELECT * FROM Datasets WHERE FullHead = @FullHead"
                            .Parameters.Add("@FullHead", strHeadDataString)
                            ' If rows with the same FullHead exist, the entry was stored before.
                            ' Nothing is inserted, intDatasetID stays -1 and no measurements are
                            ' loaded, so loading the same entry twice adds nothing.
                            VM40MDBReader = .ExecuteResultSet(ResultSetOptions.Scrollable)
                            ' Clearing here keeps the lookup's @FullHead from being added a second
                            ' time by the INSERT.
                            .Parameters.Clear()

                            'add new entry to the database if entry don't exist
                            If Not VM40MDBReader.HasRows Then
                                ' The lookup result is closed before the same command runs the
                                ' INSERT.
                                VM40MDBReader.Close()
                                intCounter += 1
                                Try
                                    ' Chars 11-30 hold the file name; trailing spaces are removed.
                                    Dim strFileName As String = DeleteLastSpaces(strHeadDataString.Substring(11, 20))
                                    Dim datDate As New DateTime
                                    Try
                                        ' A file without a date is stored with the current time
                                        ' and blnCheckDate False, so no measurements are requested
                                        ' and Measurements is set to 0 below. A date that fails
                                        ' to parse also gets the current time, but blnCheckDate
                                        ' stays True.
                                        If Not strHeadDataString.Substring(32, 17).Contains("No data") Then
                                            'Add existing date
                                            datDate = GetDate(strHeadDataString.Substring(32, 17))
                                        Else
                                            'add current date if no date is given
                                            datDate = Now
                                            blnCheckDate = False
                                        End If
                                    Catch ex As Exception
                                        datDate = Now
                                    End Try
                                    ' The fixed fields are method 50-61, settings 63-82, frequency
                                    ' range 84-90 and trigger mode 92-104. An entry shorter than
                                    ' 105 chars throws here, and the catch below then shows the
                                    ' error and skips the insert.
                                    Dim strMethod As String = DeleteLastSpaces(strHeadDataString.Substring(50, 12))
                                    Dim strSettings As String = DeleteLastSpaces(strHeadDataString.Substring(63, 20))
                                    Dim strFreqRange As String = DeleteLastSpaces(strHeadDataString.Substring(84, 7))
                                    Dim strTriggermode As String = DeleteLastSpaces(strHeadDataString.Substring(92, 13))

                                    ' Chars 5-8 hold the file number that LoadMeasurements passes
                                    ' to GetVM40Data.
                                    strDayNumber = strHeadDataString.Substring(5, 4)

                                    .CommandText = "INSERT INTO Datasets (Date, Method, Settings, FrequencyRange, Triggermode, Device, Filename, FullHead) VALUES (@Date, @Method, @Settings, @FrequencyRange, @Triggermode, @Device, @Filename, @FullHead)"
                                    .Parameters.Add("@Date", datDate)
                                    .Parameters.Add("@Method", strMethod)
                                    .Parameters.Add("@Settings", strSettings)
                                    .Parameters.Add("@FrequencyRange", strFreqRange)
                                    .Parameters.Add("@Triggermode", strTriggermode)
                                    ' The Device column combines the device type, the serial
                                    ' number and the calibration month and year.
                                    .Parameters.Add("@Device", strDevice & " / #" & strSerialnumber & " / " & CalibrationDateToString(dCalibrationDate))
                                    .Parameters.Add("@Filename", strFileName)
                                    .Parameters.Add("@FullHead", strHeadDataString)
                                    .ExecuteResultSet(ResultSetOptions.None)



                                    .Parameters.Clear()

                                    ' On the same open connection, @@IDENTITY returns the ID
                                    ' generated by the INSERT just run. With no row, intDatasetID
                                    ' stays -1 and no measurements are loaded.
                                    .CommandText = "SELECT @@IDENTITY"
                                    VM40MDBReader = .ExecuteResultSet(ResultSetOptions.Scrollable)
                                    If VM40MDBReader.HasRows Then
                                        VM40MDBReader.ReadFirst()
                                        intDatasetID = CType(VM40MDBReader.Item(0), Integer)
                                    End If

                                    If Not blnCheckDate Then
                                        ' Undated entries are stored with an explicit measurement
                                        ' count of 0.
                                        .CommandText = "UPDATE Datasets SET Measurements = 0 WHERE ID = " & CType(intDatasetID, String)
                                        .ExecuteResultSet(ResultSetOptions.Updatable)
                                    End If

                                Catch ex As Exception
                                    ' The error is shown and this item's insert is abandoned. The
                                    ' loop then goes on to the next checked item.
                                    MessageBox.Show(ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Try
                            End If

                            'Finished reader instruction, clear connection and parameters
                            VM40MDBReader.Close()
                            .Connection.Close()
                        End With
                    End Using
                Catch ex As Exception
                    ' Closing here lets the next item open the shared connection again. The
                    ' failing item is skipped without a message.
                    connVM40MDB.Close()
                End Try

                'load the measurement data from VM40 and store to database
                If intDatasetID <> -1 Then
                    'Dataset ID found, try to load the measurement data
                    Try
                        ' This runs after the connection was closed above, because
                        ' LoadMeasurements opens it itself. Its exceptions are swallowed, so the
                        ' remaining items are still processed.
                        If blnCheckDate Then LoadMeasurements(strDayNumber, intDatasetID)
                    Catch ex As Exception
                    End Try
                End If

            End If
            'continue...
            Me.Refresh()
            ' Repainting between items keeps the window responsive during a long store.
            Application.DoEvents()
        Next

        'update data
        frmMain.LoadData()
        ' The main form is reloaded and refiltered once, after all items, so it shows the new
        ' datasets.
        frmMain.Filterupdate()
        frmMain.Refresh()

        'Scanning for device finished
        lblDataSource.Text = strDataSourceBackup
        Application.DoEvents()
        Thread.Sleep(500)
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Builds the abbreviated month name in the current culture, followed by the year, matching how
    ''' the device displays its calibration date.
    ''' </summary>
    Private Function CalibrationDateToString(ByVal CalibrationDate As DateTime) As String
        'create a string with the calibration date information
        'the VM40 shows MMM YYYY
        Dim strCalibration As String = ""
        strCalibration = MonthName(dCalibrationDate.Month, True) & " " & dCalibrationDate.Year
        Return strCalibration
    End Function


    Private Sub LoadMeasurements(ByVal Filenumber As String, ByVal DatasetID As Integer)
        'load the measurement data from the VM40 and store it in the database

        'get the measurement data for the first file
        Dim MeasurementsData() As Byte = Nothing
        Thread.Sleep(1000)
        ' Filenumber, taken from chars 5-8 of the entry, selects which file's measurement values
        ' are requested.
        Dim strError As String = GetVM40Data(strActiveComPort, MeasurementsData, DataSelector.VALUES, Me, Filenumber)
        If strError <> "" Then
            MessageBox.Show(My.Resources.strConnectionLost & vbNewLine & strActiveComPort & ": " & strError, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Lade Messdaten...
        Dim strDataSourceBackup As String = lblDataSource.Text
        lblDataSource.Text = My.Resources.strProcessingMeasurementData & Filenumber & My.Resources.strPleaseWait
        Me.Refresh()
        Application.DoEvents()
        Thread.Sleep(100)

        'convert and parse data
        Dim strMeasurementValues() As String
        Dim strResponse As String = ""
        Dim strOldProgressValue1 As String = "0"
        Dim strOldProgressValue2 As String = ""

        strResponse = System.Text.Encoding.ASCII.GetString(MeasurementsData)

        'Split measurement rows
        ReDim strMeasurementValues(-1)
        Try
            If strResponse = "/n" Then Throw New ArgumentException
            ' Here the check is for "No data" with a capital N, unlike the lowercase check on head
            ' data.
            If strResponse.Contains("No data") Then Throw New ArgumentException
            strResponse = strResponse.Replace("/a", "")
            strMeasurementValues = strResponse.Split(Chr(13))
            ' The first row is emptied so the p <> "" test skips it. It still counts toward the
            ' progress total.
            strMeasurementValues(0) = strMeasurementValues(0).Remove(0, strMeasurementValues(0).Length)
        Catch ex As Exception
            lblDataSource.Text = strDataSourceBackup
            Me.Refresh()
            Application.DoEvents()
            Thread.Sleep(100)
            Exit Sub
        End Try

        'ok, data prepared, start of storing it
        lblDataSource.Text = My.Resources.strStoringMeasurementData & Filenumber & My.Resources.strPleaseWait

        Dim VM40MDBReader As SqlCeResultSet

        'store data to the database
        Try
            Using VM40MDBcmd As New SqlCeCommand
                With VM40MDBcmd
                    .Connection = connVM40MDB
                    connVM40MDB.Open()

                    'begin of storing measurement data of actual header file
                    Dim intCounter As Integer = 0
                    ' Row columns are the date at 7-23, X at 25-32, Y at 34-41, Z at 43-50, the
                    ' unit at 52-55, the frequency at 57-59 and the trigger event at 63-65.
                    For Each p As String In strMeasurementValues
                        If p <> "" Then
                            ' A short row or a bad number throws. The catch clears the parameters
                            ' and skips only that row, so the rest are still stored.
                            Try
                                Dim d As New DateTime
                                d = GetDate(p.Substring(7, 17))
                                Dim strXValue As String, strYValue As String, strZValue As String, strUnit As String, intFreq As Integer, strEvent As String
                                strXValue = "NULL"
                                strYValue = "NULL"
                                strZValue = "NULL"
                                Dim blnVektorOnly As Boolean = False

                                ' "X:" in the first value column marks a three-axis row. Otherwise
                                ' the row holds a single vector value, stored in XValue with
                                ' Vektor 1. Any value reading "OVERL" stays NULL.
                                If p.Substring(25, 8).Contains("X:") Then
                                    If Not p.Substring(25, 8).Contains("OVERL") Then strXValue = p.Substring(25, 8).Replace("X:", "").Replace(" ", "")
                                    If Not p.Substring(34, 8).Contains("OVERL") Then strYValue = p.Substring(34, 8).Replace("Y:", "").Replace(" ", "")
                                    If Not p.Substring(43, 8).Contains("OVERL") Then strZValue = p.Substring(43, 8).Replace("Z:", "").Replace(" ", "")
                                Else
                                    blnVektorOnly = True
                                    If Not p.Substring(25, 8).Contains("OVERL") Then strXValue = p.Substring(25, 8).Replace(" ", "")
                                End If
                                ' Spaces are removed and '?' becomes '²', so "m/s?" is stored as
                                ' "m/s²".
                                strUnit = p.Substring(52, 4).Replace(" ", "").Replace("?", "²")
                                intFreq = -1
                                ' "???" means no frequency. intFreq stays -1 and the chosen INSERT
                                ' leaves out the Frequency column.
                                If p.Substring(57, 3) <> "???" Then intFreq = CType(p.Substring(57, 3).Replace(" ", ""), Integer)
                                strEvent = p.Substring(63, 3).Replace(" ", "")
                                ' The returned term, either the literal NULL or the parameter
                                ' name, is spliced into the SQL text below.
                                strXValue = ValueParameter(VM40MDBcmd, "@XValue", strXValue)
                                If Not blnVektorOnly Then
                                    strYValue = ValueParameter(VM40MDBcmd, "@YValue", strYValue)
                                    strZValue = ValueParameter(VM40MDBcmd, "@ZValue", strZValue)
                                End If
                                ' One of four INSERT texts is chosen by axis mode and by whether a
                                ' frequency is present. Each lists only the columns it fills.
                                If Not blnVektorOnly Then
                                    If intFreq <> -1 Then
                                        .CommandText = "INSERT INTO Measurements (DatasetID, Date, XValue, YValue, ZValue, Unit, Frequency, TriggerEvent, Vektor) VALUES (" & CType(DatasetID, String) & ", @Date, " & strXValue & ", " & strYValue & ", " & strZValue & ", @Unit, " & CType(intFreq, String) & ", @TriggerEvent, 0)"
                                    Else
                                        .CommandText = "INSERT INTO Measurements (DatasetID, Date, XValue, YValue, ZValue, Unit, TriggerEvent, Vektor) VALUES (" & CType(DatasetID, String) & ", @Date, " & strXValue & ", " & strYValue & ", " & strZValue & ", @Unit, @TriggerEvent, 0)"
                                    End If
                                Else
                                    If intFreq <> -1 Then
                                        .CommandText = "INSERT INTO Measurements (DatasetID, Date, XValue, Unit, Frequency, TriggerEvent, Vektor) VALUES (" & CType(DatasetID, String) & ", @Date, " & strXValue & ", @Unit, " & CType(intFreq, String) & ", @TriggerEvent, 1)"
                                    Else
                                        .CommandText = "INSERT INTO Measurements (DatasetID, Date, XValue, Unit, TriggerEvent, Vektor) VALUES (" & CType(DatasetID, String) & ", @Date, " & strXValue & ", @Unit, @TriggerEvent, 1)"
                                    End If
                                End If

                                .Parameters.Add("@Date", d)
                                .Parameters.Add("@Unit", strUnit)
                                .Parameters.Add("@TriggerEvent", strEvent)
                                .ExecuteResultSet(ResultSetOptions.None)
                                .Parameters.Clear()
                            Catch ex As Exception
                                .Parameters.Clear()
                            End Try
                        End If
                        intCounter += 1
                        ' Progress is rows handled divided by all rows, times 100, rounded by
                        ' CInt. The label changes only when that percentage changes. For example,
                        ' with 250 rows each row adds 0.4, so row 1 gives 0 and row 2 gives 1.
                        strOldProgressValue2 = CInt(intCounter / strMeasurementValues.Length * 100).ToString()
                        If strOldProgressValue2 <> strOldProgressValue1 Then
                            strOldProgressValue1 = strOldProgressValue2
                            lblDataSource.Text = My.Resources.strStoringMeasurementData & Filenumber & My.Resources.strPleaseWait & " (" & strOldProgressValue1 & "%)"
                            lblDataSource.Refresh()
                            Application.DoEvents()
                        End If
                    Next

                    'update number of measurements
                    .CommandText = "SELECT COUNT(*) FROM Measurements WHERE DatasetID = " & CType(DatasetID, String)
                    ' Three counts follow: all rows, warnings ('0-W') and alarms ('W-A' or '0-A').
                    ' A count of zero writes nothing, so the column keeps its previous value.
                    VM40MDBReader = .ExecuteResultSet(ResultSetOptions.Scrollable)
                    If VM40MDBReader.HasRows Then
                        VM40MDBReader.ReadFirst()
                        If VM40MDBReader.Item(0) > 0 Then
                            .CommandText = "UPDATE Datasets SET Measurements = " & VM40MDBReader.Item(0) & " WHERE ID = " & DatasetID
                            .ExecuteResultSet(ResultSetOptions.Updatable)
                        End If
                    End If
                    VM40MDBReader.Close()
                    ' LIKE without wildcards matches the trigger event exactly.
                    .CommandText = "SELECT COUNT(*) FROM Measurements WHERE DatasetID = " & CType(DatasetID, String) & " AND Triggerevent Like '0-W'"
                    VM40MDBReader = .ExecuteResultSet(ResultSetOptions.Scrollable)
                    If VM40MDBReader.HasRows Then
                        VM40MDBReader.ReadFirst()
                        If VM40MDBReader.Item(0) > 0 Then
                            .CommandText = "UPDATE Datasets SET Warnings = " & VM40MDBReader.Item(0) & " WHERE ID = " & DatasetID
                            .ExecuteResultSet(ResultSetOptions.Updatable)
                        End If
                    End If
                    VM40MDBReader.Close()

                    .CommandText = "SELECT COUNT(*) FROM Measurements WHERE DatasetID = " & CType(DatasetID, String) & " AND (Triggerevent Like 'W-A' OR Triggerevent LIKE '0-A')"
                    VM40MDBReader = .ExecuteResultSet(ResultSetOptions.Scrollable)
                    If VM40MDBReader.HasRows Then
                        VM40MDBReader.ReadFirst()
                        If VM40MDBReader.Item(0) > 0 Then
                            .CommandText = "UPDATE Datasets SET Alarms = " & VM40MDBReader.Item(0) & " WHERE ID = " & DatasetID
                            .ExecuteResultSet(ResultSetOptions.Updatable)
                        End If
                    End If
                    VM40MDBReader.Close()

                    connVM40MDB.Close()
                End With
            End Using
        Catch ex As Exception
            ' Closing on failure leaves the shared connection ready for the next item in
            ' StoreData.
            connVM40MDB.Close()
        End Try

        'Messdaten geladen...
        lblDataSource.Text = strDataSourceBackup
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Returns "NULL" for a missing value. Otherwise it parses the value with invariant culture, so
    ''' "1.25" reads as 1.25 in any locale, adds it as a typed parameter and returns the parameter
    ''' name. A value that does not parse throws to the row's catch.
    ''' </summary>
    Private Function ValueParameter(ByVal cmd As SqlCeCommand, ByVal Name As String, ByVal Value As String) As String
        'returns the SQL term for a measurement value, adding it as a parameter when present
        If Value = "NULL" Then Return "NULL"
        cmd.Parameters.Add(Name, Double.Parse(Value, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture))
        Return Name
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


End Class
