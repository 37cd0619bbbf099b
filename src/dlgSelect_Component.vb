Public Class dlgSelect_Component
    Inherits Form

    Friend dgv_Component As New DataGridView
    Friend btn_OK As New Button
    Friend btn_Cancel As New Button
    Private mSearch As String
    Private tbl_Component As New DataTable

    Public Sub New()
        Text = "Pilih Component"
        ClientSize = New Size(400, 300)
        dgv_Component.SetBounds(8, 8, 384, 250)
        dgv_Component.ReadOnly = True
        dgv_Component.AllowUserToAddRows = False
        dgv_Component.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv_Component.MultiSelect = False
        btn_OK.SetBounds(236, 266, 75, 23)
        btn_OK.Text = "OK"
        btn_OK.DialogResult = DialogResult.OK
        btn_Cancel.SetBounds(317, 266, 75, 23)
        btn_Cancel.Text = "Cancel"
        btn_Cancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {dgv_Component, btn_OK, btn_Cancel})
        AcceptButton = btn_OK
        CancelButton = btn_Cancel
    End Sub

    'The text the caller passes narrows the list to the components whose name holds it
    Public Sub dlgSetDataRequirement(ByVal search As String)
        mSearch = search
    End Sub

    ''' <summary>
    ''' Lists the components, shows itself modally and returns the chosen one keyed "salary_id"
    ''' and "salary_name", or Nothing on Cancel.
    ''' </summary>
    Public Function OpenDialog(ByVal owner As IWin32Window, ByVal ui As uiBase, ByVal criteria As String) As Object
        ui.DataFillFromCache(tbl_Component, "empSalaryComponent_Select", mSearch, criteria)
        dgv_Component.DataSource = tbl_Component
        If ShowDialog(owner) <> DialogResult.OK OrElse dgv_Component.CurrentRow Is Nothing Then Return Nothing

        Dim row As DataRowView = dgv_Component.CurrentRow.DataBoundItem
        Dim objCol As New Collection
        objCol.Add(row("salary_id"), "salary_id")
        objCol.Add(row("salary_name"), "salary_name")
        Return objCol
    End Function
End Class
