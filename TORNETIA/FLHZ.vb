''' <summary>
''' Dialog that shows the column headers of a caller-supplied DataGridView in two checked lists and
''' closes with OK or Cancel. Load fills both lists from the grid, so myDG needs to be set before
''' the form is shown; the select-all and clear-all buttons change only clbHZZD.
''' </summary>
Public Class FLHZ
    Dim dg As DataGridView

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FLHZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillCLB()
    End Sub

    Private Sub FillCLB()
        Dim i As Integer
        ' Headers are added in column index order, so item i in each list matches grid column i; a
        ' grid with no columns leaves both lists empty.
        For i = 0 To dg.ColumnCount - 1
            clbHZZD.Items.Add(dg.Columns(i).HeaderText)
            clbFLZD.Items.Add(dg.Columns(i).HeaderText)
        Next
    End Sub

    Public WriteOnly Property myDG() As DataGridView
        Set(ByVal value As DataGridView)
            dg = value
        End Set
    End Property

    Private Sub btnAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click
        For i As Integer = 0 To clbHZZD.Items.Count - 1
            clbHZZD.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnAllCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllCancel.Click
        For i As Integer = 0 To clbHZZD.Items.Count - 1
            clbHZZD.SetItemChecked(i, False)
        Next
    End Sub
End Class
