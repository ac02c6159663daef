''' <summary>
''' Selection dialog that loads five checkbox states from application settings when shown. On OK it
''' builds a filter over the Triggerevent column from the four hide options, saves all five states
''' back to settings and closes. Cancel closes without touching the filter or the settings, so the
''' caller should read FilterExpression only after an OK result.
''' </summary>
Public Class frmSelection

    Private strFilter

    ''' <summary>
    ''' Returns Nothing until OK has been clicked, because strFilter is only assigned there.
    ''' </summary>
    Friend ReadOnly Property FilterExpression() As String
        Get
            Return CType(strFilter, String)
        End Get
    End Property

    Private Sub frmSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' HeadFileData is only stored and restored; it plays no part in the filter expression.
        chbxHeadData.Checked = My.Settings.HeadFileData
        chbxHideT.Checked = My.Settings.HideTimeValues
        chbxHideOther.Checked = My.Settings.HideSlopingValues
        chbxHideWarnings.Checked = My.Settings.HideWarnings
        chbxHideAlarms.Checked = My.Settings.HideAlarms

    End Sub

    ''' <summary>
    ''' Each checked option appends its terms, adding " AND " only when text already exists, so no
    ''' leading AND appears. With nothing checked the result is an empty string. For example,
    ''' checking only warnings and alarms gives "Triggerevent NOT LIKE '0-W' AND Triggerevent NOT
    ''' LIKE '0-A' AND Triggerevent NOT LIKE 'W-A'".
    ''' </summary>
    Private Function GetFilterExpression() As String
        Dim str As String = ""

        If chbxHideT.Checked Then str &= "Triggerevent NOT LIKE '(T)' AND Triggerevent NOT LIKE 'END'"
        If chbxHideOther.Checked Then
            If str = "" Then
                str &= "Triggerevent NOT LIKE 'A-W' AND Triggerevent NOT LIKE 'A-0' AND Triggerevent NOT LIKE 'W-0'"
            Else
                str &= " AND Triggerevent NOT LIKE 'A-W' AND Triggerevent NOT LIKE 'A-0' AND Triggerevent NOT LIKE 'W-0'"
            End If
        End If
        If chbxHideWarnings.Checked Then
            If str = "" Then
                str &= "Triggerevent NOT LIKE '0-W'"
            Else
                str &= " AND Triggerevent NOT LIKE '0-W'"
            End If
        End If
        If chbxHideAlarms.Checked Then
            If str = "" Then
                str &= "Triggerevent NOT LIKE '0-A' AND Triggerevent NOT LIKE 'W-A'"
            Else
                str &= " AND Triggerevent NOT LIKE '0-A' AND Triggerevent NOT LIKE 'W-A'"
            End If
        End If

        Return str

    End Function

    Private Sub SaveSelectionSettings()

        My.Settings.HeadFileData = chbxHeadData.Checked
        My.Settings.HideTimeValues = chbxHideT.Checked
        My.Settings.HideSlopingValues = chbxHideOther.Checked
        My.Settings.HideWarnings = chbxHideWarnings.Checked
        My.Settings.HideAlarms = chbxHideAlarms.Checked

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The filter is built from the current checkboxes before the dialog closes.
        strFilter = GetFilterExpression()
        SaveSelectionSettings()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
