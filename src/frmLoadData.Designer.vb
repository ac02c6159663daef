<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoadData))
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ttLoadData = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvDataSets = New System.Windows.Forms.ListView()
        Me.chDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chHeadfile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chSettings = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsLoadData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnselectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tStart = New System.Windows.Forms.Timer(Me.components)
        Me.cmsLoadData.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDataSource
        '
        resources.ApplyResources(Me.lblDataSource, "lblDataSource")
        Me.lblDataSource.Name = "lblDataSource"
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        Me.ttLoadData.SetToolTip(Me.btnRefresh, resources.GetString("btnRefresh.ToolTip"))
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        resources.ApplyResources(Me.btnLoad, "btnLoad")
        Me.btnLoad.Name = "btnLoad"
        Me.ttLoadData.SetToolTip(Me.btnLoad, resources.GetString("btnLoad.ToolTip"))
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lvDataSets
        '
        Me.lvDataSets.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvDataSets.CheckBoxes = True
        Me.lvDataSets.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDate, Me.chHeadfile, Me.chSettings})
        Me.lvDataSets.ContextMenuStrip = Me.cmsLoadData
        Me.lvDataSets.FullRowSelect = True
        Me.lvDataSets.GridLines = True
        resources.ApplyResources(Me.lvDataSets, "lvDataSets")
        Me.lvDataSets.Name = "lvDataSets"
        Me.lvDataSets.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.ttLoadData.SetToolTip(Me.lvDataSets, resources.GetString("lvDataSets.ToolTip"))
        Me.lvDataSets.UseCompatibleStateImageBehavior = False
        Me.lvDataSets.View = System.Windows.Forms.View.Details
        '
        'chDate
        '
        resources.ApplyResources(Me.chDate, "chDate")
        '
        'chHeadfile
        '
        resources.ApplyResources(Me.chHeadfile, "chHeadfile")
        '
        'chSettings
        '
        resources.ApplyResources(Me.chSettings, "chSettings")
        '
        'cmsLoadData
        '
        Me.cmsLoadData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.UnselectAllToolStripMenuItem})
        Me.cmsLoadData.Name = "cmsLoadData"
        resources.ApplyResources(Me.cmsLoadData, "cmsLoadData")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'UnselectAllToolStripMenuItem
        '
        Me.UnselectAllToolStripMenuItem.Name = "UnselectAllToolStripMenuItem"
        resources.ApplyResources(Me.UnselectAllToolStripMenuItem, "UnselectAllToolStripMenuItem")
        '
        'tStart
        '
        Me.tStart.Interval = 250
        '
        'frmLoadData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.lvDataSets)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblDataSource)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoadData"
        Me.ShowInTaskbar = False
        Me.cmsLoadData.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDataSource As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ttLoadData As System.Windows.Forms.ToolTip
    Friend WithEvents lvDataSets As System.Windows.Forms.ListView
    Friend WithEvents chDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsLoadData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnselectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chHeadfile As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSettings As System.Windows.Forms.ColumnHeader
    Friend WithEvents tStart As System.Windows.Forms.Timer
End Class
