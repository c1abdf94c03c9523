' Handles events for the services grid and its select button. When the cell in column 6 changes,
' the row's dtOriginal cell is set to "E" and shorthand in the dtKetQua cell is expanded. Pressing
' Enter in column 6 of the last row commits the edit. The button opens frmDichVuLC1 with this grid
' and CurrentId, then calls TinhTongTien.
Imports vLibrary.vConvert

Partial Public Class frmPhieuKham_XN
    Inherits System.Windows.Forms.Form

#Region "[ Control Events]"

    Private Sub dtgDichVu_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDichVu.CellValueChanged
        ' Any error raised below, such as an invalid row index, is skipped and the next statement
        ' runs.
        On Error Resume Next
        If e.ColumnIndex = 6 Then
            ' This marker is set on every change to column 6, even when no shorthand is found.
            Me.dtgDichVu.Item("dtOriginal", e.RowIndex).Value = "E"
            Dim Txt As String
            Txt = CString(Me.dtgDichVu.Item("dtKetQua", e.RowIndex).Value)
            If Txt.Length > 0 Then
                ' Only whole words are expanded. Shorthand alone becomes bare text; with other
                ' text, it is wrapped in parentheses. Length is rechecked after each expansion, so "bt at" gives "(Bình
                ' thường) (Âm tính)".
                Txt = Regex.Replace(Txt, "\bbt\b", CStr(IIf(Txt.Trim.Length > 2, "(Bình thường)", "Bình thường")))
                Txt = Regex.Replace(Txt, "\bat\b", CStr(IIf(Txt.Trim.Length > 2, "(Âm tính)", "Âm tính")))
                Txt = Regex.Replace(Txt, "\bdt\b", CStr(IIf(Txt.Trim.Length > 2, "(Dương tính)", "Dương tính")))

                ' The cell is written only if expansion changed the text, so unchanged input is
                ' not reassigned.
                If Txt <> CString(Me.dtgDichVu.Item("dtKetQua", e.RowIndex).Value) Then Me.dtgDichVu.Item("dtKetQua", e.RowIndex).Value = Txt
            End If
        End If
    End Sub

    Private Sub dtgDichVu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDichVu.GotFocus
    End Sub

    Private Sub dtgDichVu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgDichVu.KeyPress
        If Me.dtgDichVu.CurrentCell.RowIndex = Me.dtgDichVu.Rows.Count - 1 And Me.dtgDichVu.CurrentCell.ColumnIndex = 6 Then
            ' Character code 13 is the carriage return that the Enter key produces.
            If Asc(e.KeyChar) = 13 Then
                Me.dtgDichVu.EndEdit()
            End If
        End If
    End Sub

    Private Sub btnSelDichVu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelDichVu.Click
        Dim frmDV As New frmDichVuLC1
        frmDV.lstSource = Me.dtgDichVu
        frmDV.MAPK = CurrentId
        ' ShowDialog is modal, so TinhTongTien runs only after the dialog closes.
        frmDV.ShowDialog()
        Call Me.TinhTongTien()
    End Sub

    Private Sub dtgDichVu_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDichVu.CellContentClick

    End Sub

#End Region

End Class
