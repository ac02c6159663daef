Imports System.Data.SqlServerCe

Public Class frmMain
    ''' <summary>
    ''' LoadData and AcceptChanges share this connection, and each opens and closes it around its
    ''' own work.
    ''' </summary>
    Dim connVM40MDB As New SqlCeConnection(My.Settings.VM40MDBConnectionString2)
    Dim dtDatasets As New DataTable("Datasets")

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fenstergröße aus den Einstellungen
        If My.Settings.MaximizedWindow Then
            Me.WindowState = FormWindowState.Maximized
        ElseIf Not My.Settings.MainWindowBounds.IsEmpty Then
            Me.Bounds = My.Settings.MainWindowBounds
        End If

        ' Bound after the first load, so that the grid's columns find the table's columns.
        LoadData()
        bsDatasets.DataSource = dtDatasets
        dgvDatasets.DataSource = bsDatasets
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The size and place of the normal window are kept, also when it closes maximized.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.MainWindowBounds = Me.Bounds
        Else
            My.Settings.MainWindowBounds = Me.RestoreBounds
        End If
    End Sub

    'Datensätze aus der Datenbank laden, die neuesten zuerst
    Friend Sub LoadData()
        Dim daDatasets As New SqlCeDataAdapter("SELECT * FROM Datasets ORDER BY Date DESC", connVM40MDB)
        dtDatasets.Clear()
        Try
            connVM40MDB.Open()
            daDatasets.Fill(dtDatasets)
            connVM40MDB.Close()
        Catch ex As Exception
            connVM40MDB.Close()
            MessageBox.Show(ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Filter der Liste: der Text wird in Dateiname, Ort und Kommentar gesucht
    Friend Sub Filterupdate()
        ' Quotes are doubled and the wildcards and brackets of the filter syntax are bracketed, so
        ' the text is matched literally.
        Dim strText As String = System.Text.RegularExpressions.Regex.Replace(txtFilter.Text, "[\[\]*%]", "[$0]").Replace("'", "''")
        If strText = "" Then
            bsDatasets.Filter = ""
        Else
            bsDatasets.Filter = "Filename LIKE '*" & strText & "*' OR Place LIKE '*" & strText & "*' OR Comment LIKE '*" & strText & "*'"
        End If
    End Sub

    'In frmDetail geänderte Orte und Kommentare speichern
    Friend Sub AcceptChanges()
        Try
            connVM40MDB.Open()
            For Each row As DataRow In dtDatasets.Select("", "", DataViewRowState.ModifiedCurrent)
                Using cmd As New SqlCeCommand
                    cmd.Connection = connVM40MDB
                    cmd.CommandText = "UPDATE Datasets SET Place = @Place, Comment = @Comment WHERE ID = @ID"
                    cmd.Parameters.AddWithValue("@Place", row("Place"))
                    cmd.Parameters.AddWithValue("@Comment", row("Comment"))
                    cmd.Parameters.AddWithValue("@ID", row("ID"))
                    cmd.ExecuteNonQuery()
                End Using
            Next
            connVM40MDB.Close()
            dtDatasets.AcceptChanges()
        Catch ex As Exception
            connVM40MDB.Close()
            MessageBox.Show(ex.Message, My.Application.Info.AssemblyName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        Filterupdate()
    End Sub

    Private Sub btnLoadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadData.Click
        Using frm As New frmLoadData
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        Using frm As New frmSettings
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub dgvDatasets_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDatasets.CellDoubleClick
        If e.RowIndex >= 0 Then ShowDetails(CType(bsDatasets(e.RowIndex), DataRowView))
    End Sub

    'Details des Datensatzes in einem eigenen Fenster anzeigen
    Friend Function ShowDetails(ByVal drvDataset As DataRowView) As frmDetail
        Dim frm As New frmDetail
        ' Mono's DataGridView makes its columns anew when its window is made, so the window is made
        ' before LoadDataSet sets the columns up.
        Dim hGrid As IntPtr = frm.dgvMeasurements.Handle
        frm.LoadDataSet(drvDataset)
        frm.Show()
        Return frm
    End Function
End Class
