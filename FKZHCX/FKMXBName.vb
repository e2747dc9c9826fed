Public Class FKMXBName
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick a file and stores its path relative to the Templates folder; e.g.
    ''' \Templates\sub\a.xls becomes sub\a.xls.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim od As OpenFileDialog = New OpenFileDialog
        od.DefaultExt = ".xls"
        od.InitialDirectory = My.Application.Info.DirectoryPath + "\Templates"
        If od.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The trailing backslash makes the removal below leave no leading separator.
            Dim root As String = od.InitialDirectory.Replace("/", "\") + "\"
            Dim sFile As String = od.FileName.Replace("/", "\")
            ' Matching ignores case, and a file picked outside the Templates folder leaves
            ' TextBox1 unchanged.
            If sFile.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then
                TextBox1.Clear()
                TextBox1.Text = sFile.Remove(0, root.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name box is editable only while cbCCGC is checked, and it follows every change of that
    ''' box.
    ''' </summary>
    Private Sub cbCCGC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCCGC.CheckedChanged
        If cbCCGC.Checked Then
            txtCCGCName.Enabled = True
        Else
            txtCCGCName.Enabled = False
        End If
    End Sub
End Class
