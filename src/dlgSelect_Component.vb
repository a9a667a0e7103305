''' <summary>
''' Lists the service's pay components (component_id, component_name) and returns the chosen one.
''' </summary>
Public Class dlgSelect_Component
    Inherits Form

    Friend WithEvents dgvComponent As New DataGridView
    Friend WithEvents btn_OK As New Button
    Friend WithEvents btn_Cancel As New Button
    Private mComponent As String = ""

    Public Sub New()
        Text = "Select Component"
        ClientSize = New Size(360, 300)
        dgvComponent.SetBounds(8, 8, 344, 248)
        dgvComponent.ReadOnly = True
        dgvComponent.AllowUserToAddRows = False
        dgvComponent.MultiSelect = False
        dgvComponent.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        btn_OK.Text = "OK"
        btn_OK.DialogResult = DialogResult.OK
        btn_OK.SetBounds(196, 266, 75, 23)
        btn_Cancel.Text = "Cancel"
        btn_Cancel.DialogResult = DialogResult.Cancel
        btn_Cancel.SetBounds(277, 266, 75, 23)
        AcceptButton = btn_OK
        CancelButton = btn_Cancel
        Controls.AddRange(New Control() {dgvComponent, btn_OK, btn_Cancel})
    End Sub

    ''' <summary>
    ''' The component already chosen on the screen, preselected when the list opens.
    ''' </summary>
    Public Sub dlgSetDataRequirement(ByVal component As String)
        mComponent = component
    End Sub

    ''' <summary>
    ''' Returns a Collection keyed component_id and component_name for the row chosen with OK, and
    ''' Nothing on Cancel.
    ''' </summary>
    Public Function OpenDialog(ByVal owner As IWin32Window, ByVal ui As uiBase, ByVal criteria As String) As Object
        Dim components As New DataTable
        ui.DataFillFromCache(components, "empEmployeeSalary_SelectComponent", criteria, "")
        dgvComponent.DataSource = components

        If ShowDialog(owner) <> DialogResult.OK OrElse dgvComponent.CurrentRow Is Nothing Then Return Nothing
        Dim chosen As New Collection
        chosen.Add(CStr(dgvComponent.CurrentRow.Cells("component_id").Value), "component_id")
        chosen.Add(CStr(dgvComponent.CurrentRow.Cells("component_name").Value), "component_name")
        Return chosen
    End Function

    Private Sub dlgSelect_Component_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        For Each row As DataGridViewRow In dgvComponent.Rows
            If CStr(row.Cells("component_name").Value) = mComponent OrElse CStr(row.Cells("component_id").Value) = mComponent Then
                dgvComponent.CurrentCell = row.Cells(0)
            End If
        Next
    End Sub
End Class
