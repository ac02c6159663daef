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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnLoadData = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.ttMain = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.pnlTop.SuspendLayout()
        CType(Me.dgvDatasets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsDatasets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnLoadData)
        Me.pnlTop.Controls.Add(Me.btnSettings)
        Me.pnlTop.Controls.Add(Me.lblFilter)
        Me.pnlTop.Controls.Add(Me.txtFilter)
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Name = "pnlTop"
        '
        'btnLoadData
        '
        resources.ApplyResources(Me.btnLoadData, "btnLoadData")
        Me.btnLoadData.Name = "btnLoadData"
        Me.ttMain.SetToolTip(Me.btnLoadData, resources.GetString("btnLoadData.ToolTip"))
        Me.btnLoadData.UseVisualStyleBackColor = True
        '
        'btnSettings
        '
        resources.ApplyResources(Me.btnSettings, "btnSettings")
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'lblFilter
        '
        resources.ApplyResources(Me.lblFilter, "lblFilter")
        Me.lblFilter.Name = "lblFilter"
        '
        'txtFilter
        '
        resources.ApplyResources(Me.txtFilter, "txtFilter")
        Me.txtFilter.Name = "txtFilter"
        Me.ttMain.SetToolTip(Me.txtFilter, resources.GetString("txtFilter.ToolTip"))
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
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmMain"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.dgvDatasets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsDatasets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents ttMain As System.Windows.Forms.ToolTip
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
