<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tsbLoadData = New System.Windows.Forms.ToolStripButton()
        Me.tsbSettings = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslFilter = New System.Windows.Forms.ToolStripLabel()
        Me.txtFilter = New System.Windows.Forms.ToolStripTextBox()
        Me.dgvDatasets = New System.Windows.Forms.DataGridView()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMethod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSettings = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFrequencyRange = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTriggermode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDevice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPlace = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMeasurements = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWarnings = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAlarms = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bsDatasets = New System.Windows.Forms.BindingSource(Me.components)
        Me.tsMain.SuspendLayout()
        CType(Me.dgvDatasets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsDatasets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbLoadData, Me.tsbSettings, Me.ToolStripSeparator1, Me.tslFilter, Me.txtFilter})
        resources.ApplyResources(Me.tsMain, "tsMain")
        Me.tsMain.Name = "tsMain"
        '
        'tsbLoadData
        '
        Me.tsbLoadData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbLoadData.Name = "tsbLoadData"
        resources.ApplyResources(Me.tsbLoadData, "tsbLoadData")
        '
        'tsbSettings
        '
        Me.tsbSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSettings.Name = "tsbSettings"
        resources.ApplyResources(Me.tsbSettings, "tsbSettings")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'tslFilter
        '
        Me.tslFilter.Name = "tslFilter"
        resources.ApplyResources(Me.tslFilter, "tslFilter")
        '
        'txtFilter
        '
        Me.txtFilter.Name = "txtFilter"
        resources.ApplyResources(Me.txtFilter, "txtFilter")
        '
        'dgvDatasets
        '
        Me.dgvDatasets.AllowUserToAddRows = False
        Me.dgvDatasets.AllowUserToDeleteRows = False
        Me.dgvDatasets.AutoGenerateColumns = False
        Me.dgvDatasets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDate, Me.colFilename, Me.colMethod, Me.colSettings, Me.colFrequencyRange, Me.colTriggermode, Me.colDevice, Me.colPlace, Me.colComment, Me.colMeasurements, Me.colWarnings, Me.colAlarms})
        resources.ApplyResources(Me.dgvDatasets, "dgvDatasets")
        Me.dgvDatasets.Name = "dgvDatasets"
        Me.dgvDatasets.ReadOnly = True
        Me.dgvDatasets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colDate
        '
        Me.colDate.DataPropertyName = "Date"
        DataGridViewCellStyle1.Format = "dd.MM.yyyy HH:mm:ss"
        Me.colDate.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.colDate, "colDate")
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        '
        'colFilename
        '
        Me.colFilename.DataPropertyName = "Filename"
        resources.ApplyResources(Me.colFilename, "colFilename")
        Me.colFilename.Name = "colFilename"
        Me.colFilename.ReadOnly = True
        '
        'colMethod
        '
        Me.colMethod.DataPropertyName = "Method"
        resources.ApplyResources(Me.colMethod, "colMethod")
        Me.colMethod.Name = "colMethod"
        Me.colMethod.ReadOnly = True
        '
        'colSettings
        '
        Me.colSettings.DataPropertyName = "Settings"
        resources.ApplyResources(Me.colSettings, "colSettings")
        Me.colSettings.Name = "colSettings"
        Me.colSettings.ReadOnly = True
        '
        'colFrequencyRange
        '
        Me.colFrequencyRange.DataPropertyName = "FrequencyRange"
        resources.ApplyResources(Me.colFrequencyRange, "colFrequencyRange")
        Me.colFrequencyRange.Name = "colFrequencyRange"
        Me.colFrequencyRange.ReadOnly = True
        '
        'colTriggermode
        '
        Me.colTriggermode.DataPropertyName = "Triggermode"
        resources.ApplyResources(Me.colTriggermode, "colTriggermode")
        Me.colTriggermode.Name = "colTriggermode"
        Me.colTriggermode.ReadOnly = True
        '
        'colDevice
        '
        Me.colDevice.DataPropertyName = "Device"
        resources.ApplyResources(Me.colDevice, "colDevice")
        Me.colDevice.Name = "colDevice"
        Me.colDevice.ReadOnly = True
        '
        'colPlace
        '
        Me.colPlace.DataPropertyName = "Place"
        resources.ApplyResources(Me.colPlace, "colPlace")
        Me.colPlace.Name = "colPlace"
        Me.colPlace.ReadOnly = True
        '
        'colComment
        '
        Me.colComment.DataPropertyName = "Comment"
        resources.ApplyResources(Me.colComment, "colComment")
        Me.colComment.Name = "colComment"
        Me.colComment.ReadOnly = True
        '
        'colMeasurements
        '
        Me.colMeasurements.DataPropertyName = "Measurements"
        resources.ApplyResources(Me.colMeasurements, "colMeasurements")
        Me.colMeasurements.Name = "colMeasurements"
        Me.colMeasurements.ReadOnly = True
        '
        'colWarnings
        '
        Me.colWarnings.DataPropertyName = "Warnings"
        resources.ApplyResources(Me.colWarnings, "colWarnings")
        Me.colWarnings.Name = "colWarnings"
        Me.colWarnings.ReadOnly = True
        '
        'colAlarms
        '
        Me.colAlarms.DataPropertyName = "Alarms"
        resources.ApplyResources(Me.colAlarms, "colAlarms")
        Me.colAlarms.Name = "colAlarms"
        Me.colAlarms.ReadOnly = True
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvDatasets)
        Me.Controls.Add(Me.tsMain)
        Me.Name = "frmMain"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        CType(Me.dgvDatasets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsDatasets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbLoadData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslFilter As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFilter As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents dgvDatasets As System.Windows.Forms.DataGridView
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFilename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMethod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSettings As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFrequencyRange As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTriggermode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDevice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPlace As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colComment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMeasurements As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWarnings As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAlarms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bsDatasets As System.Windows.Forms.BindingSource
End Class
