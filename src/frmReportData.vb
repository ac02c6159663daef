''' <summary>
''' Gathers the header data for a measurement report in a dialog. Its fields are filled from
''' application settings on Load, and most of them are written back when either button closes the
''' form. The caller sets MeasurementPeriode, Place, MeasurementChain and Anzahl_Messwerte before
''' showing the form, because Load copies the first three into their text boxes. After the form
''' closes, the caller reads ReportParameters, Filterstring and ReportLanguage, which are worked out
''' from the controls' current state at the moment each is read. The parameters combine company
''' settings, the text box contents and the two picture paths, and the filter string comes from four
''' hide check boxes.
''' </summary>
Public Class frmReportData

    ''' <summary>
    ''' ReportLanguage converts the combo box index straight to this type, so each member's value
    ''' must match the position of its item in cbxLanguage; for example, index 2 gives ITALIAN.
    ''' </summary>
    Friend Enum LanguageSelector As Byte
        GERMAN = 0
        ENGLISCH = 1
        ITALIAN = 2
    End Enum

#Region "Properties"
    ''' <summary>
    ''' Supplied by the caller before Load copies it into txtMeasurementPeriod; SaveSettings never
    ''' stores it, so the caller provides it fresh for each report.
    ''' </summary>
    Private strMeasurementPeriode As String
    Friend Property MeasurementPeriode() As String
        Get
            Return strMeasurementPeriode
        End Get
        Set(ByVal value As String)
            strMeasurementPeriode = value
        End Set
    End Property

    ''' <summary>
    ''' Supplied by the caller and shown in txtAddress on Load; like the measurement period, it is
    ''' not persisted.
    ''' </summary>
    Private strPlace As String
    Friend Property Place() As String
        Get
            Return strPlace
        End Get
        Set(ByVal value As String)
            strPlace = value
        End Set
    End Property

    ''' <summary>
    ''' Supplied by the caller and shown in txtMeasurementChain on Load; not persisted.
    ''' </summary>
    Private strMeasurementChain As String
    Friend Property MeasurementChain() As String
        Get
            Return strMeasurementChain
        End Get
        Set(ByVal value As String)
            strMeasurementChain = value
        End Set
    End Property

    ''' <summary>
    ''' Has no control on the form; it reaches the report only as prmMesswerte, and it stays 0
    ''' unless the caller sets it.
    ''' </summary>
    Private intAnzahlMesswerte As Integer = 0
    Friend Property Anzahl_Messwerte() As Integer
        Get
            Return intAnzahlMesswerte
        End Get
        Set(ByVal value As Integer)
            intAnzahlMesswerte = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilt on every read, so it reflects whatever the controls hold at that moment rather than
    ''' a snapshot.
    ''' </summary>
    Friend ReadOnly Property ReportParameters() As Global.Microsoft.Reporting.WinForms.ReportParameter()
        Get
            Return GetReportParameters()
        End Get
    End Property

    Friend ReadOnly Property ReportLanguage() As LanguageSelector
        Get
            Return cbxLanguage.SelectedIndex
        End Get
    End Property

#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Fills a fixed array of 27 named parameters. The names are the keys the report uses to look
    ''' up values, so renaming one here breaks its binding in the report.
    ''' </summary>
    Private Function GetReportParameters() As Global.Microsoft.Reporting.WinForms.ReportParameter()
        Dim strPicture41 As String = ""
        Dim strPicture42 As String = ""
        ' Declaring the upper bound as 26 gives slots 0 through 26, and every slot is assigned
        ' below.
        Dim prms(26) As Global.Microsoft.Reporting.WinForms.ReportParameter

        If pb41.ImageLocation = "" Then
            strPicture41 = My.Settings.ReportEmptyPicture
        Else
            strPicture41 = pb41.ImageLocation
        End If

        If pb42.ImageLocation = "" Then
            strPicture42 = My.Settings.ReportEmptyPicture
        Else
            strPicture42 = pb42.ImageLocation
        End If

        prms(0) = New Microsoft.Reporting.WinForms.ReportParameter("prmBildpfad", "file://" & My.Settings.CompanyLogo)
        prms(1) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirma", My.Settings.Company)
        prms(2) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaOrt", My.Settings.CompanyTown)
        prms(3) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaStrasse", My.Settings.CompanyStreet)
        prms(4) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaPLZ", My.Settings.CompanyZip)
        prms(5) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaTelefon", My.Settings.CompanyTel)
        prms(6) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaFax", My.Settings.CompanyFax)
        prms(7) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaInternet", My.Settings.CompanyWeb)
        prms(8) = New Microsoft.Reporting.WinForms.ReportParameter("prmFirmaMail", My.Settings.CompanyEmail)
        prms(9) = New Microsoft.Reporting.WinForms.ReportParameter("prm1_1_Auftraggeber", txtPurchaser.Text)
        prms(10) = New Microsoft.Reporting.WinForms.ReportParameter("prm1_2_Auftragskennzeichen", txtOrderNumber.Text)
        prms(11) = New Microsoft.Reporting.WinForms.ReportParameter("prm1_3_Bearbeiter", txtPersonInCharge.Text)
        prms(12) = New Microsoft.Reporting.WinForms.ReportParameter("prm1_4_Messzeitraum", txtMeasurementPeriod.Text)
        prms(13) = New Microsoft.Reporting.WinForms.ReportParameter("prm2_1_Erreger", txtExcitation.Text)
        prms(14) = New Microsoft.Reporting.WinForms.ReportParameter("prm2_2_Betriebsbedingungen", txtOperatingConditions.Text)
        prms(15) = New Microsoft.Reporting.WinForms.ReportParameter("prm3_1_Benennung", txtAddress.Text)
        prms(16) = New Microsoft.Reporting.WinForms.ReportParameter("prm3_2_Zuordnung", txtClassification.Text)
        prms(17) = New Microsoft.Reporting.WinForms.ReportParameter("prm3_3_Beschreibung", txtDescription.Text)
        prms(18) = New Microsoft.Reporting.WinForms.ReportParameter("prm4_1_Bildpfad", "file://" & strPicture41)
        prms(19) = New Microsoft.Reporting.WinForms.ReportParameter("prm4_2_Bildpfad", "file://" & strPicture42)
        prms(20) = New Microsoft.Reporting.WinForms.ReportParameter("prm5_Umgebungsverhältnisse", txtEnvironmentalConditions.Text)
        prms(21) = New Microsoft.Reporting.WinForms.ReportParameter("prm6_Beobachtungen", txtSubjectiveObservation.Text)
        prms(22) = New Microsoft.Reporting.WinForms.ReportParameter("prm7_Messkette", txtMeasurementChain.Text)
        ' Booleans are passed as their VB string form, "True" or "False", because every parameter
        ' value here is text.
        prms(23) = New Microsoft.Reporting.WinForms.ReportParameter("prm8_Warnings", CStr(chbxWarningTable.Checked))
        prms(24) = New Microsoft.Reporting.WinForms.ReportParameter("prm8_Alarms", CStr(chbxAlarmTable.Checked))
        prms(25) = New Microsoft.Reporting.WinForms.ReportParameter("prm9_Sonstiges", txtOtherInformations.Text)
        ' The count is sent as its decimal text; for example, an unset count gives "0".
        prms(26) = New Microsoft.Reporting.WinForms.ReportParameter("prmMesswerte", CStr(intAnzahlMesswerte))

        Return prms
    End Function

    Friend ReadOnly Property Filterstring As String
        Get
            Return GetFilterString()
        End Get
    End Property

    ''' <summary>
    ''' Builds a filter of NOT LIKE conditions on the Triggerevent column, joined with AND. Each
    ''' later block first checks whether the string is still empty, which tells it whether a leading
    ''' " AND " is needed. For example, with HideT and HideWarnings checked the result ends "...NOT
    ''' LIKE 'END' AND Triggerevent NOT LIKE '0-W'". With no box checked the result is an empty
    ''' string.
    ''' </summary>
    Private Function GetFilterString() As String
        Dim strFilter As String = ""

        ' This block is always first, so it never needs a leading AND.
        If chbxHideT.Checked = True Then
            strFilter &= "Triggerevent NOT LIKE '(T)' AND Triggerevent NOT LIKE 'END'"
        End If
        If chbxHideOther.Checked = True Then
            If strFilter = "" Then
                strFilter &= "Triggerevent NOT LIKE 'A-W' AND Triggerevent NOT LIKE 'A-0' AND Triggerevent NOT LIKE 'W-0'"
            Else
                strFilter &= " AND Triggerevent NOT LIKE 'A-W' AND Triggerevent NOT LIKE 'A-0' AND Triggerevent NOT LIKE 'W-0'"
            End If
        End If
        If chbxHideWarnings.Checked = True Then
            If strFilter = "" Then
                strFilter &= "Triggerevent NOT LIKE '0-W'"
            Else
                strFilter &= " AND Triggerevent NOT LIKE '0-W'"
            End If
        End If
        If chbxHideAlarms.Checked = True Then
            If strFilter = "" Then
                strFilter &= "Triggerevent NOT LIKE '0-A' AND Triggerevent NOT LIKE 'W-A'"
            Else
                strFilter &= " AND Triggerevent NOT LIKE '0-A' AND Triggerevent NOT LIKE 'W-A'"
            End If
        End If

        Return strFilter
    End Function

