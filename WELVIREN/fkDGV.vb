''' <summary>
''' The account picker's grid. Enter picks the current row (FKXKM's KeyUp handler), so the grid does
''' not first move down a row on Enter as a plain DataGridView does.
''' </summary>
Public Class fkDGV
    Inherits DataGridView

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If e.KeyCode = Keys.Enter Then Return True
        Return MyBase.ProcessDataGridViewKey(e)
    End Function

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If (keyData And Keys.KeyCode) = Keys.Enter Then Return True
        Return MyBase.ProcessDialogKey(keyData)
    End Function

End Class
