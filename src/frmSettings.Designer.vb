<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.gbCompany = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCompanyEmail = New System.Windows.Forms.TextBox
        Me.txtCompanyWeb = New System.Windows.Forms.TextBox
        Me.txtCompanyFax = New System.Windows.Forms.TextBox
        Me.txtCompanyTel = New System.Windows.Forms.TextBox
        Me.txtCompanyTown = New System.Windows.Forms.TextBox
        Me.txtCompnayZip = New System.Windows.Forms.TextBox
        Me.txtCompanyStreet = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.gbMainWindow = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.rbLastSize = New System.Windows.Forms.RadioButton
        Me.rbMaximized = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.ofdSettings = New System.Windows.Forms.OpenFileDialog
        Me.gbCompany.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMainWindow.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbCompany
        '
        Me.gbCompany.Controls.Add(Me.Label7)
        Me.gbCompany.Controls.Add(Me.pbLogo)
        Me.gbCompany.Controls.Add(Me.Label6)
        Me.gbCompany.Controls.Add(Me.Label5)
        Me.gbCompany.Controls.Add(Me.Label3)
        Me.gbCompany.Controls.Add(Me.Label2)
        Me.gbCompany.Controls.Add(Me.Label1)
        Me.gbCompany.Controls.Add(Me.txtCompanyEmail)
        Me.gbCompany.Controls.Add(Me.txtCompanyWeb)
        Me.gbCompany.Controls.Add(Me.txtCompanyFax)
        Me.gbCompany.Controls.Add(Me.txtCompanyTel)
        Me.gbCompany.Controls.Add(Me.txtCompanyTown)
        Me.gbCompany.Controls.Add(Me.txtCompnayZip)
        Me.gbCompany.Controls.Add(Me.txtCompanyStreet)
        Me.gbCompany.Controls.Add(Me.txtCompany)
        resources.ApplyResources(Me.gbCompany, "gbCompany")
        Me.gbCompany.Name = "gbCompany"
        Me.gbCompany.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'pbLogo
        '
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.pbLogo, "pbLogo")
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtCompanyEmail
        '
        resources.ApplyResources(Me.txtCompanyEmail, "txtCompanyEmail")
        Me.txtCompanyEmail.Name = "txtCompanyEmail"
        '
        'txtCompanyWeb
        '
        resources.ApplyResources(Me.txtCompanyWeb, "txtCompanyWeb")
        Me.txtCompanyWeb.Name = "txtCompanyWeb"
        '
        'txtCompanyFax
        '
        resources.ApplyResources(Me.txtCompanyFax, "txtCompanyFax")
        Me.txtCompanyFax.Name = "txtCompanyFax"
        '
        'txtCompanyTel
        '
        resources.ApplyResources(Me.txtCompanyTel, "txtCompanyTel")
        Me.txtCompanyTel.Name = "txtCompanyTel"
        '
        'txtCompanyTown
        '
        resources.ApplyResources(Me.txtCompanyTown, "txtCompanyTown")
        Me.txtCompanyTown.Name = "txtCompanyTown"
        '
        'txtCompnayZip
        '
        resources.ApplyResources(Me.txtCompnayZip, "txtCompnayZip")
        Me.txtCompnayZip.Name = "txtCompnayZip"
        '
        'txtCompanyStreet
        '
        resources.ApplyResources(Me.txtCompanyStreet, "txtCompanyStreet")
        Me.txtCompanyStreet.Name = "txtCompanyStreet"
        '
        'txtCompany
        '
        Me.txtCompany.AcceptsReturn = True
        resources.ApplyResources(Me.txtCompany, "txtCompany")
        Me.txtCompany.Name = "txtCompany"
        '
        'gbMainWindow
        '
        Me.gbMainWindow.Controls.Add(Me.Label8)
        Me.gbMainWindow.Controls.Add(Me.rbLastSize)
        Me.gbMainWindow.Controls.Add(Me.rbMaximized)
        resources.ApplyResources(Me.gbMainWindow, "gbMainWindow")
        Me.gbMainWindow.Name = "gbMainWindow"
        Me.gbMainWindow.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'rbLastSize
        '
        resources.ApplyResources(Me.rbLastSize, "rbLastSize")
        Me.rbLastSize.Name = "rbLastSize"
        Me.rbLastSize.TabStop = True
        Me.rbLastSize.UseVisualStyleBackColor = True
        '
        'rbMaximized
        '
        resources.ApplyResources(Me.rbMaximized, "rbMaximized")
        Me.rbMaximized.Name = "rbMaximized"
        Me.rbMaximized.TabStop = True
        Me.rbMaximized.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ofdSettings
        '
        resources.ApplyResources(Me.ofdSettings, "ofdSettings")
        Me.ofdSettings.InitialDirectory = "C:\"
        '
        'frmSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbMainWindow)
        Me.Controls.Add(Me.gbCompany)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.gbCompany.ResumeLayout(False)
        Me.gbCompany.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMainWindow.ResumeLayout(False)
        Me.gbMainWindow.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbCompany As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyWeb As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyFax As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyTel As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyTown As System.Windows.Forms.TextBox
    Friend WithEvents txtCompnayZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyStreet As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents gbMainWindow As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rbLastSize As System.Windows.Forms.RadioButton
    Friend WithEvents rbMaximized As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ofdSettings As System.Windows.Forms.OpenFileDialog
End Class