#End Region

    ''' <summary>
    ''' Loads every control from settings, except the three caller-supplied texts, which come from
    ''' the backing fields set before the form is shown.
    ''' </summary>
    Private Sub frmReportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Einstellungen aus settings laden
        txtPurchaser.Text = My.Settings.ReportPurchaser
        txtOrderNumber.Text = My.Settings.ReportOrderNumber
        txtPersonInCharge.Text = My.Settings.ReportPersonInCharge
        txtMeasurementPeriod.Text = strMeasurementPeriode
        txtExcitation.Text = My.Settings.ReportExcitation
        txtOperatingConditions.Text = My.Settings.ReportOperatingConditions
        txtAddress.Text = strPlace
        txtClassification.Text = My.Settings.ReportClassification
        txtDescription.Text = My.Settings.ReportDescription

        ' Any exception from assigning a stored picture path is swallowed, so the rest of the form
        ' still loads and that picture simply stays unset.
        Try
            ' An empty stored path leaves the picture unset, so GetReportParameters later
            ' substitutes the placeholder.
            If My.Settings.ReportBildpfad41 <> "" Then
                pb41.ImageLocation = My.Settings.ReportBildpfad41
            End If
        Catch exB41 As Exception
        End Try

        Try
            If My.Settings.ReportBildpfad42 <> "" Then
                pb42.ImageLocation = My.Settings.ReportBildpfad42
            End If
        Catch exB42 As Exception
        End Try

        txtEnvironmentalConditions.Text = My.Settings.ReportEnvironmentalConditions
        txtSubjectiveObservation.Text = My.Settings.ReportSubjektiveObservation
        txtMeasurementChain.Text = strMeasurementChain

        'Sortieroptionen aus Settings laden
        chbxHideT.Checked = My.Settings.HideTimeValues
        chbxHideOther.Checked = My.Settings.HideSlopingValues
        chbxHideWarnings.Checked = My.Settings.HideWarnings
        chbxHideAlarms.Checked = My.Settings.HideAlarms

        chbxWarningTable.Checked = My.Settings.ReportWarningTable
        chbxAlarmTable.Checked = My.Settings.ReportAlarmTable
        'Sprache aus der Settings laden
        cbxLanguage.SelectedIndex = My.Settings.Language
        'Sonstiges
        txtOtherInformations.Text = My.Settings.ReportOtherInformations
    End Sub
    ''' <summary>
    ''' Choosing a file sets the picture path. Cancelling the dialog clears it, so clicking the
    ''' picture and then cancelling removes an earlier choice and the report falls back to the
    ''' placeholder.
    ''' </summary>
    Private Sub pb41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb41.Click
        Dim result As DialogResult = ofdPictures.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            Try
                pb41.ImageLocation = ofdPictures.FileName
            Catch ex As Exception
                pb41.ImageLocation = ""
            End Try
        Else
            pb41.ImageLocation = ""

        End If
    End Sub

    ''' <summary>
    ''' Same as the first picture: OK sets the path, and any other result clears it.
    ''' </summary>
    Private Sub pb42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb42.Click
        Dim result As DialogResult = ofdPictures.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            Try
                pb42.ImageLocation = ofdPictures.FileName
            Catch ex As Exception
                pb42.ImageLocation = ""
            End Try
        Else
            pb42.ImageLocation = ""

        End If
    End Sub

    ''' <summary>
    ''' Settings are saved before closing. The OK result tells the caller that the parameters and
    ''' filter are ready to read.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveSettings()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Stores the user-editable inputs in My.Settings so the next Load restores them. The
    ''' measurement period, address and measurement chain are deliberately left out because the
    ''' caller supplies them. An empty picture path is stored as empty, so the next Load leaves that
    ''' box unset.
    ''' </summary>
    Private Sub SaveSettings()
        'Zusammenhängende Einstellungen speichern
        My.Settings.ReportPurchaser = txtPurchaser.Text
        My.Settings.ReportOrderNumber = txtOrderNumber.Text
        My.Settings.ReportPersonInCharge = txtPersonInCharge.Text
        My.Settings.ReportExcitation = txtExcitation.Text
        My.Settings.ReportOperatingConditions = txtOperatingConditions.Text
        My.Settings.ReportClassification = txtClassification.Text
        My.Settings.ReportDescription = txtDescription.Text
        My.Settings.ReportBildpfad41 = pb41.ImageLocation
        My.Settings.ReportBildpfad42 = pb42.ImageLocation

        My.Settings.ReportEnvironmentalConditions = txtEnvironmentalConditions.Text
        My.Settings.ReportSubjektiveObservation = txtSubjectiveObservation.Text


        My.Settings.HideTimeValues = chbxHideT.Checked
        My.Settings.HideSlopingValues = chbxHideOther.Checked
        My.Settings.HideWarnings = chbxHideWarnings.Checked
        My.Settings.HideAlarms = chbxHideAlarms.Checked
        My.Settings.ReportWarningTable = chbxWarningTable.Checked
        My.Settings.ReportAlarmTable = chbxAlarmTable.Checked
        ' Stored as a Byte; Load assigns it back to SelectedIndex, which restores the same
        ' language item.
        My.Settings.Language = CByte(cbxLanguage.SelectedIndex)
        'Sonstiges
        My.Settings.ReportOtherInformations = txtOtherInformations.Text

    End Sub

    ''' <summary>
    ''' Cancel also saves the inputs, so edits survive for the next time the form opens. Only the
    ''' DialogResult differs from OK, and the caller uses it to decide whether to build the report.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        SaveSettings()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
