<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetail
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetail))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMethod = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSettings = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFrequencyRange = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDevice = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSerialnumber = New System.Windows.Forms.TextBox()
        Me.gbProperties = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTriggermode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPlace = New System.Windows.Forms.TextBox()
        Me.tcDetails = New System.Windows.Forms.TabControl()
        Me.tpProperties = New System.Windows.Forms.TabPage()
        Me.Export = New System.Windows.Forms.Button()
        Me.btnOpenReport = New System.Windows.Forms.Button()
        Me.gbSummary = New System.Windows.Forms.GroupBox()
        Me.lblMaxZValue = New System.Windows.Forms.Label()
        Me.lblMaxYValue = New System.Windows.Forms.Label()
        Me.lblMaxXValue = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMaxZValue = New System.Windows.Forms.TextBox()
        Me.txtMaxYValue = New System.Windows.Forms.TextBox()
        Me.txtMaxXValue = New System.Windows.Forms.TextBox()
        Me.txtAlarms = New System.Windows.Forms.TextBox()
        Me.txtWarnings = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtMeasurements = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tpChart = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chbxHideAlarmsChart = New System.Windows.Forms.CheckBox()
        Me.chbxHideWarningsChart = New System.Windows.Forms.CheckBox()
        Me.chbxHideOhtersChart = New System.Windows.Forms.CheckBox()
        Me.chbxHideTChart = New System.Windows.Forms.CheckBox()
        Me.msMeasurements = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.cmsChart = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiHideXAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHideYAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHideZAxis = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStackedColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tpMeasurements = New System.Windows.Forms.TabPage()
        Me.gbFilter = New System.Windows.Forms.GroupBox()
        Me.chbxHideAlarms = New System.Windows.Forms.CheckBox()
        Me.chbxWarnings = New System.Windows.Forms.CheckBox()
        Me.chbxHideOther = New System.Windows.Forms.CheckBox()
        Me.chbxHideT = New System.Windows.Forms.CheckBox()
        Me.gbMeasurements = New System.Windows.Forms.GroupBox()
        Me.dgvMeasurements = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblDataset = New System.Windows.Forms.Label()
        Me.sfdMeasurement = New System.Windows.Forms.SaveFileDialog()
        Me.sfdExport = New System.Windows.Forms.SaveFileDialog()
        Me.gbProperties.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tcDetails.SuspendLayout()
        Me.tpProperties.SuspendLayout()
        Me.gbSummary.SuspendLayout()
        Me.tpChart.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.msMeasurements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsChart.SuspendLayout()
        Me.tpMeasurements.SuspendLayout()
        Me.gbFilter.SuspendLayout()
        Me.gbMeasurements.SuspendLayout()
        CType(Me.dgvMeasurements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDate
        '
        Me.txtDate.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtDate, "txtDate")
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtTime
        '
        Me.txtTime.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtTime, "txtTime")
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtFilename
        '
        Me.txtFilename.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtFilename, "txtFilename")
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.ReadOnly = True
        Me.txtFilename.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtMethod
        '
        Me.txtMethod.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtMethod, "txtMethod")
        Me.txtMethod.Name = "txtMethod"
        Me.txtMethod.ReadOnly = True
        Me.txtMethod.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtSettings
        '
        Me.txtSettings.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtSettings, "txtSettings")
        Me.txtSettings.Name = "txtSettings"
        Me.txtSettings.ReadOnly = True
        Me.txtSettings.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtFrequencyRange
        '
        Me.txtFrequencyRange.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtFrequencyRange, "txtFrequencyRange")
        Me.txtFrequencyRange.Name = "txtFrequencyRange"
        Me.txtFrequencyRange.ReadOnly = True
        Me.txtFrequencyRange.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtDevice
        '
        Me.txtDevice.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtDevice, "txtDevice")
        Me.txtDevice.Name = "txtDevice"
        Me.txtDevice.ReadOnly = True
        Me.txtDevice.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtSerialnumber
        '
        Me.txtSerialnumber.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtSerialnumber, "txtSerialnumber")
        Me.txtSerialnumber.Name = "txtSerialnumber"
        Me.txtSerialnumber.ReadOnly = True
        Me.txtSerialnumber.TabStop = False
        '
        'gbProperties
        '
        Me.gbProperties.Controls.Add(Me.Label11)
        Me.gbProperties.Controls.Add(Me.txtTriggermode)
        Me.gbProperties.Controls.Add(Me.txtFilename)
        Me.gbProperties.Controls.Add(Me.Label8)
        Me.gbProperties.Controls.Add(Me.txtDate)
        Me.gbProperties.Controls.Add(Me.txtSerialnumber)
        Me.gbProperties.Controls.Add(Me.Label1)
        Me.gbProperties.Controls.Add(Me.Label7)
        Me.gbProperties.Controls.Add(Me.Label2)
        Me.gbProperties.Controls.Add(Me.txtDevice)
        Me.gbProperties.Controls.Add(Me.txtTime)
        Me.gbProperties.Controls.Add(Me.Label6)
        Me.gbProperties.Controls.Add(Me.Label3)
        Me.gbProperties.Controls.Add(Me.txtFrequencyRange)
        Me.gbProperties.Controls.Add(Me.txtMethod)
        Me.gbProperties.Controls.Add(Me.Label5)
        Me.gbProperties.Controls.Add(Me.Label4)
        Me.gbProperties.Controls.Add(Me.txtSettings)
        resources.ApplyResources(Me.gbProperties, "gbProperties")
        Me.gbProperties.Name = "gbProperties"
        Me.gbProperties.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtTriggermode
        '
        Me.txtTriggermode.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtTriggermode, "txtTriggermode")
        Me.txtTriggermode.Name = "txtTriggermode"
        Me.txtTriggermode.ReadOnly = True
        Me.txtTriggermode.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtComment)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtPlace)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtComment
        '
        Me.txtComment.AcceptsReturn = True
        resources.ApplyResources(Me.txtComment, "txtComment")
        Me.txtComment.Name = "txtComment"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtPlace
        '
        Me.txtPlace.AcceptsReturn = True
        resources.ApplyResources(Me.txtPlace, "txtPlace")
        Me.txtPlace.Name = "txtPlace"
        '
        'tcDetails
        '
        resources.ApplyResources(Me.tcDetails, "tcDetails")
        Me.tcDetails.Controls.Add(Me.tpProperties)
        Me.tcDetails.Controls.Add(Me.tpChart)
        Me.tcDetails.Controls.Add(Me.tpMeasurements)
        Me.tcDetails.Name = "tcDetails"
        Me.tcDetails.SelectedIndex = 0
        '
        'tpProperties
        '
        Me.tpProperties.Controls.Add(Me.Export)
        Me.tpProperties.Controls.Add(Me.btnOpenReport)
        Me.tpProperties.Controls.Add(Me.gbSummary)
        Me.tpProperties.Controls.Add(Me.gbProperties)
        Me.tpProperties.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.tpProperties, "tpProperties")
        Me.tpProperties.Name = "tpProperties"
        Me.tpProperties.UseVisualStyleBackColor = True
        '
        'Export
        '
        resources.ApplyResources(Me.Export, "Export")
        Me.Export.Name = "Export"
        Me.Export.UseVisualStyleBackColor = True
        '
        'btnOpenReport
        '
        resources.ApplyResources(Me.btnOpenReport, "btnOpenReport")
        Me.btnOpenReport.Name = "btnOpenReport"
        Me.btnOpenReport.UseVisualStyleBackColor = True
        '
        'gbSummary
        '
        Me.gbSummary.Controls.Add(Me.lblMaxZValue)
        Me.gbSummary.Controls.Add(Me.lblMaxYValue)
        Me.gbSummary.Controls.Add(Me.lblMaxXValue)
        Me.gbSummary.Controls.Add(Me.Label14)
        Me.gbSummary.Controls.Add(Me.txtMaxZValue)
        Me.gbSummary.Controls.Add(Me.txtMaxYValue)
        Me.gbSummary.Controls.Add(Me.txtMaxXValue)
        Me.gbSummary.Controls.Add(Me.txtAlarms)
        Me.gbSummary.Controls.Add(Me.txtWarnings)
        Me.gbSummary.Controls.Add(Me.Label13)
        Me.gbSummary.Controls.Add(Me.txtMeasurements)
        Me.gbSummary.Controls.Add(Me.Label12)
        resources.ApplyResources(Me.gbSummary, "gbSummary")
        Me.gbSummary.Name = "gbSummary"
        Me.gbSummary.TabStop = False
        '
        'lblMaxZValue
        '
        resources.ApplyResources(Me.lblMaxZValue, "lblMaxZValue")
        Me.lblMaxZValue.Name = "lblMaxZValue"
        '
        'lblMaxYValue
        '
        resources.ApplyResources(Me.lblMaxYValue, "lblMaxYValue")
        Me.lblMaxYValue.Name = "lblMaxYValue"
        '
        'lblMaxXValue
        '
        resources.ApplyResources(Me.lblMaxXValue, "lblMaxXValue")
        Me.lblMaxXValue.Name = "lblMaxXValue"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'txtMaxZValue
        '
        Me.txtMaxZValue.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtMaxZValue, "txtMaxZValue")
        Me.txtMaxZValue.Name = "txtMaxZValue"
        Me.txtMaxZValue.ReadOnly = True
        '
        'txtMaxYValue
        '
        Me.txtMaxYValue.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtMaxYValue, "txtMaxYValue")
        Me.txtMaxYValue.Name = "txtMaxYValue"
        Me.txtMaxYValue.ReadOnly = True
        '
        'txtMaxXValue
        '
        Me.txtMaxXValue.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtMaxXValue, "txtMaxXValue")
        Me.txtMaxXValue.Name = "txtMaxXValue"
        Me.txtMaxXValue.ReadOnly = True
        '
        'txtAlarms
        '
        Me.txtAlarms.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtAlarms, "txtAlarms")
        Me.txtAlarms.Name = "txtAlarms"
        Me.txtAlarms.ReadOnly = True
        '
        'txtWarnings
        '
        Me.txtWarnings.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtWarnings, "txtWarnings")
        Me.txtWarnings.Name = "txtWarnings"
        Me.txtWarnings.ReadOnly = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtMeasurements
        '
        Me.txtMeasurements.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.txtMeasurements, "txtMeasurements")
        Me.txtMeasurements.Name = "txtMeasurements"
        Me.txtMeasurements.ReadOnly = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'tpChart
        '
        Me.tpChart.Controls.Add(Me.Label15)
        Me.tpChart.Controls.Add(Me.GroupBox2)
        Me.tpChart.Controls.Add(Me.msMeasurements)
        resources.ApplyResources(Me.tpChart, "tpChart")
        Me.tpChart.Name = "tpChart"
        Me.tpChart.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chbxHideAlarmsChart)
        Me.GroupBox2.Controls.Add(Me.chbxHideWarningsChart)
        Me.GroupBox2.Controls.Add(Me.chbxHideOhtersChart)
        Me.GroupBox2.Controls.Add(Me.chbxHideTChart)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chbxHideAlarmsChart
        '
        resources.ApplyResources(Me.chbxHideAlarmsChart, "chbxHideAlarmsChart")
        Me.chbxHideAlarmsChart.Name = "chbxHideAlarmsChart"
        Me.chbxHideAlarmsChart.UseVisualStyleBackColor = True
        '
        'chbxHideWarningsChart
        '
        resources.ApplyResources(Me.chbxHideWarningsChart, "chbxHideWarningsChart")
        Me.chbxHideWarningsChart.Name = "chbxHideWarningsChart"
        Me.chbxHideWarningsChart.UseVisualStyleBackColor = True
        '
        'chbxHideOhtersChart
        '
        resources.ApplyResources(Me.chbxHideOhtersChart, "chbxHideOhtersChart")
        Me.chbxHideOhtersChart.Name = "chbxHideOhtersChart"
        Me.chbxHideOhtersChart.UseVisualStyleBackColor = True
        '
        'chbxHideTChart
        '
        resources.ApplyResources(Me.chbxHideTChart, "chbxHideTChart")
        Me.chbxHideTChart.Name = "chbxHideTChart"
        Me.chbxHideTChart.UseVisualStyleBackColor = True
        '
        'msMeasurements
        '
        resources.ApplyResources(Me.msMeasurements, "msMeasurements")
        ChartArea1.AxisX.IsLabelAutoFit = False
        ChartArea1.AxisX.LabelStyle.Angle = -45
        ChartArea1.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisX.MajorGrid.Interval = 0R
        ChartArea1.AxisX.MajorGrid.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Hours
        ChartArea1.AxisX.MinorGrid.Enabled = True
        ChartArea1.AxisX.MinorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisY.MinorGrid.Enabled = True
        ChartArea1.AxisY.MinorGrid.LineColor = System.Drawing.Color.Gray
        ChartArea1.AxisY.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.CursorX.Interval = 0.0001R
        ChartArea1.CursorX.IsUserEnabled = True
        ChartArea1.CursorX.IsUserSelectionEnabled = True
        ChartArea1.CursorY.Interval = 0.0001R
        ChartArea1.CursorY.IsUserEnabled = True
        ChartArea1.CursorY.IsUserSelectionEnabled = True
        ChartArea1.Name = "ChartArea1"
        Me.msMeasurements.ChartAreas.Add(ChartArea1)
        Me.msMeasurements.ContextMenuStrip = Me.cmsChart
        Legend1.Alignment = System.Drawing.StringAlignment.Center
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend1.Name = "Legend1"
        Me.msMeasurements.Legends.Add(Legend1)
        Me.msMeasurements.Name = "msMeasurements"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.DateTime
        Series1.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Series2.ChartArea = "ChartArea1"
        Series2.Color = System.Drawing.Color.DarkSeaGreen
        Series2.Legend = "Legend1"
        Series2.Name = "Series2"
        Series2.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.DateTime
        Series2.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Series3.ChartArea = "ChartArea1"
        Series3.Color = System.Drawing.Color.Peru
        Series3.Legend = "Legend1"
        Series3.Name = "Series3"
        Series3.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.DateTime
        Series3.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Me.msMeasurements.Series.Add(Series1)
        Me.msMeasurements.Series.Add(Series2)
        Me.msMeasurements.Series.Add(Series3)
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "Title1"
        Title1.Text = "Chart"
        Me.msMeasurements.Titles.Add(Title1)
        '
        'cmsChart
        '
        Me.cmsChart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHideXAxis, Me.tsmiHideYAxis, Me.tsmiHideZAxis, Me.tsmiStackedColumns, Me.ToolStripSeparator1, Me.tsmiPrint, Me.tsmiSave})
        Me.cmsChart.Name = "cmsChart"
        resources.ApplyResources(Me.cmsChart, "cmsChart")
        '
        'tsmiHideXAxis
        '
        Me.tsmiHideXAxis.CheckOnClick = True
        Me.tsmiHideXAxis.Name = "tsmiHideXAxis"
        resources.ApplyResources(Me.tsmiHideXAxis, "tsmiHideXAxis")
        '
        'tsmiHideYAxis
        '
        Me.tsmiHideYAxis.CheckOnClick = True
        Me.tsmiHideYAxis.Name = "tsmiHideYAxis"
        resources.ApplyResources(Me.tsmiHideYAxis, "tsmiHideYAxis")
        '
        'tsmiHideZAxis
        '
        Me.tsmiHideZAxis.CheckOnClick = True
        Me.tsmiHideZAxis.Name = "tsmiHideZAxis"
        resources.ApplyResources(Me.tsmiHideZAxis, "tsmiHideZAxis")
        '
        'tsmiStackedColumns
        '
        Me.tsmiStackedColumns.CheckOnClick = True
        Me.tsmiStackedColumns.Name = "tsmiStackedColumns"
        resources.ApplyResources(Me.tsmiStackedColumns, "tsmiStackedColumns")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'tsmiPrint
        '
        Me.tsmiPrint.Name = "tsmiPrint"
        resources.ApplyResources(Me.tsmiPrint, "tsmiPrint")
        '
        'tsmiSave
        '
        Me.tsmiSave.Name = "tsmiSave"
        resources.ApplyResources(Me.tsmiSave, "tsmiSave")
        '
        'tpMeasurements
        '
        Me.tpMeasurements.Controls.Add(Me.gbFilter)
        Me.tpMeasurements.Controls.Add(Me.gbMeasurements)
        resources.ApplyResources(Me.tpMeasurements, "tpMeasurements")
        Me.tpMeasurements.Name = "tpMeasurements"
        Me.tpMeasurements.UseVisualStyleBackColor = True
        '
        'gbFilter
        '
        Me.gbFilter.Controls.Add(Me.chbxHideAlarms)
        Me.gbFilter.Controls.Add(Me.chbxWarnings)
        Me.gbFilter.Controls.Add(Me.chbxHideOther)
        Me.gbFilter.Controls.Add(Me.chbxHideT)
        resources.ApplyResources(Me.gbFilter, "gbFilter")
        Me.gbFilter.Name = "gbFilter"
        Me.gbFilter.TabStop = False
        '
        'chbxHideAlarms
        '
        resources.ApplyResources(Me.chbxHideAlarms, "chbxHideAlarms")
        Me.chbxHideAlarms.Name = "chbxHideAlarms"
        Me.chbxHideAlarms.UseVisualStyleBackColor = True
        '
        'chbxWarnings
        '
        resources.ApplyResources(Me.chbxWarnings, "chbxWarnings")
        Me.chbxWarnings.Name = "chbxWarnings"
        Me.chbxWarnings.UseVisualStyleBackColor = True
        '
        'chbxHideOther
        '
        resources.ApplyResources(Me.chbxHideOther, "chbxHideOther")
        Me.chbxHideOther.Name = "chbxHideOther"
        Me.chbxHideOther.UseVisualStyleBackColor = True
        '
        'chbxHideT
        '
        resources.ApplyResources(Me.chbxHideT, "chbxHideT")
        Me.chbxHideT.Name = "chbxHideT"
        Me.chbxHideT.UseVisualStyleBackColor = True
        '
        'gbMeasurements
        '
        resources.ApplyResources(Me.gbMeasurements, "gbMeasurements")
        Me.gbMeasurements.Controls.Add(Me.dgvMeasurements)
        Me.gbMeasurements.Name = "gbMeasurements"
        Me.gbMeasurements.TabStop = False
        '
        'dgvMeasurements
        '
        Me.dgvMeasurements.AllowUserToAddRows = False
        Me.dgvMeasurements.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvMeasurements.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMeasurements.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMeasurements.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMeasurements.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.dgvMeasurements, "dgvMeasurements")
        Me.dgvMeasurements.Name = "dgvMeasurements"
        Me.dgvMeasurements.ReadOnly = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblDataset
        '
        resources.ApplyResources(Me.lblDataset, "lblDataset")
        Me.lblDataset.Name = "lblDataset"
        '
        'sfdMeasurement
        '
        Me.sfdMeasurement.DefaultExt = "gif"
        resources.ApplyResources(Me.sfdMeasurement, "sfdMeasurement")
        '
        'sfdExport
        '
        Me.sfdExport.DefaultExt = "txt"
        resources.ApplyResources(Me.sfdExport, "sfdExport")
        '
        'frmDetail
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDataset)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tcDetails)
        Me.Name = "frmDetail"
        Me.gbProperties.ResumeLayout(False)
        Me.gbProperties.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tcDetails.ResumeLayout(False)
        Me.tpProperties.ResumeLayout(False)
        Me.gbSummary.ResumeLayout(False)
        Me.gbSummary.PerformLayout()
        Me.tpChart.ResumeLayout(False)
        Me.tpChart.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.msMeasurements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsChart.ResumeLayout(False)
        Me.tpMeasurements.ResumeLayout(False)
        Me.gbFilter.ResumeLayout(False)
        Me.gbFilter.PerformLayout()
        Me.gbMeasurements.ResumeLayout(False)
        CType(Me.dgvMeasurements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMethod As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSettings As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFrequencyRange As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDevice As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSerialnumber As System.Windows.Forms.TextBox
    Friend WithEvents gbProperties As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tcDetails As System.Windows.Forms.TabControl
    Friend WithEvents tpProperties As System.Windows.Forms.TabPage
    Friend WithEvents tpChart As System.Windows.Forms.TabPage
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tpMeasurements As System.Windows.Forms.TabPage
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDataset As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTriggermode As System.Windows.Forms.TextBox
    Friend WithEvents dgvMeasurements As System.Windows.Forms.DataGridView
    Friend WithEvents msMeasurements As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents gbSummary As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMeasurements As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMaxZValue As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxYValue As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxXValue As System.Windows.Forms.TextBox
    Friend WithEvents txtAlarms As System.Windows.Forms.TextBox
    Friend WithEvents txtWarnings As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMaxZValue As System.Windows.Forms.Label
    Friend WithEvents lblMaxYValue As System.Windows.Forms.Label
    Friend WithEvents lblMaxXValue As System.Windows.Forms.Label
    Friend WithEvents gbMeasurements As System.Windows.Forms.GroupBox
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents chbxWarnings As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideOther As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideT As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideAlarms As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chbxHideAlarmsChart As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideWarningsChart As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideOhtersChart As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideTChart As System.Windows.Forms.CheckBox
    Friend WithEvents cmsChart As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiHideXAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHideYAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHideZAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sfdMeasurement As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsmiStackedColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Export As System.Windows.Forms.Button
    Friend WithEvents btnOpenReport As System.Windows.Forms.Button
    Friend WithEvents sfdExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label15 As System.Windows.Forms.Label

End Class
