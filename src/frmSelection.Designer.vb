<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelection))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbTriggerEvent = New System.Windows.Forms.GroupBox()
        Me.chbxHideAlarms = New System.Windows.Forms.CheckBox()
        Me.chbxHideWarnings = New System.Windows.Forms.CheckBox()
        Me.chbxHideOther = New System.Windows.Forms.CheckBox()
        Me.chbxHideT = New System.Windows.Forms.CheckBox()
        Me.chbxHeadData = New System.Windows.Forms.CheckBox()
        Me.gbTriggerEvent.SuspendLayout()
        Me.SuspendLayout()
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
        'chbxHeadData
        '
        resources.ApplyResources(Me.chbxHeadData, "chbxHeadData")
        Me.chbxHeadData.Name = "chbxHeadData"
        Me.chbxHeadData.UseVisualStyleBackColor = True
        '
        'frmSelection
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.chbxHeadData)
        Me.Controls.Add(Me.gbTriggerEvent)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSelection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.gbTriggerEvent.ResumeLayout(False)
        Me.gbTriggerEvent.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbTriggerEvent As System.Windows.Forms.GroupBox
    Friend WithEvents chbxHeadData As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideOther As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideT As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideWarnings As System.Windows.Forms.CheckBox
    Friend WithEvents chbxHideAlarms As System.Windows.Forms.CheckBox
End Class
