Public Class frmReport

    ' Each report tab is titled with its name and "x": a click on that end of the title closes it.
    Private Sub tcReport_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tcReport.MouseClick
        For i As Integer = 0 To tcReport.TabPages.Count - 1
            Dim rect As Rectangle = tcReport.GetTabRect(i)
            If rect.Contains(e.Location) AndAlso e.X > rect.Right - 20 Then
                Dim tpReport As TabPage = tcReport.TabPages(i)
                tcReport.TabPages.Remove(tpReport)
                tpReport.Dispose()
                Exit For
            End If
        Next
    End Sub
End Class
