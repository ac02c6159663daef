<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportData))
        Me.tcReportDataSelection = New System.Windows.Forms.TabControl()
        Me.tpGenerel = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMeasurementPeriod = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPersonInCharge = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtOrderNumber = New System.Windows.Forms.TextBox()
        Me.txtPurchaser = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpKindOfVibration = New System.Windows.Forms.TabPage()
        Me.txtOperatingConditions = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtExcitation = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tcStructure = New System.Windows.Forms.TabPage()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtClassification = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tpLocationPosition = New System.Windows.Forms.TabPage()
        Me.tcLocationAndPosition = New System.Windows.Forms.TabControl()
        Me.tpSourceOfVibration = New System.Windows.Forms.TabPage()
        Me.pb41 = New System.Windows.Forms.PictureBox()
        Me.tpMeasuringPoints = New System.Windows.Forms.TabPage()
        Me.pb42 = New System.Windows.Forms.PictureBox()
        Me.tpFurtherParticulars = New System.Windows.Forms.TabPage()
        Me.txtSubjectiveObservation = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEnvironmentalConditions = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tpMeasurementResult = New System.Windows.Forms.TabPage()
        Me.txtOtherInformations = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.gbTriggerEvent = New System.Windows.Forms.GroupBox()
        Me.chbxHideAlarms = New System.Windows.Forms.CheckBox()
        Me.chbxHideWarnings = New System.Windows.Forms.CheckBox()
        Me.chbxHideOther = New System.Windows.Forms.CheckBox()
        Me.chbxHideT = New System.Windows.Forms.CheckBox()
        Me.gbEventTable = New System.Windows.Forms.GroupBox()
        Me.chbxWarningTable = New System.Windows.Forms.CheckBox()
        Me.chbxAlarmTable = New System.Windows.Forms.CheckBox()
        Me.gbLanguage = New System.Windows.Forms.GroupBox()
        Me.cbxLanguage = New System.Windows.Forms.ComboBox()
        Me.txtMeasurementChain = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ofdPictures = New System.Windows.Forms.OpenFileDialog()
        Me.ttDataSelection = New System.Windows.Forms.ToolTip(Me.components)
        Me.tcReportDataSelection.SuspendLayout()
        Me.tpGenerel.SuspendLayout()
        Me.tpKindOfVibration.SuspendLayout()
        Me.tcStructure.SuspendLayout()
        Me.tpLocationPosition.SuspendLayout()
        Me.tcLocationAndPosition.SuspendLayout()
        Me.tpSourceOfVibration.SuspendLayout()
        CType(Me.pb41, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMeasuringPoints.SuspendLayout()
        CType(Me.pb42, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFurtherParticulars.SuspendLayout()
        Me.tpMeasurementResult.SuspendLayout()
        Me.gbTriggerEvent.SuspendLayout()
        Me.gbEventTable.SuspendLayout()
        Me.gbLanguage.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcReportDataSelection
        '
        resources.ApplyResources(Me.tcReportDataSelection, "tcReportDataSelection")
        Me.tcReportDataSelection.Controls.Add(Me.tpGenerel)
        Me.tcReportDataSelection.Controls.Add(Me.tpKindOfVibration)
        Me.tcReportDataSelection.Controls.Add(Me.tcStructure)
        Me.tcReportDataSelection.Controls.Add(Me.tpLocationPosition)
        Me.tcReportDataSelection.Controls.Add(Me.tpFurtherParticulars)
        Me.tcReportDataSelection.Controls.Add(Me.tpMeasurementResult)
        Me.tcReportDataSelection.Name = "tcReportDataSelection"
        Me.tcReportDataSelection.SelectedIndex = 0
        '
        'tpGenerel
        '
        Me.tpGenerel.Controls.Add(Me.Label5)
        Me.tpGenerel.Controls.Add(Me.txtMeasurementPeriod)
        Me.tpGenerel.Controls.Add(Me.Label4)
        Me.tpGenerel.Controls.Add(Me.txtPersonInCharge)
        Me.tpGenerel.Controls.Add(Me.Label3)
        Me.tpGenerel.Controls.Add(Me.txtOrderNumber)
        Me.tpGenerel.Controls.Add(Me.txtPurchaser)
        Me.tpGenerel.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.tpGenerel, "tpGenerel")
        Me.tpGenerel.Name = "tpGenerel"
        Me.tpGenerel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtMeasurementPeriod
        '
        resources.ApplyResources(Me.txtMeasurementPeriod, "txtMeasurementPeriod")
        Me.txtMeasurementPeriod.Name = "txtMeasurementPeriod"
        Me.txtMeasurementPeriod.ReadOnly = True
        Me.txtMeasurementPeriod.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtPersonInCharge
        '
        resources.ApplyResources(Me.txtPersonInCharge, "txtPersonInCharge")
        Me.txtPersonInCharge.Name = "txtPersonInCharge"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtOrderNumber
        '
        resources.ApplyResources(Me.txtOrderNumber, "txtOrderNumber")
        Me.txtOrderNumber.Name = "txtOrderNumber"
        '
        'txtPurchaser
        '
        Me.txtPurchaser.AcceptsReturn = True
        resources.ApplyResources(Me.txtPurchaser, "txtPurchaser")
        Me.txtPurchaser.Name = "txtPurchaser"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'tpKindOfVibration
        '
        Me.tpKindOfVibration.Controls.Add(Me.txtOperatingConditions)
        Me.tpKindOfVibration.Controls.Add(Me.Label8)
        Me.tpKindOfVibration.Controls.Add(Me.txtExcitation)
        Me.tpKindOfVibration.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.tpKindOfVibration, "tpKindOfVibration")
        Me.tpKindOfVibration.Name = "tpKindOfVibration"
        Me.tpKindOfVibration.UseVisualStyleBackColor = True
        '
        'txtOperatingConditions
        '
        Me.txtOperatingConditions.AcceptsReturn = True
        resources.ApplyResources(Me.txtOperatingConditions, "txtOperatingConditions")
        Me.txtOperatingConditions.Name = "txtOperatingConditions"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtExcitation
        '
        Me.txtExcitation.AcceptsReturn = True
        resources.ApplyResources(Me.txtExcitation, "txtExcitation")
        Me.txtExcitation.Name = "txtExcitation"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'tcStructure
        '
        Me.tcStructure.Controls.Add(Me.txtDescription)
        Me.tcStructure.Controls.Add(Me.Label9)
        Me.tcStructure.Controls.Add(Me.txtClassification)
        Me.tcStructure.Controls.Add(Me.Label6)
        Me.tcStructure.Controls.Add(Me.txtAddress)
        Me.tcStructure.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.tcStructure, "tcStructure")
        Me.tcStructure.Name = "tcStructure"
        Me.tcStructure.UseVisualStyleBackColor = True
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        resources.ApplyResources(Me.txtDescription, "txtDescription")
        Me.txtDescription.Name = "txtDescription"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtClassification
        '
        Me.txtClassification.AcceptsReturn = True
        resources.ApplyResources(Me.txtClassification, "txtClassification")
        Me.txtClassification.Name = "txtClassification"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtAddress
        '
        Me.txtAddress.AcceptsReturn = True
        resources.ApplyResources(Me.txtAddress, "txtAddress")
        Me.txtAddress.Name = "txtAddress"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tpLocationPosition
        '
        Me.tpLocationPosition.Controls.Add(Me.tcLocationAndPosition)
        resources.ApplyResources(Me.tpLocationPosition, "tpLocationPosition")
        Me.tpLocationPosition.Name = "tpLocationPosition"
        Me.tpLocationPosition.UseVisualStyleBackColor = True
        '
        'tcLocationAndPosition
        '
        Me.tcLocationAndPosition.Controls.Add(Me.tpSourceOfVibration)
        Me.tcLocationAndPosition.Controls.Add(Me.tpMeasuringPoints)
        resources.ApplyResources(Me.tcLocationAndPosition, "tcLocationAndPosition")
        Me.tcLocationAndPosition.Name = "tcLocationAndPosition"
        Me.tcLocationAndPosition.SelectedIndex = 0
        '
        'tpSourceOfVibration
        '
        Me.tpSourceOfVibration.Controls.Add(Me.pb41)
        resources.ApplyResources(Me.tpSourceOfVibration, "tpSourceOfVibration")
        Me.tpSourceOfVibration.Name = "tpSourceOfVibration"
        Me.tpSourceOfVibration.UseVisualStyleBackColor = True
        '
        'pb41
        '
        Me.pb41.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pb41, "pb41")
        Me.pb41.Name = "pb41"
        Me.pb41.TabStop = False
        Me.ttDataSelection.SetToolTip(Me.pb41, resources.GetString("pb41.ToolTip"))
        '
        'tpMeasuringPoints
        '
        Me.tpMeasuringPoints.Controls.Add(Me.pb42)
        resources.ApplyResources(Me.tpMeasuringPoints, "tpMeasuringPoints")
        Me.tpMeasuringPoints.Name = "tpMeasuringPoints"
        Me.tpMeasuringPoints.UseVisualStyleBackColor = True
        '
        'pb42
        '
        Me.pb42.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pb42, "pb42")
        Me.pb42.Name = "pb42"
        Me.pb42.TabStop = False
        Me.ttDataSelection.SetToolTip(Me.pb42, resources.GetString("pb42.ToolTip"))
        '
        'tpFurtherParticulars
        '
        Me.tpFurtherParticulars.Controls.Add(Me.txtSubjectiveObservation)
        Me.tpFurtherParticulars.Controls.Add(Me.Label11)
        Me.tpFurtherParticulars.Controls.Add(Me.txtEnvironmentalConditions)
        Me.tpFurtherParticulars.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.tpFurtherParticulars, "tpFurtherParticulars")
        Me.tpFurtherParticulars.Name = "tpFurtherParticulars"
        Me.tpFurtherParticulars.UseVisualStyleBackColor = True
        '
        'txtSubjectiveObservation
        '
        Me.txtSubjectiveObservation.AcceptsReturn = True
        resources.ApplyResources(Me.txtSubjectiveObservation, "txtSubjectiveObservation")
        Me.txtSubjectiveObservation.Name = "txtSubjectiveObservation"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txtEnvironmentalConditions
        '
        Me.txtEnvironmentalConditions.AcceptsReturn = True
        resources.ApplyResources(Me.txtEnvironmentalConditions, "txtEnvironmentalConditions")
        Me.txtEnvironmentalConditions.Name = "txtEnvironmentalConditions"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'tpMeasurementResult
        '
        Me.tpMeasurementResult.Controls.Add(Me.txtOtherInformations)
        Me.tpMeasurementResult.Controls.Add(Me.Label12)
        Me.tpMeasurementResult.Controls.Add(Me.gbTriggerEvent)
        Me.tpMeasurementResult.Controls.Add(Me.gbEventTable)
        Me.tpMeasurementResult.Controls.Add(Me.gbLanguage)
        Me.tpMeasurementResult.Controls.Add(Me.txtMeasurementChain)
        Me.tpMeasurementResult.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.tpMeasurementResult, "tpMeasurementResult")
        Me.tpMeasurementResult.Name = "tpMeasurementResult"
        Me.tpMeasurementResult.UseVisualStyleBackColor = True
        '
        'txtOtherInformations
        '
        Me.txtOtherInformations.AcceptsReturn = True
        resources.ApplyResources(Me.txtOtherInformations, "txtOtherInformations")
        Me.txtOtherInformations.Name = "txtOtherInformations"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'gbTriggerEvent
        '
        Me.gbTriggerEvent.Controls.Add(Me.chbxHideAlarms)
        Me.gbTriggerEvent.Controls.Add(Me.chbxHideWarnings)
        Me.gbTriggerEvent.Controls.Add(Me.chbxHideOther)
        Me.gbTriggerEvent.Controls.Add(Me.chbxHideT)
        resources.ApplyResources(Me.gbTriggerEvent, "gbTriggerEvent")
        Me.gbTriggerEvent.Name = "gbTriggerEvent"
        Me.gbTriggerEvent.TabStop = False
        '
        'chbxHideAlarms
        '
        resources.ApplyResources(Me.chbxHideAlarms, "chbxHideAlarms")
        Me.chbxHideAlarms.Name = "chbxHideAlarms"
        Me.chbxHideAlarms.UseVisualStyleBackColor = True
        '
        'chbxHideWarnings
        '
        resources.ApplyResources(Me.chbxHideWarnings, "chbxHideWarnings")
        Me.chbxHideWarnings.Name = "chbxHideWarnings"
        Me.chbxHideWarnings.UseVisualStyleBackColor = True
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
        'gbEventTable
        '
        Me.gbEventTable.Controls.Add(Me.chbxWarningTable)
        Me.gbEventTable.Controls.Add(Me.chbxAlarmTable)
        resources.ApplyResources(Me.gbEventTable, "gbEventTable")
        Me.gbEventTable.Name = "gbEventTable"
        Me.gbEventTable.TabStop = False
        Me.ttDataSelection.SetToolTip(Me.gbEventTable, resources.GetString("gbEventTable.ToolTip"))
        '
        'chbxWarningTable
        '
        resources.ApplyResources(Me.chbxWarningTable, "chbxWarningTable")
        Me.chbxWarningTable.Name = "chbxWarningTable"
        Me.chbxWarningTable.UseVisualStyleBackColor = True
        '
        'chbxAlarmTable
        '
        resources.ApplyResources(Me.chbxAlarmTable, "chbxAlarmTable")
        Me.chbxAlarmTable.Name = "chbxAlarmTable"
        Me.chbxAlarmTable.UseVisualStyleBackColor = True
        '
        'gbLanguage
        '
        Me.gbLanguage.Controls.Add(Me.cbxLanguage)
        resources.ApplyResources(Me.gbLanguage, "gbLanguage")
        Me.gbLanguage.Name = "gbLanguage"
        Me.gbLanguage.TabStop = False
        '
        'cbxLanguage
        '
        Me.cbxLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLanguage.FormattingEnabled = True
        Me.cbxLanguage.Items.AddRange(New Object() {resources.GetString("cbxLanguage.Items"), resources.GetString("cbxLanguage.Items1"), resources.GetString("cbxLanguage.Items2")})
        resources.ApplyResources(Me.cbxLanguage, "cbxLanguage")
        Me.cbxLanguage.Name = "cbxLanguage"
        '
        'txtMeasurementChain
        '
        Me.txtMeasurementChain.AcceptsReturn = True
        resources.ApplyResources(Me.txtMeasurementChain, "txtMeasurementChain")
        Me.txtMeasurementChain.Name = "txtMeasurementChain"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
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
        'ofdPictures
        '
        resources.ApplyResources(Me.ofdPictures, "ofdPictures")
        '
        'frmReportData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tcReportDataSelection)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmReportData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.tcReportDataSelection.ResumeLayout(False)
        Me.tpGenerel.ResumeLayout(False)
        Me.tpGenerel.PerformLayout()
        Me.tpKindOfVibration.ResumeLayout(False)
        Me.tpKindOfVibration.PerformLayout()
        Me.tcStructure.ResumeLayout(False)
        Me.tcStructure.PerformLayout()
        Me.tpLocationPosition.ResumeLayout(False)
        Me.tcLocationAndPosition.ResumeLayout(False)
        Me.tpSourceOfVibration.ResumeLayout(False)
        CType(Me.pb41, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMeasuringPoints.ResumeLayout(False)
        CType(Me.pb42, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFurtherParticulars.ResumeLayout(False)
        Me.tpFurtherParticulars.PerformLayout()
        Me.tpMeasurementResult.ResumeLayout(False)
        Me.tpMeasurementResult.PerformLayout()
        Me.gbTriggerEvent.ResumeLayout(False)
        Me.gbTriggerEvent.PerformLayout()
        Me.gbEventTable.ResumeLayout(False)
        Me.gbEventTable.PerformLayout()
        Me.gbLanguage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcReportDataSelection As System.Windows.Forms.TabControl
    Friend WithEvents tpGenerel As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMeasurementPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPersonInCharge As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtOrderNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtPurchaser As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tpKindOfVibration As System.Windows.Forms.TabPage
    Friend WithEvents txtOperatingConditions As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtExcitation As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tcStructure As System.Windows.Forms.TabPage
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtClassification As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tpLocationPosition As System.Windows.Forms.TabPage
    Friend WithEvents tpFurtherParticulars As System.Windows.Forms.TabPage
    Friend WithEvents tcLocationAndPosition As System.Windows.Forms.TabControl
    Friend WithEvents tpSourceOfVibration As System.Windows.Forms.TabPage
    Friend WithEvents tpMeasuringPoints As System.Windows.Forms.TabPage
    Friend WithEvents txtSubjectiveObservation As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEnvironmentalConditions As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tpMeasurementResult As System.Windows.Forms.TabPage
    Friend WithEvents gbTriggerEvent As System.Windows.Forms.GroupBox
    Friend WithEvents chbxHideAlarms As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideWarnings As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideOther As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideT As System.Windows.Forms.CheckBox
    Friend WithEvents gbLanguage As System.Windows.Forms.GroupBox
    Friend WithEvents gbEventTable As System.Windows.Forms.GroupBox
    Friend WithEvents chbxWarningTable As System.Windows.Forms.CheckBox
    Friend WithEvents chbxAlarmTable As System.Windows.Forms.CheckBox
    Friend WithEvents txtMeasurementChain As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtOtherInformations As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pb41 As System.Windows.Forms.PictureBox
    Friend WithEvents pb42 As System.Windows.Forms.PictureBox
    Friend WithEvents ofdPictures As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ttDataSelection As System.Windows.Forms.ToolTip
    Friend WithEvents cbxLanguage As System.Windows.Forms.ComboBox
End Class
