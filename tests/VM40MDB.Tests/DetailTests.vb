' The details window as the main window opens it: summary, table, chart, export and report.
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Reporting.WinForms

Public Class DetailTests
    Inherits ProgramTest

    ''' <summary>
    ''' xUnit builds a new instance for each test, so both datasets are stored again before every
    ''' test.
    ''' </summary>
    Public Sub New()
        StoreBridge()
        StoreCrane()
    End Sub

    <Fact>
    Public Sub DetailsShowTheSummaryOfAThreeAxisDataset()
        Dim frm As Global.VM40MDB.frmDetail = OpenDetails("BRIDGE_NORTH")
        ' The title joins the file name, the dataset's method and frequency range, and the start
        ' date and time.
        Assert.Equal("Details of File BRIDGE_NORTH: DIN 4150-3 @1-315 Hz (05.03.2021 - 14:07:09)", frm.Text)
        Assert.Equal("05.03.2021 14:07:09", frm.txtDate.Text)
        ' txtTime shows the end of the period, which is the last measurement's timestamp.
        Assert.Equal("05.03.2021 14:10:09", frm.txtTime.Text)
        Assert.Equal("4.02 mm/s", frm.txtMaxXValue.Text)
        Assert.Equal("0.64 mm/s", frm.txtMaxYValue.Text)
        Assert.Equal("5.6 mm/s", frm.txtMaxZValue.Text)
        Assert.Equal("5", frm.txtMeasurements.Text)
        ' The single 0-W row counts as one warning and turns the box gold.
        Assert.Equal("1", frm.txtWarnings.Text)
        Assert.Equal(Color.Gold, frm.txtWarnings.BackColor)
        Assert.Equal("VM40A", frm.txtDevice.Text)
        Assert.Equal("104233", frm.txtSerialnumber.Text)
        Assert.Equal("-", frm.txtPlace.Text)

        frm.tcDetails.SelectedTab = frm.tpMeasurements
        Application.DoEvents()
        Assert.False(frm.dgvMeasurements.Columns(0).Visible)
        Assert.Equal("X axis", frm.dgvMeasurements.Columns(4).HeaderText)
        ' Row 2 is the 0-A measurement at 14:08:41, the alarm, so it is coloured tomato.
        Assert.Equal(Color.Tomato, frm.dgvMeasurements.Rows(2).DefaultCellStyle.BackColor)
    End Sub

    <Fact>
    Public Sub DetailsOfASumDatasetShowOneValueColumn()
        Dim frm As Global.VM40MDB.frmDetail = OpenDetails("CRANE_TRACK")
        ' A sum dataset shows its one value in the X fields and hides the fields of the other
        ' axes.
        Assert.Equal("Max. Σ-Value:", frm.lblMaxXValue.Text)
        Assert.Equal("1.73 m/s²", frm.txtMaxXValue.Text)
        Assert.False(frm.txtMaxYValue.Visible)
        Assert.Equal("Σ", frm.dgvMeasurements.Columns(4).HeaderText)
        Assert.False(frm.dgvMeasurements.Columns(5).Visible)
        Assert.False(frm.tsmiStackedColumns.Visible)

        frm.tcDetails.SelectedTab = frm.tpChart
        Application.DoEvents()
        ' The two crane measurements are the two points of the single value series.
        Assert.Equal(2, frm.msMeasurements.Series(0).Points.Count)
        Assert.False(frm.msMeasurements.Series(1).Enabled)
        Assert.Equal("Acceleration [m/s²]", frm.msMeasurements.ChartAreas(0).AxisY.Title)
    End Sub

    <Fact>
    Public Sub TriggerEventFiltersHideRowsInTheTableAndTheChart()
        Dim frm As Global.VM40MDB.frmDetail = OpenDetails("BRIDGE_NORTH")
        frm.tcDetails.SelectedTab = frm.tpMeasurements
        Application.DoEvents()
        frm.chbxHideT.Checked = True
        ' Hiding the (T) rows leaves the warning and the alarm. Cell 9 holds the trigger event.
        Assert.Equal({"0-W", "0-A"}, frm.dgvMeasurements.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(9).Value)))
        frm.chbxHideAlarms.Checked = True
        Assert.Equal(1, frm.dgvMeasurements.Rows.Count)
        ' The chart tab's checkbox follows the one on the table tab.
        Assert.True(frm.chbxHideTChart.Checked)

        frm.tcDetails.SelectedTab = frm.tpChart
        Application.DoEvents()
        frm.chbxHideAlarmsChart.Checked = False
        ' The link works both ways: unchecking the box on the chart unchecks the table's box too.
        Assert.False(frm.chbxHideAlarms.Checked)
        ' With (T) still hidden and alarms shown again, the Z series holds the 0-W and 0-A points.
        Assert.Equal(2, frm.msMeasurements.Series(2).Points.Count)
    End Sub

    <Fact>
    Public Sub ChartHidesAnAxisStacksColumnsAndNamesThePointUnderTheMouse()
        Dim frm As Global.VM40MDB.frmDetail = OpenDetails("BRIDGE_NORTH")
        frm.tcDetails.SelectedTab = frm.tpChart
        Application.DoEvents()
        Dim chart As Chart = frm.msMeasurements
        Assert.Equal("Velocity [mm/s]", chart.ChartAreas(0).AxisY.Title)
        Assert.Equal(5, chart.Series(1).Points.Count)
        ' Point 2 is the overloaded Y reading, drawn as an empty point so that the series keeps
        ' all five points.
        Assert.True(chart.Series(1).Points(2).IsEmpty)

        Dim args As New ToolTipEventArgs(New HitTestResult(chart.Series(2), 2))
        ' The tooltip handler is private, so it is called through reflection with point 2 of the Z
        ' series.
        frm.GetType().GetMethod("msMeasurements_GetToolTipText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {chart, args})
        Assert.Equal("Z axis: 05.03.2021 - 14:08:41 | 5.6 mm/s", args.Text)

        ' Each change is drawn at once, with no switch of tabs.
        Dim redraws As Integer = 0
        AddHandler chart.Invalidated, Sub() redraws += 1
        frm.tsmiHideYAxis.PerformClick()
        Assert.False(chart.Series(1).Enabled)
        ' A hidden axis keeps its series, but the series loses all its points.
        Assert.Equal(0, chart.Series(1).Points.Count)
        Assert.NotEqual(0, redraws)
        redraws = 0
        frm.tsmiStackedColumns.PerformClick()
        Assert.Equal(SeriesChartType.StackedColumn, chart.Series(0).ChartType)
        Assert.NotEqual(0, redraws)
    End Sub

    <Fact>
    Public Sub ExportWritesTheRowsThatTheSelectionKeeps()
        Dim frm As New Global.VM40MDB.frmSelection
        frm.Show()
        frm.chbxHeadData.Checked = False
        frm.chbxHideT.Checked = True
        frm.chbxHideWarnings.Checked = True
        ' OK stores the choices in Settings, which the export below then reads.
        frm.btnOK.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        Assert.False(Settings.HeadFileData)
        Assert.True(Settings.HideTimeValues)

        Dim strFile As String = Path.GetTempFileName()
        GlobalerCode.SaveDataAsText(Dataset("BRIDGE_NORTH"), frm.FilterExpression, strFile, False, Settings.HeadFileData)
        Dim lines As String() = File.ReadAllLines(strFile, Text.Encoding.GetEncoding(1252))
        Assert.Equal(2, lines.Length)
        ' Hiding (T) and warnings leaves only the alarm row, numbered 0 in the export, after the
        ' column header line.
        Assert.StartsWith("0;05.03.2021;14:08:41;4.02;OVERL;", lines(1))
    End Sub

    <Fact>
    Public Sub ReportOpensInATabWithTheDialogsValuesAndTheFilteredRowsAndClosesOnItsX()
        Settings.Company = "Acme Vibration Ltd"
        Settings.ReportPurchaser = "City Works"
        Dim frm As Global.VM40MDB.frmDetail = OpenDetails("BRIDGE_NORTH")
        Dim shown As String = Nothing
        ' The handler is registered before the click, so the dialog is read, filled in and
        ' confirmed as soon as it appears.
        WhenShown(Function(f) TypeOf f Is Global.VM40MDB.frmReportData,
                  Sub(f)
                      Dim dlg As Global.VM40MDB.frmReportData = CType(f, Global.VM40MDB.frmReportData)
                      shown = dlg.txtPurchaser.Text & " / " & dlg.txtMeasurementPeriod.Text
                      dlg.txtOrderNumber.Text = "A-17"
                      dlg.chbxHideT.Checked = True
                      dlg.chbxHideWarnings.Checked = False
                      dlg.chbxHideAlarms.Checked = False
                      dlg.chbxWarningTable.Checked = True
                      dlg.chbxAlarmTable.Checked = False
                      dlg.cbxLanguage.SelectedIndex = 1
                      dlg.btnOK.PerformClick()
                  End Sub)
        frm.btnOpenReport.PerformClick()
        ' The dialog opens with the purchaser from Settings and the dataset's period.
        Assert.Equal("City Works / 05.03.2021 14:07:09 - 05.03.2021 14:10:09", shown)

        Dim tc As TabControl = Global.VM40MDB.My.MyProject.Forms.frmReport.tcReport
        Assert.Equal(1, tc.TabPages.Count)
        Dim text As String = tc.TabPages(0).Controls(0).Controls(0).Text
        Assert.Contains("Acme Vibration Ltd", text)
        Assert.Contains("1.1 Purchaser: City Works", text)
        Assert.Contains("1.2 Order number: A-17", text)
        Assert.Contains("Number of measurements: 5", text)
        ' The report lists the two rows that are not hidden, and the overloaded Y value is blank
        ' there.
        Assert.Contains("05.03.2021 14:08:09 | 1.95 | 0.64 | 2.31 | mm/s | 18 | 0-W", text)
        Assert.Contains("05.03.2021 14:08:41 | 4.02 |  | 5.6 | mm/s | 25 | 0-A", text)
        Assert.DoesNotContain("(T)", text)
        Assert.Contains("Warnings", text)
        ' The alarm table was not chosen, so the report has no Alarms section.
        Assert.DoesNotContain("Alarms", text)
        ' Confirming the dialog also stores the order number and the language index in Settings.
        Assert.Equal("A-17", Settings.ReportOrderNumber)
        Assert.Equal(1, Settings.Language)

        Dim rect As Rectangle = tc.GetTabRect(0)
        ' A left click 5 pixels inside the top right corner of the tab header hits the tab's close
        ' mark and removes the tab.
        tc.GetType().GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tc,
            {New MouseEventArgs(MouseButtons.Left, 1, rect.Right - 5, rect.Top + 5, 0)})
        Assert.Equal(0, tc.TabPages.Count)
    End Sub

    <Fact>
    Public Sub ReportOfADatasetWithoutAMeasurementCountOpensItsDialog()
        ' With the count set to NULL, the summary shows "-" and the report dialog receives 0.
        Sql("UPDATE Datasets SET Measurements = NULL WHERE Filename = 'CRANE_TRACK'")
        Dim frm As Global.VM40MDB.frmDetail = OpenDetails("CRANE_TRACK")
        Assert.Equal("-", frm.txtMeasurements.Text)
        Dim count As Integer = -1
        WhenShown(Function(f) TypeOf f Is Global.VM40MDB.frmReportData,
                  Sub(f)
                      count = CType(f, Global.VM40MDB.frmReportData).Anzahl_Messwerte
                      f.Close()
                  End Sub)
        frm.btnOpenReport.PerformClick()
        Assert.Equal(0, count)
    End Sub

End Class
