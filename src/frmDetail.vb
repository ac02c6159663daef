' Shows one measurement dataset in detail, and LoadDataSet must run first because every later
' handler depends on the row, the dataset ID and the grid binding it sets up. LoadDataSet copies
' the fields of the passed row into text boxes. It loads that dataset's measurements into a grid
' through a DataView and a BindingSource. From the first loaded row it decides between raw
' three-axis values and summed values, a flag that then shapes the columns, headers, menu items,
' summary, chart and tooltips. The hide check boxes exist twice, once on each tab; they are kept
' in step and turned into the same TriggerEvent filter text, which is used as the grid filter, as
' part of the chart query, when saving files, and through a stored string in the report's
' subreport callback. OK writes the edited place and comment back into the row.
Option Explicit On

Imports System.Data.SqlServerCe
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel

Public Class frmDetail
    ''' <summary>
    ''' The row handed to LoadDataSet; kept so that OK can write Place and Comment back into it, the
    ''' report can read Device again and the file exports can pass it to SaveDataAsText.
    ''' </summary>
    Dim drvData As DataRowView = Nothing
    ''' <summary>
    ''' One connection is shared by every query on this form. Each method opens it and closes it
    ''' again around its own work, so it must be closed before the next method calls Open.
    ''' </summary>
    Dim connVM40MDB As New SqlCeConnection(My.Settings.VM40MDBConnectionString2)
    ''' <summary>
    ''' The field copies of adapter, table, view and binding source are set by LoadDataSet; the grid
    ''' is bound table -&gt; DataView -&gt; BindingSource, and filters are applied on the
    ''' BindingSource.
    ''' </summary>
    Dim daMeasurements As SqlCeDataAdapter = Nothing            ' Auflistung der Messwert-Details
    Dim dtMeasurements As DataTable = Nothing
    Dim bsMeasurements As BindingSource = Nothing
    Dim dvMeasurements As DataView = Nothing
    Dim intDataSetID
    ''' <summary>
    ''' Set from column index 10 (Vektor) of the first loaded measurement; when True only the X
    ''' column carries a value, labelled as the sum.
    ''' </summary>
    Dim bSumValues As Boolean = False                           ' Rohwerte vs. Summenwerte
    ''' <summary>
    ''' Written in btnOpenReport_Click from the preparation dialog and read later in
    ''' LocalReport_SubreportProcessing, which the report viewer raises only after that click has
    ''' stored it.
    ''' </summary>
    Dim strMeasurementFilterString As String = ""

    'Datensatz-Details laden und anzeigen
    Friend Sub LoadDataSet(ByVal drvDataset As DataRowView)
        ' The wait cursor is shown on this form and on frmMain and set back at the end of this
        ' method.
        Cursor = Cursors.WaitCursor
        frmMain.Cursor = Cursors.WaitCursor

        drvData = drvDataset                                                        ' Referenz auf Datensatz speichern
        intDataSetID = drvDataset("ID")                                             ' Datensatz-ID speichern

        ' Each field follows the same rule: DBNull shows "-". btnOK_Click treats "-" like an empty
        ' box for Place and Comment, so a missing value is saved back as DBNull rather than as the
        ' dash.
        If Not DBNull.Value.Equals(drvDataset("Place")) Then                        ' Prozedur
            txtPlace.Text = CType(drvDataset("Place"), String)
        Else
            txtPlace.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Method")) Then                       ' Messmethode
            txtMethod.Text = CType(drvDataset("Method"), String)
        Else
            txtMethod.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Settings")) Then                     ' Messeinstellung
            txtSettings.Text = CType(drvDataset("Settings"), String)
        Else
            txtSettings.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("FrequencyRange")) Then               ' Frequenzbereich
            ' Removes every "Hz" and every space, then appends one " Hz", so "10 - 1000 Hz"
            ' becomes "10-1000 Hz" and "10-1000" also becomes "10-1000 Hz".
            txtFrequencyRange.Text = drvDataset("FrequencyRange").ToString.Replace("Hz", "").Replace(" ", "") + " Hz"
        Else
            txtFrequencyRange.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Triggermode")) Then                  ' Triggerart
            txtTriggermode.Text = CType(drvDataset("Triggermode"), String)
        Else
            txtTriggermode.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Device")) Then                       ' Messgeräte
            ' The device is the first five characters and the serial number the six characters
            ' after the first "#"; for "AB-40 #123456 rest" that gives "AB-40" and "123456".
            ' Shorter text makes Substring throw, and nothing in this method catches it.
            txtDevice.Text = drvDataset("Device").ToString.Substring(0, 5)
            txtSerialnumber.Text = drvDataset("Device").ToString.Substring(drvDataset("Device").ToString.IndexOf("#") + 1, 6)
        Else
            txtDevice.Text = "-"
            txtSerialnumber.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Comment")) Then                      ' Kommentar
            txtComment.Text = CStr(drvDataset("Comment"))
        Else
            txtComment.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Filename")) Then                     ' Dateiname
            txtFilename.Text = CStr(drvDataset("Filename"))
        Else
            txtFilename.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Measurements")) Then                 ' Anzahl Messwerte
            txtMeasurements.Text = CStr(drvDataset("Measurements"))
        Else
            txtMeasurements.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Warnings")) Then                     ' Anzahl Warnungen
            txtWarnings.Text = CStr(drvDataset("Warnings"))
            ' The colour is only set when a count exists; a null count leaves the designer colour.
            txtWarnings.BackColor = Color.Gold
        Else
            txtWarnings.Text = "-"
        End If

        If Not DBNull.Value.Equals(drvDataset("Alarms")) Then                       ' Anzahl Alarme
            txtAlarms.Text = CStr(drvDataset("Alarms"))
            txtAlarms.BackColor = Color.Tomato
        Else
            txtAlarms.Text = "-"
        End If

        ' This label text is reused as the window title, chart title, suggested file names and
        ' report name, so changing its format changes all of them.
        lblDataset.Text = My.Resources.strFile & " " & _
                          txtFilename.Text & ": " & _
                          txtMethod.Text & " @" & _
                          txtFrequencyRange.Text & " (" & _
                          Format(drvDataset("Date"), "dd.MM.yyyy") & " - " & _
                          Format(drvDataset("Date"), "HH:mm:ss") & ")"

        ' The new title is handed to GlobalerCode.DoppeltesFensterSchließen before this form
        ' itself carries that title.
        GlobalerCode.DoppeltesFensterSchließen(My.Resources.strDetailsOf & lblDataset.Text)
        Me.Text = My.Resources.strDetailsOf & lblDataset.Text

        ' Messwerte laden
        daMeasurements = New SqlCeDataAdapter("SELECT ID, DataSetID, Date as [Date], Date as [Time], XValue, YValue, ZValue, Unit, Frequency, TriggerEvent, Vektor " & _
                                              "FROM Measurements " & _
                                              "WHERE DatasetID = @DatasetID" & _
                                              " ORDER BY Date", connVM40MDB)
        daMeasurements.SelectCommand.Parameters.AddWithValue("@DatasetID", drvDataset("ID"))

        ' A fresh table on every call, so loading another dataset replaces the rows rather than
        ' appending to them.
        dtMeasurements = New DataTable("Measurements")
        Try
            connVM40MDB.Open()
            daMeasurements.Fill(dtMeasurements)
            connVM40MDB.Close()
        Catch ex As Exception
            ' On failure the table keeps whatever was filled before the error, and the error is shown.
            connVM40MDB.Close()
            MessageBox.Show(ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The grid is bound to the BindingSource over the DataView. Filters set on the
        ' BindingSource reach that view, which is why RowPrePaint can index dvMeasurements with
        ' the grid row index.
        bsMeasurements = New BindingSource
        dvMeasurements = New DataView(dtMeasurements)
        bsMeasurements.DataSource = dvMeasurements
        dgvMeasurements.DataSource = bsMeasurements

        ' Only the first row decides the mode; with no rows the flag keeps its previous value,
        ' False on a new form. CBool throws if that row's Vektor is DBNull.
        If dtMeasurements.Rows.Count > 0 Then                                   ' Rohwerte vs. Summenwerte
            bSumValues = CBool(dtMeasurements.Rows(0)(10))
        End If

        With dgvMeasurements
            ' Sichtbarkeiten vereinstellen
            .Columns(0).Visible = False                                         ' ID-Spalte
            .Columns(1).Visible = False                                         ' DatasetID-Spalte

            .Columns(2).DefaultCellStyle.Format = "dd.MM.yyyy"                  ' Date
            .Columns(3).DefaultCellStyle.Format = "HH:mm:ss"                    ' Time
            ' NullValue controls what the grid shows for a DBNull cell; empty axis values appear
            ' as "OVERL" and a missing frequency as "???".
            .Columns(4).DefaultCellStyle.NullValue = "OVERL"                    ' XValue
            If Not bSumValues Then                                              ' Rohwerte vs. Summenwerte
                .Columns(5).DefaultCellStyle.NullValue = "OVERL"                ' YValue
            Else
                ' In sum mode the Y and Z columns are hidden, because only XValue carries the sum.
                .Columns(5).Visible = False
            End If
            If Not bSumValues Then                                              ' Rohwerte vs. Summenwerte
                .Columns(6).DefaultCellStyle.NullValue = "OVERL"                ' ZValue
            Else
                .Columns(6).Visible = False
            End If
            .Columns(8).DefaultCellStyle.NullValue = "???"                      ' Frequency
            ' Vektor only serves to pick the mode and is never shown.
            .Columns(10).Visible = False                                        ' Vektor-Spalte
        End With

        ' Spalten-Headertext einstellen
        dgvMeasurements.Columns(2).HeaderText = My.Resources.strDate
        dgvMeasurements.Columns(3).HeaderText = My.Resources.strTime
        If Not bSumValues Then                                                  ' Rohwerte vs. Summenwerte
            dgvMeasurements.Columns(4).HeaderText = My.Resources.strXAxis
        Else
            dgvMeasurements.Columns(4).HeaderText = "Σ"
        End If
        If Not bSumValues Then                                                  ' Rohwerte vs. Summenwerte
            dgvMeasurements.Columns(5).HeaderText = My.Resources.strYAxis
        End If
        If Not bSumValues Then                                                  ' Rohwerte vs. Summenwerte
            dgvMeasurements.Columns(6).HeaderText = My.Resources.strZAxis
        End If
        If Not bSumValues Then                                                  ' Rohwerte vs. Summenwerte
            dgvMeasurements.Columns(7).HeaderText = My.Resources.strUnit
        End If
        If Not bSumValues Then                                                  ' Rohwerte vs. Summenwerte
            dgvMeasurements.Columns(8).HeaderText = My.Resources.strFrequency & " Hz"
        End If
        If Not bSumValues Then                                                  ' Rohwerte vs. Summenwerte
            dgvMeasurements.Columns(9).HeaderText = My.Resources.strTriggerEvent
        End If

        ' Sum mode draws a single series, so the per-axis hide items, the stacking item and their
        ' separator are removed from the menu.
        If bSumValues Then                                                      ' Summenwerte
            tsmiHideXAxis.Visible = False
            tsmiHideYAxis.Visible = False
            tsmiHideZAxis.Visible = False
            tsmiStackedColumns.Visible = False
            ToolStripSeparator1.Visible = False
        End If

        ' UpdateSummary depends on dtMeasurements and intDataSetID being set above.
        UpdateSummary()
        Cursor = Cursors.Default
        frmMain.Cursor = Cursors.Default
    End Sub

    ' Update Summary-Werte
    Private Sub UpdateSummary()
        ' Queries run only when the grid has rows; otherwise both date fields show "?" and become
        ' editable.
        If dtMeasurements.Rows.Count <> 0 Then
            Try
                Dim rs As SqlCeResultSet
                ' One command is reused for every query. The @DatasetID parameter is added once
                ' and each new CommandText refers to it again.
                Using cmd As New SqlCeCommand
                    With cmd
                        .Connection = connVM40MDB
                        connVM40MDB.Open()
                        .Parameters.AddWithValue("@DatasetID", intDataSetID)

                        ' Datum- und Uhrzeit des ersten Messwera abfragen
                        .CommandText = "SELECT MIN(Date) FROM Measurements WHERE DatasetID = @DatasetID"
                        ' An aggregate query returns one row, so with measurements present HasRows
                        ' is True and MIN/MAX give the first and last timestamp.
                        rs = .ExecuteResultSet(ResultSetOptions.Scrollable)
                        If rs.HasRows Then
                            rs.ReadFirst()
                            ' txtDate receives the first and txtTime the last full date-time;
                            ' btnOpenReport_Click joins the two as the measurement period.
                            txtDate.Text = Format(rs(0), "dd.MM.yyyy HH:mm:ss")
                        Else
                            txtDate.Text = "?"
                            txtDate.ReadOnly = False
                        End If
                        rs.Close()

                        ' Datum- und Uhrzeit des letzten Messwera abfragen
                        .CommandText = "SELECT MAX(Date) FROM Measurements WHERE DatasetID = @DatasetID"
                        rs = .ExecuteResultSet(ResultSetOptions.Scrollable)
                        If rs.HasRows Then
                            rs.ReadFirst()
                            txtTime.Text = Format(rs(0), "dd.MM.yyyy HH:mm:ss")
                        Else
                            txtTime.Text = "?"
                            txtDate.ReadOnly = False
                        End If
                        rs.Close()

                        ' Maximalen Wert in Raumrichtung x abfragen
                        .CommandText = "SELECT * FROM Measurements WHERE DatasetID = @DatasetID AND XValue IN (SELECT MAX(XValue) FROM Measurements WHERE DatasetID = @DatasetID)"
                        rs = .ExecuteResultSet(ResultSetOptions.Scrollable)
                        If rs.HasRows Then
                            rs.ReadFirst()
                            ' If every XValue is null, MAX gives null, IN matches nothing and the
                            ' box keeps its previous text.
                            txtMaxXValue.Text = rs(3) & " " & rs(6)     ' XValue & Unit
                        End If
                        rs.Close()

                        If Not bSumValues Then                          ' Rohwerte vs. Summenwerte
                            ' Maximalen Wert in Raumrichtung y abfragen
                            .CommandText = "SELECT * FROM Measurements WHERE DatasetID = @DatasetID AND YValue IN (SELECT MAX(YValue) FROM Measurements WHERE DatasetID = @DatasetID)"
                            rs = .ExecuteResultSet(ResultSetOptions.Scrollable)
                            If rs.HasRows Then
                                rs.ReadFirst()
                                txtMaxYValue.Text = rs(4) & " " & rs(6)     ' YValue & Unit
                            End If
                            rs.Close()

                            ' Maximalen Wert in Raumrichtung z abfragen
                            .CommandText = "SELECT * FROM Measurements WHERE DatasetID = @DatasetID AND ZValue IN (SELECT MAX(ZValue) FROM Measurements WHERE DatasetID = @DatasetID)"
                            rs = .ExecuteResultSet(ResultSetOptions.Scrollable)
                            If rs.HasRows Then
                                rs.ReadFirst()
                                txtMaxZValue.Text = rs(5) & " " & rs(6)     ' ZValue & Unit
                            End If
                            rs.Close()
                        Else
                            ' In sum mode the X box holds the maximum sum and is relabelled; the Y
                            ' and Z boxes and labels are hidden.
                            lblMaxXValue.Text = "Max. Σ-" & My.Resources.strValue & ":"
                            lblMaxYValue.Visible = False
                            lblMaxZValue.Visible = False
                            txtMaxYValue.Visible = False
                            txtMaxZValue.Visible = False
                        End If

                        ' Closes the same shared connection through the command's Connection
                        ' property.
                        .Connection.Close()
                    End With
                End Using
            Catch ex As Exception
                ' Closes the shared connection so that later methods can open it again, then shows
                ' the error.
                connVM40MDB.Close()
                MessageBox.Show(ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else    ' Defaultwerte füllen
            ' With no measurements there are no first or last times, so the user may type them in;
            ' they are used later as the report period.
            txtDate.Text = "?"
            txtDate.ReadOnly = False
            txtTime.Text = "?"
            txtTime.ReadOnly = False
        End If
    End Sub

    ' Messwerte-Tabelle einfärben
    Private Sub dgvMeasurements_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvMeasurements.RowPrePaint
        ' e.RowIndex is a grid row, and the view holds the rows in the same filtered order, so
        ' this reads the TriggerEvent of the painted row. Codes not listed keep the row's existing
        ' colour.
        Select Case dvMeasurements(e.RowIndex)("TriggerEvent")
            Case "0-W"      ' Warnung
                dgvMeasurements.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Gold
            Case "0-A"      ' Alarm
                dgvMeasurements.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Tomato
            Case "W-A"      ' Alarm
                dgvMeasurements.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Tomato
        End Select
    End Sub

    ' Anzeige-Filter setzen
    Private Sub chbxHideT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbxHideT.CheckedChanged, chbxHideOther.CheckedChanged, chbxHideAlarms.CheckedChanged, chbxWarnings.CheckedChanged, chbxHideTChart.CheckedChanged, chbxHideWarningsChart.CheckedChanged, chbxHideOhtersChart.CheckedChanged, chbxHideAlarmsChart.CheckedChanged

        ' The tab currently shown owns the truth: its boxes are copied to the other tab's boxes.
        ' Each copy can raise this handler again, but it then copies the same values back, and
        ' equal values raise no further CheckedChanged, so the chain ends. Pairs:
        ' chbxHideT/chbxHideTChart, chbxHideOther/chbxHideOhtersChart,
        ' chbxWarnings/chbxHideWarningsChart, chbxHideAlarms/chbxHideAlarmsChart.
        Select Case tcDetails.SelectedTab.Name
            Case tpChart.Name
                ' Checkboxen aktualisieren
                chbxHideT.Checked = chbxHideTChart.Checked
                chbxHideOther.Checked = chbxHideOhtersChart.Checked
                chbxWarnings.Checked = chbxHideWarningsChart.Checked
                chbxHideAlarms.Checked = chbxHideAlarmsChart.Checked

                ' Chart aktualisieren
                UpdateChart()
            Case tpMeasurements.Name
                ' Checkboxen aktualisieren
                chbxHideTChart.Checked = chbxHideT.Checked
                chbxHideOhtersChart.Checked = chbxHideOther.Checked
                chbxHideWarningsChart.Checked = chbxWarnings.Checked
                chbxHideAlarmsChart.Checked = chbxHideAlarms.Checked

                ' Filter aktualisieren
                SetMeasurementFilter()
        End Select
    End Sub

    ' Anzeige-Filter in Tabelle setzen
    Private Sub SetMeasurementFilter()
        ' The handler is also raised from the chart tab's boxes; this check leaves the grid filter
        ' alone unless the table tab is shown, and tpMeasurements_Enter applies it once the tab is
        ' entered.
        If tcDetails.SelectedTab.Name = tpMeasurements.Name Then        ' update nur wenn Tab ausgelöst
            Dim strFilter As String

            Try
                ' Each checked box adds conditions joined with AND; LIKE without wildcards works
                ' as an exact comparison. With T and Warnings checked the result is "Triggerevent
                ' NOT LIKE '(T)' AND Triggerevent NOT LIKE 'END' AND Triggerevent NOT LIKE '0-W'".
                ' An empty string removes the filter.
                strFilter = ""
                ' T
                If chbxHideT.Checked Then
                    strFilter = strFilter & "Triggerevent NOT LIKE '(T)' AND Triggerevent NOT LIKE 'END'"
                End If

                ' Sonstige
                If chbxHideOther.Checked Then
                    If strFilter = "" Then
                        strFilter = strFilter & "Triggerevent NOT LIKE 'A-W' AND " & _
                                                "Triggerevent NOT LIKE 'A-0' AND " & _
                                                "Triggerevent NOT LIKE 'W-0'"
                    Else
                        strFilter = strFilter & " AND Triggerevent NOT LIKE 'A-W' AND " & _
                                                "Triggerevent NOT LIKE 'A-0' AND " & _
                                                "Triggerevent NOT LIKE 'W-0'"
                    End If
                End If

                ' Warnungen
                If chbxWarnings.Checked Then
                    If strFilter = "" Then
                        strFilter = strFilter & "Triggerevent NOT LIKE '0-W'"
                    Else
                        strFilter = strFilter & " AND Triggerevent NOT LIKE '0-W'"
                    End If
                End If

                ' Alarme
                If chbxHideAlarms.Checked Then
                    If strFilter = "" Then
                        strFilter = strFilter & "Triggerevent NOT LIKE '0-A' AND " & _
                                                "Triggerevent NOT LIKE 'W-A'"
                    Else
                        strFilter = strFilter & " AND Triggerevent NOT LIKE '0-A' AND " & _
                                                "Triggerevent NOT LIKE 'W-A'"
                    End If
                End If

                ' An expression the view rejects throws; the Catch then clears the filter so that
                ' all rows are shown.
                bsMeasurements.Filter = strFilter
            Catch ex As Exception
                bsMeasurements.Filter = ""
            End Try

            ' Redundanter Befehl gegen Spaltenverschieben beim Filtern
            dgvMeasurements.Columns(0).Visible = False          ' Datensatz-ID-Spalte unsichtbar machen
        End If
    End Sub

    ' Chart update
    Private Sub UpdateChart()
        ' Checkbox and menu handlers call this on either tab; it only rebuilds when the chart tab
        ' is shown, and tpChart_Enter rebuilds on entering.
        If tcDetails.SelectedTab.Name = tpChart.Name Then       ' update nur wenn Tab ausgelöst
            Dim rs As SqlCeResultSet
            Dim font As System.Drawing.Font
            Dim strFilter As String
            Dim strUnit As String

            Cursor = Cursors.WaitCursor

            ' Chart leeren
            msMeasurements.Series(0).Points.Clear()
            msMeasurements.Series(1).Points.Clear()
            msMeasurements.Series(2).Points.Clear()

            ' Kanäle wieder anzeigen
            msMeasurements.Series(0).Enabled = True
            msMeasurements.Series(1).Enabled = True
            msMeasurements.Series(2).Enabled = True

            msMeasurements.Titles(0).Text = lblDataset.Text

            Try
                ' The same filter text as the grid filter, but here it is appended to an SQL WHERE
                ' clause, so the expression must be valid both as a DataView filter and in SQL.
                strUnit = ""
                strFilter = ""
                ' T
                If chbxHideT.Checked Then
                    strFilter = strFilter & "Triggerevent NOT LIKE '(T)' AND Triggerevent NOT LIKE 'END'"
                End If

                ' Sonstige
                If chbxHideOther.Checked Then
                    If strFilter = "" Then
                        strFilter = strFilter & "Triggerevent NOT LIKE 'A-W' AND " & _
                                                "Triggerevent NOT LIKE 'A-0' AND " & _
                                                "Triggerevent NOT LIKE 'W-0'"
                    Else
                        strFilter = strFilter & " AND Triggerevent NOT LIKE 'A-W' AND " & _
                                                "Triggerevent NOT LIKE 'A-0' AND " & _
                                                "Triggerevent NOT LIKE 'W-0'"
                    End If
                End If

                ' Warnungen
                If chbxWarnings.Checked Then
                    If strFilter = "" Then
                        strFilter = strFilter & "Triggerevent NOT LIKE '0-W'"
                    Else
                        strFilter = strFilter & " AND Triggerevent NOT LIKE '0-W'"
                    End If
                End If

                ' Alarme
                If chbxHideAlarms.Checked Then
                    If strFilter = "" Then
                        strFilter = strFilter & "Triggerevent NOT LIKE '0-A' AND " & _
                                                "Triggerevent NOT LIKE 'W-A'"
                    Else
                        strFilter = strFilter & " AND Triggerevent NOT LIKE '0-A' AND " & _
                                                "Triggerevent NOT LIKE 'W-A'"
                    End If
                End If

                Using cmd As New SqlCeCommand
                    With cmd
                        .Connection = connVM40MDB
                        connVM40MDB.Open()
                        ' With no filter the clause ends after the dataset condition, avoiding a
                        ' dangling AND.
                        If strFilter = "" Then                                                                              ' Filterstring-Check
                            .CommandText = "SELECT * FROM Measurements WHERE DatasetID = @DatasetID ORDER BY Date"                       ' Messwerte abfragen
                        Else
                            .CommandText = "SELECT * FROM Measurements WHERE DatasetID = @DatasetID AND " + strFilter & " ORDER BY Date"   ' Messwerte abfragen
                        End If
                        .Parameters.AddWithValue("@DatasetID", intDataSetID)
                        rs = .ExecuteResultSet(ResultSetOptions.Scrollable)
                        If rs.HasRows Then
                            rs.ReadFirst()
                            ' The axis unit is taken from the first returned row only, and the
                            ' axis title below is built from it.
                            strUnit = CStr(rs(6))
                            ' ReadFirst has already positioned on the first row, so the loop
                            ' handles that row before Read moves on; a loop that tested Read first
                            ' would skip it.
                            Do
                                If Not bSumValues Then                                          ' Rohwerte
                                    ' X-Achse
                                    If Not tsmiHideXAxis.Checked Then
                                        ' X is the DateTime from column 2; the chart stores it as
                                        ' an OLE automation date, which the tooltip handler
                                        ' converts back with FromOADate.
                                        msMeasurements.Series(0).Points.AddXY(rs(2), rs(3))
                                    Else
                                        ' A hidden axis disables its whole series; since every
                                        ' series is enabled again at the start, unchecking the
                                        ' menu item shows it on the next rebuild.
                                        msMeasurements.Series(0).Enabled = False
                                    End If

                                    ' Y-Achse
                                    If Not tsmiHideYAxis.Checked Then
                                        msMeasurements.Series(1).Points.AddXY(rs(2), rs(4))
                                    Else
                                        msMeasurements.Series(1).Enabled = False
                                    End If

                                    ' Z-Achse
                                    If Not tsmiHideZAxis.Checked Then
                                        msMeasurements.Series(2).Points.AddXY(rs(2), rs(5))
                                    Else
                                        msMeasurements.Series(2).Enabled = False
                                    End If
                                Else                                                            ' Summenwerte
                                    ' Sum mode plots only column 3 (XValue) on the first series.
                                    msMeasurements.Series(0).Points.AddXY(rs(2), rs(3))
                                End If
                            Loop While rs.Read()
                        End If
                        rs.Close()
                    End With
                End Using
                connVM40MDB.Close()

                ' Achsen-Titel ggf. anpassen (die sind ja bei jedem Datensatz anders..)
                font = New System.Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
                msMeasurements.ChartAreas(0).AxisY.TitleFont = font
                ' Exactly "mm/s" selects the velocity title, any other unit the acceleration
                ' title. The unit sits in square brackets, which the tooltip handler relies on to
                ' read it back.
                If strUnit = "mm/s" Then
                    msMeasurements.ChartAreas(0).AxisY.Title = My.Resources.strVelocity & " [" & strUnit & "]"
                Else
                    msMeasurements.ChartAreas(0).AxisY.Title = My.Resources.strAcceleration & " [" & strUnit & "]"
                End If

                If Not bSumValues Then                                          ' Rohwerte
                    ' Legend-Text ggf. anpassen 
                    msMeasurements.Series(0).LegendText = My.Resources.strXAxis
                    msMeasurements.Series(1).LegendText = My.Resources.strYAxis
                    msMeasurements.Series(2).LegendText = My.Resources.strZAxis

                    ' Chart-Type einstellen
                    If tsmiStackedColumns.Checked = False Then
                        msMeasurements.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Column
                        msMeasurements.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Column
                        msMeasurements.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Else
                        msMeasurements.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        msMeasurements.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        msMeasurements.Series(2).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    End If
                Else                                                            ' Summenwerte
                    ' In sum mode only the first series is shown, under the Σ legend.
                    msMeasurements.Series(0).LegendText = "Σ - " & My.Resources.strValue
                    msMeasurements.Series(1).Enabled = False
                    msMeasurements.Series(2).Enabled = False
                End If
            Catch ex As Exception
                ' Errors are not reported; the chart keeps whatever points were added before the
                ' failure, and the connection is closed so that other methods can open it.
                connVM40MDB.Close()
            End Try
            Cursor = Cursors.Default
        End If
    End Sub

    ' Chart-Tab anklicken --> Chart update
    Private Sub tpChart_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpChart.Enter
        ' Entering the chart tab rebuilds the chart with the current filter and axis settings.
        UpdateChart()
    End Sub

    ' Messwerte-Tab anklicken --> Filter update
    Private Sub tpMeasurements_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpMeasurements.Enter
        ' Entering the table tab applies the filter that may have been changed on the chart tab.
        SetMeasurementFilter()
    End Sub

    ' Achsen ein- bzw. ausblenden
    Private Sub tsmiHideXAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHideXAxis.Click, tsmiHideYAxis.Click, tsmiHideZAxis.Click, tsmiStackedColumns.Click
        ' Shared by the three axis items and the stacking item; UpdateChart reads their Checked
        ' state again on each rebuild.
        UpdateChart()
    End Sub

    ' Chart drucken
    Private Sub tsmiPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPrint.Click
        ' Passing True shows the print dialog before printing the chart.
        msMeasurements.Printing.Print(True)
    End Sub

    ' Chart speichern
    Private Sub tsmiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSave.Click
        Dim strFilter As String

        Cursor = Cursors.WaitCursor

        ' Vorschlag "Dateiname"
        sfdMeasurement.FileName = lblDataset.Text.Replace(" ", "_").Replace("@", "").Replace(":", "").Replace(".", "")

        ' Daten-Filter holen
        strFilter = ""
        ' T
        If chbxHideT.Checked Then
            strFilter = strFilter & "Triggerevent NOT LIKE '(T)' AND Triggerevent NOT LIKE 'END'"
        End If

        ' Sonstige
        If chbxHideOther.Checked Then
            If strFilter = "" Then
                strFilter = strFilter & "Triggerevent NOT LIKE 'A-W' AND " & _
                                        "Triggerevent NOT LIKE 'A-0' AND " & _
                                        "Triggerevent NOT LIKE 'W-0'"
            Else
                strFilter = strFilter & " AND Triggerevent NOT LIKE 'A-W' AND " & _
                                        "Triggerevent NOT LIKE 'A-0' AND " & _
                                        "Triggerevent NOT LIKE 'W-0'"
            End If
        End If

        ' Warnungen
        If chbxWarnings.Checked Then
            If strFilter = "" Then
                strFilter = strFilter & "Triggerevent NOT LIKE '0-W'"
            Else
                strFilter = strFilter & " AND Triggerevent NOT LIKE '0-W'"
            End If
        End If

        ' Alarme
        If chbxHideAlarms.Checked Then
            If strFilter = "" Then
                strFilter = strFilter & "Triggerevent NOT LIKE '0-A' AND " & _
                                        "Triggerevent NOT LIKE 'W-A'"
            Else
                strFilter = strFilter & " AND Triggerevent NOT LIKE '0-A' AND " & _
                                        "Triggerevent NOT LIKE 'W-A'"
            End If
        End If

        ' Dialog aufrufen und abhängig vom Nutzer-Dialog-Ergebnis Datei speichern
        If sfdMeasurement.ShowDialog = DialogResult.OK Then
            ' Daten als Datei speichern
            Try
                ' Select Case True takes the first case whose text appears anywhere in the chosen
                ' path, so the order of the cases matters. A name matching none of them writes
                ' nothing and shows no message.
                Select Case True
                    Case sfdMeasurement.FileName.Contains(".bmp")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Bmp)
                    Case sfdMeasurement.FileName.Contains(".emf")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Emf)
                    Case sfdMeasurement.FileName.Contains(".gif")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Gif)
                    Case sfdMeasurement.FileName.Contains(".jpeg")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Jpeg)
                    Case sfdMeasurement.FileName.Contains(".png")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Png)
                    Case sfdMeasurement.FileName.Contains(".tif")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Tiff)
                    Case sfdMeasurement.FileName.Contains(".wmf")
                        msMeasurements.SaveImage(sfdMeasurement.FileName, Drawing.Imaging.ImageFormat.Wmf)
                    Case sfdMeasurement.FileName.Contains(".txt")                           ' Datensatz abspeichern
                        ' The text and CSV cases differ only in the fourth argument; the fifth is
                        ' always True here, whereas Export_Click passes My.Settings.HeadFileData.
                        GlobalerCode.SaveDataAsText(drvData, strFilter, sfdMeasurement.FileName, True, True)
                    Case sfdMeasurement.FileName.Contains(".csv")
                        GlobalerCode.SaveDataAsText(drvData, strFilter, sfdMeasurement.FileName, False, True)
                End Select
            Catch ex As Exception
                ' Any error from saving an image or writing text ends up here.
                MessageBox.Show("Nicht unterstütztes Dateiformat oder Speicherfehler:" & vbNewLine & ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
        End If
        Cursor = Cursors.Default
    End Sub

    ' Tooltip Values anzeigen
    Private Sub msMeasurements_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles msMeasurements.GetToolTipText
        Dim index As Integer
        Dim dp As DataVisualization.Charting.DataPoint
        Dim dt As DateTime
        Dim str1 As String = ""

        ' Only hits on data points get a custom text; other chart parts keep the default tooltip.
        If e.HitTestResult.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then
            ' The prefix follows the hit series; the first series is named as the sum in sum mode.
            Select Case True
                Case e.HitTestResult.Series.Name = msMeasurements.Series(0).Name
                    If Not bSumValues Then                                          ' Rohwerte vs. Summenwerte
                        str1 = My.Resources.strXAxis & ": "
                    Else
                        str1 = "Σ - " & My.Resources.strValue & ": "
                    End If
                Case e.HitTestResult.Series.Name = msMeasurements.Series(1).Name
                    str1 = My.Resources.strYAxis & ": "
                Case e.HitTestResult.Series.Name = msMeasurements.Series(2).Name
                    str1 = My.Resources.strZAxis & ": "
            End Select

            Try
                ' Sie aus dem Chart extrahieren
                index = e.HitTestResult.PointIndex
                dp = e.HitTestResult.Series.Points(index)
                ' The X value is stored as an OLE automation date because DateTime values were
                ' added in UpdateChart.
                dt = DateTime.FromOADate(dp.XValue)
                ' The unit is the text between "[" and "]" of the Y-axis title; "Velocity [mm/s]"
                ' yields "mm/s". Missing brackets make Substring throw, which is swallowed, so the
                ' default tooltip stays.
                e.Text = str1 & Format(dt, "dd.MM.yyyy - HH:mm:ss") & " | " & _
                                CType(dp.YValues(0), String) & " " & _
                                msMeasurements.ChartAreas(0).AxisY.Title.Substring(msMeasurements.ChartAreas(0).AxisY.Title.IndexOf("[") + 1, _
                                                                                   msMeasurements.ChartAreas(0).AxisY.Title.IndexOf("]") - msMeasurements.ChartAreas(0).AxisY.Title.IndexOf("[") - 1)
            Catch ex As Exception
                ' Meldung ignorieren..
            End Try
        End If
    End Sub

    ' Messdaten als Text exportieren
    Private Sub Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Export.Click
        ' Filterselection nach Events anzeigen
        Dim frmSelection As New frmSelection
        ' The selection dialog provides the filter expression; leaving it any other way than OK
        ' ends the export.
        Dim rc As DialogResult = frmSelection.ShowDialog()

        If rc = DialogResult.OK Then
            ' Vorschlag 'Dateiname'
            sfdExport.FileName = lblDataset.Text.Replace(" ", "_").Replace("@", "").Replace(":", "").Replace(".", "")

            ' Exportnamen in Dialog anzeigen lassen
            If sfdExport.ShowDialog = DialogResult.OK Then

                ' Datenexport
                Try
                    ' Only names containing ".txt" or ".csv" export, .txt first; any other name
                    ' writes nothing.
                    Select Case True
                        Case sfdExport.FileName.Contains(".txt")                ' Text
                            GlobalerCode.SaveDataAsText(drvData, frmSelection.FilterExpression, sfdExport.FileName, True, My.Settings.HeadFileData)
                        Case sfdExport.FileName.Contains(".csv")                ' CSV
                            GlobalerCode.SaveDataAsText(drvData, frmSelection.FilterExpression, sfdExport.FileName, False, My.Settings.HeadFileData)
                    End Select
                Catch ex As Exception
                    MessageBox.Show(ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    'Bericht erstellen
    Private Sub btnOpenReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenReport.Click
        Dim rep As TabPage, rp As ReportViewer, rc As DialogResult, sName As String, rParam() As ReportParameter

        ' txtDate and txtTime hold the first and last timestamp found by UpdateSummary, or "?" or
        ' user input when there were no measurements.
        frmReportData.MeasurementPeriode = txtDate.Text + " - " + txtTime.Text                                          ' Datumsbereich übergeben
        frmReportData.Place = txtPlace.Text                                                                             ' Messplatz speichern
        ' The calibration date is the Device text from the tenth character after the "#" to its
        ' end; the six-character serial number read in LoadDataSet lies inside the nine characters
        ' skipped.
        frmReportData.MeasurementChain = "Triaxial Vibration Meter " & txtDevice.Text & vbNewLine & _
                                             My.Resources.strSerialNumber & ": " & txtSerialnumber.Text & vbNewLine & _
                                             My.Resources.strCalibrationDate & ": " & drvData("Device").ToString.Substring(drvData("Device").ToString.IndexOf("#") + 10) & vbNewLine & _
                                             My.Resources.strMesurementMethod & ": " & txtMethod.Text & vbNewLine & _
                                             My.Resources.strSettings & ": " & txtSettings.Text & vbNewLine & _
                                             My.Resources.strFrequencyRange & ": " & txtFrequencyRange.Text & vbNewLine & _
                                             My.Resources.strTriggermode & ": " & txtTriggermode.Text & vbNewLine & _
                                             My.Resources.strReportGenerated                         ' Ausgabeliste festlegen
        ' Val reads the leading number of the text; the "-" placeholder gives 0.
        frmReportData.Anzahl_Messwerte = CInt(Val(txtMeasurements.Text))                                                ' Anzahl Messwerte übergeben
        rc = frmReportData.ShowDialog()                                                                                 ' Vorbereitungsfenster öffnen
        sName = lblDataset.Text                                                                                         ' Dateiname speichern
        If rc = DialogResult.OK Then
            Try
                ' Stored before the report is rendered, because LocalReport_SubreportProcessing
                ' reads it while the report is processed.
                strMeasurementFilterString = frmReportData.Filterstring                                                 ' Filterstring für Rohdaten speichern
                rParam = frmReportData.ReportParameters                                                                 ' Parameter speichern

                ' Each report gets its own new tab page in the report window, titled with the
                ' dataset label plus "   x".
                frmReport.Show()                                                                                        ' Berichtsfenster ggf. anzeigen
                rep = New TabPage(sName & "   x")                                                                       ' Bericht ist vorbereitet -> Tab-Page erzeugen
                frmReport.tcReport.TabPages.Add(rep)                                                                    ' Tab-Page an Tab-Control hängen
                rp = New ReportViewer                                                                                   ' ..dann den Viewer für den Bericht erzeugen
                rep.Controls.Add(rp)                                                                                    ' Viewer in die Tab-Page einbauen
                rp.Dock = DockStyle.Fill                                                                                ' Bericht auf bis unten einhängen
                rp.ShowRefreshButton = False                                                                            ' kein Refresh zulassen
                ' The handler is attached per viewer, so every report opened from this form
                ' fetches its subreport data here.
                AddHandler rp.LocalReport.SubreportProcessing, AddressOf LocalReport_SubreportProcessing                ' Event bei Berichtsaufruf

                frmReport.tcReport.SelectedTab = rep                                                                    ' ..und den Bericht aktivieren
                ' The report language picks the embedded report definition; a value matching none
                ' of the cases leaves no definition set, and rendering then fails into the Catch.
                Select Case frmReportData.ReportLanguage                                                                ' Berichtsvorlage je nach Sprache laden
                    Case frmReportData.LanguageSelector.GERMAN                                                          ' deutsch?
                        rp.LocalReport.ReportEmbeddedResource = "VM40MDB.Measurement_Report_de.rdlc"
                    Case frmReportData.LanguageSelector.ENGLISCH                                                        ' englisch?
                        rp.LocalReport.ReportEmbeddedResource = "VM40MDB.Measurement_Report_eng.rdlc"
                    Case frmReportData.LanguageSelector.ITALIAN                                                         ' italienisch?
                        rp.LocalReport.ReportEmbeddedResource = "VM40MDB.Measurement_Report_it.rdlc"
                End Select
                rp.LocalReport.DisplayName = sName                                                                      ' Name des Berichts festlegen..
                rp.LocalReport.EnableExternalImages = True                                                              ' ..dann Berechtigungen einstellen
                rp.Text = "Measurement report"                                                                          ' Titel des Berichts (Tab-Page) festlegen
                rp.LocalReport.SetParameters(rParam)                                                                    ' Parameter einlesen..
                ' RefreshReport starts processing, which raises SubreportProcessing for each
                ' subreport.
                rp.RefreshReport()                                                                                      ' ..und Bericht erzeugen

            Catch x As Exception
                ' After the error message a fixed folder on the public documents path is opened in
                ' the shell.
                MessageBox.Show(My.Resources.strOpenReportError, My.Application.Info.AssemblyName & " - Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Process.Start("C:\Users\Public\Documents\Belvora Torlebex\VM40MDB\Resources\Packages")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Raised by the viewer for each subreport it processes. For every requested data source whose
    ''' name contains "Measurements" it reloads this dataset's measurements with the filter saved in
    ''' btnOpenReport_Click and adds them under the name "Measurements". The local variables share
    ''' names with the form fields and hide them, so the grid's table and view are left untouched.
    ''' </summary>
    Friend Sub LocalReport_SubreportProcessing(ByVal sender As Object, ByVal e As Microsoft.Reporting.WinForms.SubreportProcessingEventArgs)
        Dim i As Integer
        Dim daMeasurements As SqlCeDataAdapter
        Dim dtMeasurements As DataTable
        Dim bsMeasurements As BindingSource
        Dim dvMeasurements As DataView
        Dim rdsSubDataSource As ReportDataSource

        For i = 0 To e.DataSourceNames.Count - 1
            Select Case True
                Case e.DataSourceNames(i).Contains("Measurements")      ' Bezug auf Measurement-Datenquelle
                    ' Messwerte laden
                    If strMeasurementFilterString = "" Then
                        daMeasurements = New SqlCeDataAdapter("SELECT * FROM Measurements " & _
                                                                   "WHERE DatasetID = @DatasetID " & _
                                                                   "ORDER BY Date", connVM40MDB)
                    Else
                        daMeasurements = New SqlCeDataAdapter("SELECT * FROM Measurements " & _
                                                                   "WHERE DatasetID = @DatasetID AND " & strMeasurementFilterString & " " & _
                                                                   "ORDER BY Date", connVM40MDB)
                    End If
                    daMeasurements.SelectCommand.Parameters.AddWithValue("@DatasetID", intDataSetID)

                    dtMeasurements = New DataTable("Measurements")
                    ' Load errors are not reported; the report then receives an empty table or
                    ' whatever was read before the error.
                    Try
                        connVM40MDB.Open()
                        daMeasurements.Fill(dtMeasurements)
                        connVM40MDB.Close()
                    Catch ex As Exception
                        connVM40MDB.Close()
                    End Try

                    bsMeasurements = New BindingSource
                    dvMeasurements = New DataView(dtMeasurements)
                    bsMeasurements.DataSource = dvMeasurements

                    ' The added source is always named "Measurements", even when the requested
                    ' name only contains that word.
                    rdsSubDataSource = New ReportDataSource("Measurements")
                    rdsSubDataSource.Value = bsMeasurements
                    e.DataSources.Add(rdsSubDataSource)
            End Select
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Kommentar und Ort in Tabelle Datasets sichern
        Try
            ' Only Place and Comment are written back; empty text and the "-" placeholder are both
            ' stored as DBNull.
            drvData.BeginEdit()
            If txtPlace.Text = "" Or txtPlace.Text = "-" Then                           ' Prozedur
                drvData("Place") = DBNull.Value
            Else
                drvData("Place") = txtPlace.Text
            End If

            If txtComment.Text = "" Or txtComment.Text = "-" Then                       ' Kommentar
                drvData("Comment") = DBNull.Value
            Else
                drvData("Comment") = txtComment.Text
            End If

            drvData.EndEdit()                                                           ' Änderungen für Datasets-Tabelle schreiben
            frmMain.AcceptChanges()                                                     ' Alle Daten akzeptieren
        Catch ex As Exception
            ' The error is shown, but the form still closes afterwards.
            MessageBox.Show(ex.Message)
        End Try

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without touching drvData, so edits in the text boxes are discarded.
        Me.Close()
    End Sub
End Class
