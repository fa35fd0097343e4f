Public Class FrmSelect
    ''' <summary>
    ''' The column the search box filters on. With none set the search box is hidden.
    ''' </summary>
    Public SearchColumnName As String = ""
    ''' <summary>
    ''' True only when the list was closed with BtnSelect.
    ''' </summary>
    Public isOKPressed As Boolean = False

    Private Sub FrmSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblSearch.Visible = SearchColumnName <> ""
        TxtSearch.Visible = SearchColumnName <> ""
    End Sub

    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs) Handles TxtSearch.TextChanged
        Try
            ' Rows whose SearchColumnName contains the text stay, ignoring case.
            DirectCast(DGV_GroupList.DataSource, DataTable).DefaultView.RowFilter = "[" & SearchColumnName & "] Like '*" & TxtSearch.Text.Replace("'", "''") & "*'"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BtnSelect_Click(sender As Object, e As EventArgs) Handles BtnSelect.Click
        ' A ticked cell still being edited is written to the table before the caller reads it.
        DGV_GroupList.EndEdit()
        BindingContext(DGV_GroupList.DataSource).EndCurrentEdit()
        isOKPressed = True
        Me.Close()
    End Sub

    Private Sub BtnCopyAllNumbers_Click(sender As Object, e As EventArgs) Handles BtnCopyAllNumbers.Click
        DGV_GroupList.SelectAll()
        Clipboard.SetDataObject(DGV_GroupList.GetClipboardContent)
    End Sub
End Class
