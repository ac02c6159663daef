' Helpers that read a measuring device over a serial port and export stored measurements from a
' SQL Server Compact database to delimited text. GetDeviceID sends a status request, reads the
' fixed-width reply and splits it into type, name, version, serial number and calibration month,
' with GetMonth turning the month abbreviation into a number. GetVM40Data sends a head-file or
' measurement request and collects raw bytes until an end marker arrives. While it runs, it shows
' progress on a label of the calling form and restores that label's text on every exit.
' SaveDataAsText reads one dataset through the module's single shared connection and writes a
' header block plus one line per row. GetDate, DeleteLastSpaces and DoppeltesFensterSchließen are
' small string and window utilities.
Imports System.Data.SqlServerCe
Imports System.IO.Ports

Module GlobalerCode

    ''' <summary>
    ''' Every database call in the module uses this one connection. SaveDataAsText opens it for each
    ''' export and closes it on both success and failure, so it must be closed when an export
    ''' starts.
    ''' </summary>
    Private connVM40MDB As New SqlCeConnection(My.Settings.VM40MDBConnectionString2) 'Connection to Data
    ''' <summary>
    ''' Serial read timeout in seconds; GetVM40Data multiplies it by 1000 because ReadTimeout is in
    ''' milliseconds.
    ''' </summary>
    Private intTimeout As Integer = 15

    ''' <summary>
    ''' Chooses the request GetVM40Data sends. HEAD asks for the head-file list, and VALUES asks for
    ''' one head file's measurements and also turns on the percentage display.
    ''' </summary>
    Enum DataSelector As Byte
        HEAD = 0
        VALUES = 1
    End Enum

    'Vom COM Port die GerätePort Daten abrufen
    'RESULTs: 
    '   ""-> Der Abruf der Gerätedaten ist korrekt.
    '   Ansonsten: Die bei Aufruf übergebenen Variablen haben die abgerufenen Gerätedaten
    Friend Function GetDeviceID(ComPort As String, ByRef Type As String, ByRef Name As String, ByRef Version As String, ByRef Serialnumber As String, ByRef CalDate As Date) As String
        Dim DeviceInfoAsText As String
        Dim bytCount As Integer

        Try
            DeviceInfoAsText = ""

            ' The port is opened at 9600 baud, 8 data bits, no parity and one stop bit, and the
            ' Using block closes it before the reply is parsed.
            Using serialPort = My.Computer.Ports.OpenSerialPort(ComPort, 9600, Parity.None, 8, StopBits.One)
                'Das Gerät evtl. aus dem Standby holen
                Try
                    ' The CR LF ends the command, and the request also wakes the device if it is
                    ' idle.
                    serialPort.Write("#S" & Chr(13) & Chr(10)) 'Reply of Status: "/aVM40 "

                    ' The device gets 150 ms to start answering. The loop below reads only bytes
                    ' already buffered, so a slower reply leaves the text empty and produces "NO
                    ' ANSWER".
                    Threading.Thread.Sleep(150)
                    bytCount = 0 'Count for receive byte since last 10. byte ...
                    Do While (serialPort.BytesToRead > 0)
                        DeviceInfoAsText = DeviceInfoAsText & Chr(serialPort.ReadByte)
                        bytCount += 1
                        ' Every 10 bytes the loop pauses 5 ms so more bytes can arrive. Without
                        ' the pause, BytesToRead could briefly reach 0 and end the read in the
                        ' middle of a reply.
                        If bytCount = 10 Then
                            Threading.Thread.Sleep(5)
                            bytCount = 0
                        End If
                    Loop
                Catch ex As Exception
                    ' Marker text for a failed write or read, which the Select below maps to "NO
                    ' ANSWER".
                    DeviceInfoAsText = "/n"
                    serialPort.Close()
                End Try
            End Using


            ' Select Case True takes the first branch whose condition holds, so a reply with the
            ' expected type text in its first 6 characters wins over every later check.
            Select Case True
                Case Left(DeviceInfoAsText, 6).Contains("VM40") 'Prüfen ob das Gerät korrekt geantwortet hat...
                    ' Removing the "/a" prefix makes the fixed offsets below count from the start
                    ' of the type field.
                    DeviceInfoAsText = DeviceInfoAsText.Replace("/a", "")

                    ' These offsets assume a complete reply. If fewer than 51 characters remain
                    ' after the prefix is removed, Substring throws and the outer Catch returns
                    ' that message instead of "". The ByRef outputs may then be only partly
                    ' filled.
                    Type = DeviceInfoAsText.Substring(0, 5)             '0-4 = 5 Zeichen:  VM40-    
                    Name = DeviceInfoAsText.Substring(6, 20)            '6-25 = 20 Zeichen:Device Name   
                    Version = DeviceInfoAsText.Substring(27, 7)         '27-33 = 7 Zeichen: Version
                    Serialnumber = DeviceInfoAsText.Substring(35, 6)    '35-40 = 6 Zeichen: Serialnumber  
                    ' The year comes from characters 47-50, converted implicitly from text, and
                    ' the month from the abbreviation at 42-44. The day digits are ignored and the
                    ' day is fixed at 1. For example, "Mar" gives month 3, day 1.
                    CalDate = DateSerial(DeviceInfoAsText.Substring(47, 4), GetMonth(DeviceInfoAsText.Substring(42, 3)), 1) '42-44 = 3 Zeichen: Monat in Zeichen mit AS2 formatiert+ 45-46 = 2 Zeichen: Tag + 47-50 = 4 Zeichen: Jahr 4-Stellig

                    Return ""

                ' An empty read and the error marker return the same text, so callers cannot tell
                ' a silent device from a failed write.
                Case DeviceInfoAsText = "" 'Keine Antwort vom VM40
                    Return "NO ANSWER"

                Case DeviceInfoAsText = "/n" 'VM40 hat nicht geantwortet...
                    Return "NO ANSWER"

                ' A reply whose first 5 characters contain "VM2" is reported as a wrong device
                ' rather than as no answer.
                Case Left(DeviceInfoAsText, 5).Contains("VM2") 'VM20 statt VM40 angeschlossen
                    Return "NO VM40"

                Case Else
                    Return "NO ANSWER / NO VM40"

            End Select
        Catch ex As Exception
            ' Errors from opening the port or from parsing come back as message text. Callers must
            ' treat any non-empty result as failure.
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Maps an English three-letter month abbreviation to 1-12. Any text it does not recognise
    ''' returns 1 rather than an error, so a garbled month becomes January without any warning.
    ''' </summary>
    Friend Function GetMonth(strMonth As String) As Integer
        Select Case strMonth
            Case "Jan"
                Return 1
            Case "Feb"
                Return 2
            Case "Mar"
                Return 3
            Case "Apr"
                Return 4
            Case "May"
                Return 5
            Case "Jun"
                Return 6
            Case "Jul"
                Return 7
            Case "Aug"
                Return 8
            Case "Sep"
                Return 9
            Case "Oct"
                Return 10
            Case "Nov"
                Return 11
            Case "Dec"
                Return 12
            Case Else
                Return 1
        End Select

    End Function

    'vom COM Port das Headfile abrufen (Data kann glaube nicht direkt abgefragt werden...)
    '   ComPort     : der Comport von dem die Daten abgefragt werden
    '   Data()      : Die Daten die Abgefragt werden. Entsprechen dem File inhalt der By File geschrieben werden kann
    '   DataSelect  : HEAD oder Values
    '   QuellFormular : Formular, auf dessen Label die eigentliche Information angezeigt wird (Wird danach zurückgesetzt!!!)
    'RESULT:
    '   ""-> Der Abruf des Headfiles ist korrekt. 
    '   Ansonsten: Die bei Aufruf übergebene Variable Data() hat das abgerufene Head File
    Friend Function GetVM40Data(ComPort As String, ByRef Data() As Byte, DataSelector As DataSelector, QuellFormular As frmLoadData, Optional Headfilenumber As String = "0000") As String
        ' The label text is saved here and written back on every return path, including both error
        ' paths.
        Dim SaveData As String = QuellFormular.lblDataSource.Text
        Dim tmpAnzeige As String
        Dim strDataSelect As String = ""
        Select Case DataSelector
            Case VM40MDB.DataSelector.HEAD
                QuellFormular.lblDataSource.Text = My.Resources.strLoadingHeadFiles
                ' The command is "#H" alone for HEAD, or "#M" followed by the head-file number for
                ' VALUES; the default number "0000" gives "#M0000".
                strDataSelect = "#H"
            Case VM40MDB.DataSelector.VALUES
                QuellFormular.lblDataSource.Text = My.Resources.strLoadingMeasurements & Headfilenumber & My.Resources.strPleaseWait
                strDataSelect = "#M" & Headfilenumber

        End Select

        ' Refresh and DoEvents let the new label text paint before the blocking serial read
        ' begins.
        QuellFormular.Refresh()
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Dim eingefügtesEndstring As Boolean = False

        'einlesen
        Dim memory As New System.IO.MemoryStream()
        ' Expected total byte count for VALUES, calculated once 17 bytes have arrived. It stays -1
        ' if the record count cannot be parsed, and that turns off the percentage display.
        Dim PlanedCount As Integer = -1 '-1 keine Angabe
        Dim CurrentPercent As String = "0"
        Dim tmpPercent As String = ""
        ' Starts as a zero TimeSpan and later holds the time elapsed since Last.
        Dim diffSource As TimeSpan = Now - Now
        Dim tmpReceiveByte As Byte = 0
        ' Starting at Chr(0) means the first previous-character comparison cannot match a carriage
        ' return.
        Dim tmpReceiveChar As Char = Chr(tmpReceiveByte)
        Dim tmpReceiveCharBefore As Char
        Dim Last As Date


        Last = Now
        Try
            Try
                Using serialPort = My.Computer.Ports.OpenSerialPort(ComPort)
                    ' A meter that falls silent ends the read with a timeout error after intTimeout seconds.
                    serialPort.ReadTimeout = intTimeout * 1000
                    serialPort.Write(strDataSelect & Chr(13) & Chr(10)) 'Zum testen auch lesbar auf VT-Terminal senden.
                    Dim BytCount As Integer = 0
                    Threading.Thread.Sleep(100)

                    ' The loop stops only when eingefügtesEndstring is set. A ReadByte timeout
                    ' throws into the inner Catch instead.
                    Do Until eingefügtesEndstring

                        'Einlesen
                        tmpReceiveByte = CByte(serialPort.ReadByte)
                        memory.WriteByte(tmpReceiveByte)
                        BytCount += 1

                        'EndReceived Überprüfen
                        If BytCount > 2 Then
                            tmpReceiveCharBefore = tmpReceiveChar
                            tmpReceiveChar = Chr(tmpReceiveByte)
                            ' A "/" directly after a carriage return ends the reply; that "/" has
                            ' already been stored. Every other byte refreshes Last.
                            If CStr(tmpReceiveChar) = "/" And CStr(tmpReceiveCharBefore) = Chr(13) Then
                                eingefügtesEndstring = True
                            Else
                                Last = Now
                            End If
                        End If
                        diffSource = Now - Last
                        If diffSource.Seconds > 10 Then eingefügtesEndstring = True

                        'Anzeige falls es sich um die Datenabfrage handelt (die mehrere hundert Byte gross sein können..)
                        If DataSelector = VM40MDB.DataSelector.VALUES And BytCount = 17 Then
                            Dim byDummy As Byte()
                            byDummy = memory.ToArray() 'Um die ersten 17 Bytes zu lesen und die Groesse zu bestimmen

                            tmpAnzeige = ""
                            For Each byt As Byte In byDummy
                                tmpAnzeige = tmpAnzeige & Chr(byt)
                            Next

                            If tmpAnzeige.Contains("Records:") Then
                                Try
                                    ' The "/a" prefix, spaces and the "Records:" label are
                                    ' stripped, and the rest is parsed as a number. It is
                                    ' multiplied by 69 bytes per record, plus 21, so 10 records
                                    ' give 10 * 69 + 21 = 711 bytes. A parse failure is swallowed
                                    ' and PlanedCount stays -1.
                                    PlanedCount = CInt(tmpAnzeige.Replace("/a", "").Replace(" ", "").Replace("Records:", "")) * 69 + 21
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                        If DataSelector = VM40MDB.DataSelector.VALUES And BytCount > 17 Then
                            If PlanedCount <> -1 Then
                                'Hat eine Planung stattgefunden
                                tmpPercent = CInt(BytCount / PlanedCount * 100).ToString
                                ' The percentage is rounded by CInt; for example, 355 of 711 bytes
                                ' gives 49.93 and becomes "50". The label repaints only when this
                                ' text changes, which keeps DoEvents calls to about one per
                                ' percent.
                                If tmpPercent <> CurrentPercent Then

                                    'Anzeige aktualisieren
                                    CurrentPercent = tmpPercent
                                    QuellFormular.lblDataSource.Text = My.Resources.strLoadingMeasurements & Headfilenumber & My.Resources.strPleaseWait & " (" & CurrentPercent & "%)"
                                    QuellFormular.lblDataSource.Refresh()
                                    Application.DoEvents()
                                End If

                            End If
                        End If
                    Loop

                End Using
            Catch ex As Exception
                ' On a serial failure, including a read timeout, the label is restored and the
                ' message returned. Data is left as the caller passed it.
                QuellFormular.lblDataSource.Text = SaveData
                QuellFormular.Refresh()
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                Return ex.Message
            End Try

            'übergabe
            Dim byte_array As Byte() = memory.ToArray()
            memory.Dispose()
            Data = byte_array

            'Anzeige zurücksetzen
            QuellFormular.lblDataSource.Text = SaveData
            QuellFormular.Refresh()
            Application.DoEvents()
            Threading.Thread.Sleep(100)

            ' An empty string means success, and the caller then parses Data itself.
            Return ""
        Catch ex As Exception
            QuellFormular.lblDataSource.Text = SaveData
            QuellFormular.Refresh()
            Application.DoEvents()
            Threading.Thread.Sleep(100)
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Parses a 17-character timestamp laid out as dd?MM?yy?hh?mm?ss; the separator characters at
    ''' positions 2, 5, 8, 11 and 14 are never checked. The two year digits n become 2000 + n. A
    ''' wrong length, or any field that is non-numeric or out of range, is rethrown as
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend Function GetDate(strDate As String) As Date
        If strDate.Length <> 17 Then
            Throw New ArgumentOutOfRangeException
        End If

        Dim tmpDate As Date
        Dim D, M, Y, h, m2, s As Integer

        Try
            D = CInt(strDate.Substring(0, 2))
            M = CInt(strDate.Substring(3, 2))
            Y = CInt(2000 + CDbl(strDate.Substring(6, 2)))
            h = CInt(strDate.Substring(9, 2))
            m2 = CInt(strDate.Substring(12, 2))
            s = CInt(strDate.Substring(15, 2))
            tmpDate = New Date(Y, M, D, h, m2, s)
        Catch ex As Exception
            Throw New ArgumentOutOfRangeException
        End Try

        Return tmpDate
    End Function

    ''' <summary>
    ''' Removes only trailing space characters, not tabs, working backwards and stopping at the
    ''' first character that is not a space. Empty or all-space input returns "".
    ''' </summary>
    Friend Function DeleteLastSpaces(Input As String) As String
        Dim ziel As String
        Dim i As Integer
        ziel = Input
        For i = Input.Length - 1 To 0 Step -1
            If Input.Substring(i, 1) <> " " Then Exit For
            ziel = ziel.Remove(i, 1)
        Next
        Return ziel
    End Function

    ''' <summary>
    ''' Closes the first open form whose caption equals Fenstertext exactly, then leaves at once.
    ''' Closing the form changes OpenForms, so the loop must not go on enumerating it. Other forms
    ''' with the same caption stay open, and if none matches nothing happens.
    ''' </summary>
    Friend Sub DoppeltesFensterSchließen(Fenstertext As String)
        Dim frmChildform As Form
        For Each frmChildform In My.Application.OpenForms
            If frmChildform.Text = Fenstertext Then
                frmChildform.Close()
                Exit Sub
            End If
        Next
    End Sub

    ' Werte speichern als Text/Txt-File
    Friend Sub SaveDataAsText(DataSet As DataRowView, Filter As String, Filename As String, AsTXT As Boolean, WithHead As Boolean)
        Dim Zeile As String = ""
        Dim allZeilen As New List(Of String)
        Dim VonBis As String = ""
        Dim encode As System.Text.Encoding

        Dim TrennZeichen As String = ""
        Dim bolSimpleData As Boolean

        Try
            Using command As New SqlCeCommand
                command.Connection = connVM40MDB
                ' All three queries below reuse this one dataset ID parameter.
                command.Parameters.AddWithValue("@ID", DataSet("ID"))
                ' The connection stays open from here until the Close after the Using block or the
                ' one in the Catch.
                connVM40MDB.Open()
                Dim sqlResult As SqlCeResultSet
                'Period bestimmen:

                command.CommandText = "SELECT MIN(Date) FROM Measurements WHERE DatasetID = @ID"
                sqlResult = command.ExecuteResultSet(ResultSetOptions.Scrollable)
                If sqlResult.HasRows Then
                    sqlResult.ReadFirst()
                    ' VonBis becomes "first - last" measurement time, both in dd.MM.yyyy HH:mm:ss.
                    ' A dataset without measurements has neither, and its period stays empty.
                    If Not IsDBNull(sqlResult(0)) Then VonBis = Format(sqlResult(0), "dd.MM.yyyy HH:mm:ss")
                End If
                sqlResult.Close()

                command.CommandText = "SELECT MAX(Date) FROM Measurements WHERE DatasetID = @ID"
                sqlResult = command.ExecuteResultSet(ResultSetOptions.Scrollable)
                If sqlResult.HasRows Then
                    sqlResult.ReadFirst()
                    If Not IsDBNull(sqlResult(0)) Then VonBis = VonBis & " - " & Format(sqlResult(0), "dd.MM.yyyy HH:mm:ss")
                End If
                sqlResult.Close()

                'Daten herausfiltern:
                If Filter = "" Then
                    ' Rows are sorted by Date so the file follows measurement order. When a Filter
                    ' is given, it is appended as an extra WHERE condition exactly as passed.
                    command.CommandText = "SELECT * FROM Measurements WHERE DatasetID = @ID ORDER BY Date"
                Else
                    command.CommandText = "SELECT * FROM Measurements WHERE DatasetID = @ID AND " & Filter & " ORDER BY Date"
                End If
                sqlResult = command.ExecuteResultSet(ResultSetOptions.Scrollable)
                If sqlResult.HasRows Then
                    sqlResult.ReadFirst()
                    If AsTXT Then
                        ' Tab-separated output for .txt files, semicolon-separated otherwise.
                        TrennZeichen = vbTab
                    Else
                        TrennZeichen = ";"
                    End If

                    bolSimpleData = False
                    ' Only the first row decides the layout. If its Vektor column is False, the
                    ' file gets X, Y and Z columns. Otherwise it gets a single sum column, and
                    ' bolSimpleData skips columns 4 and 5 for every row.
                    If sqlResult.Item("Vektor") = False Then
                        Zeile = Zeile & My.Resources.strNo & TrennZeichen & My.Resources.strDate & TrennZeichen & My.Resources.strTime & TrennZeichen & My.Resources.strXAxis & TrennZeichen & My.Resources.strYAxis & TrennZeichen & My.Resources.strZAxis & TrennZeichen & My.Resources.strUnit & TrennZeichen & My.Resources.strFrequency & " [Hz]" & TrennZeichen & My.Resources.strTriggerEvent

                    Else
                        bolSimpleData = True
                        Zeile = Zeile & My.Resources.strNo & TrennZeichen & My.Resources.strDate & TrennZeichen & My.Resources.strTime & TrennZeichen & "Σ-" & My.Resources.strValue & TrennZeichen & My.Resources.strUnit & TrennZeichen & My.Resources.strFrequency & " [Hz]" & TrennZeichen & My.Resources.strTriggerEvent

                    End If
                    allZeilen.Add(Zeile)
                    Dim iZ As Integer = 0
                    Do
                        ' Row numbers start at 0 and count exported lines, not database IDs.
                        Zeile = CStr(iZ) & TrennZeichen
                        ' Columns are read by position: 2 is the timestamp, 3-5 are the axis
                        ' values, 6 the unit, 7 the frequency and 8 the trigger event.
                        If Not System.DBNull.Value.Equals(sqlResult.Item(2)) Then
                            Zeile = Zeile & Format(sqlResult.Item(2), "dd.MM.yyyy") & TrennZeichen & Format(sqlResult.Item(2), "HH:mm:ss") & TrennZeichen
                        Else
                            Zeile = Zeile & TrennZeichen
                        End If
                        If Not System.DBNull.Value.Equals(sqlResult.Item(3)) Then
                            ' Null measurement values are written as "OVERL".
                            Zeile += sqlResult.Item(3) & TrennZeichen
                        Else
                            Zeile += "OVERL" & TrennZeichen
                        End If
                        If Not bolSimpleData Then
                            If Not System.DBNull.Value.Equals(sqlResult.Item(4)) Then
                                Zeile += sqlResult.Item(4) & TrennZeichen
                            Else
                                Zeile += "OVERL" & TrennZeichen
                            End If
                            If Not System.DBNull.Value.Equals(sqlResult.Item(5)) Then
                                Zeile += sqlResult.Item(5) & TrennZeichen
                            Else
                                Zeile += "OVERL" & TrennZeichen
                            End If
                        End If

                        If Not System.DBNull.Value.Equals(sqlResult.Item(6)) Then
                            Zeile += sqlResult.Item(6) & TrennZeichen
                        Else
                            Zeile += TrennZeichen
                        End If
                        If Not System.DBNull.Value.Equals(sqlResult.Item(7)) Then
                            Zeile += sqlResult.Item(7) & TrennZeichen
                        Else
                            ' A missing frequency is written as "???".
                            Zeile += "???" & TrennZeichen
                        End If
                        If Not System.DBNull.Value.Equals(sqlResult.Item(8)) Then
                            Zeile += sqlResult.Item(8) & TrennZeichen
                        Else
                            Zeile += TrennZeichen
                        End If
                        allZeilen.Add(Zeile)

                        iZ = iZ + 1
                    Loop Until sqlResult.Read = False


                End If
                ' If the query returned no rows, this closes the empty result and allZeilen stays
                ' empty, without even the column header line.
                sqlResult.Close()
            End Using
            ' The connection is closed on both paths. A query error goes to the caller, and no
            ' file is written.
            connVM40MDB.Close()
        Catch ex As Exception
            connVM40MDB.Close()
            Throw
        End Try


        'Kopfdaten anfügen
        Dim tmpKopf As String
        ' The header block is built only when WithHead is set. Each metadata field that is null is
        ' written as its label followed by "-".
        tmpKopf = ""
        If WithHead Then
            If Not System.DBNull.Value.Equals(DataSet.Item("Filename")) Then
                tmpKopf += My.Resources.strFile & ":" & TrennZeichen & DataSet.Item("Filename") & vbCrLf
            Else
                tmpKopf += My.Resources.strFile & ": -" & vbCrLf
            End If
            tmpKopf += My.Resources.strPeriode & ":" & TrennZeichen & VonBis & vbCrLf

            If Not System.DBNull.Value.Equals(DataSet.Item("Device")) Then
                tmpKopf += My.Resources.strDeviceSerialnumber & ":" & TrennZeichen & DataSet.Item("Device") & vbCrLf
            Else
                tmpKopf += My.Resources.strDeviceSerialnumber & ": -" & vbCrLf
            End If
            If Not System.DBNull.Value.Equals(DataSet.Item("Method")) Then
                tmpKopf += My.Resources.strMesurementMethod & ":" & TrennZeichen & DataSet.Item("Method") & vbCrLf
            Else
                tmpKopf += My.Resources.strMesurementMethod & ": -" & vbCrLf
            End If
            If Not System.DBNull.Value.Equals(DataSet.Item("FrequencyRange")) Then
                tmpKopf += My.Resources.strFrequencyRange & ":" & TrennZeichen & DataSet.Item("FrequencyRange") & vbCrLf
            Else
                tmpKopf += My.Resources.strFrequencyRange & ": -" & vbCrLf
            End If
            If Not System.DBNull.Value.Equals(DataSet.Item("Settings")) Then
                tmpKopf += My.Resources.strSettings & ":" & TrennZeichen & DataSet.Item("Settings") & vbCrLf
            Else
                tmpKopf += My.Resources.strSettings & ": -" & vbCrLf
            End If
            If Not System.DBNull.Value.Equals(DataSet.Item("Triggermode")) Then
                tmpKopf += My.Resources.strTriggermode & ":" & TrennZeichen & DataSet.Item("Triggermode") & vbCrLf
            Else
                tmpKopf += My.Resources.strTriggermode & ": -" & vbCrLf
            End If

            tmpKopf += My.Resources.strMeasurements & ":" & vbCrLf 'Bis hierhin sollten alle Metadaten geschrieben sein.


        End If

        ' The output file uses code page 1252 rather than the StreamWriter default.
        encode = System.Text.Encoding.GetEncoding(1252)

        ' Overwrites any existing file. The header is written first, then one line per row.
        ' Write errors go to the caller, and the file is closed either way.
        Using sw As New System.IO.StreamWriter(Filename, False, encode)
            ' tmpKopf already ends with CR LF, so it is written with Write, and the column header
            ' and data lines follow straight after it.
            sw.Write(tmpKopf)
            For Each tmpLine As String In allZeilen
                sw.WriteLine(tmpLine)
            Next
        End Using

    End Sub


End Module
