''' <summary>
''' Windows form that loads user-picked files into a list, then runs a text replacement in every
''' listed file, swapping the first text box's value for the second's. Picking files clears the list
''' first, an empty search text skips the run, and each file gets a fresh writer that starts and
''' closes its own Excel.
''' </summary>
Public Class XLSW

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer

        ListBox1.Items.Clear()
        With OpenFileDialog1
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                For i = 0 To .FileNames.Length - 1

                    ListBox1.Items.Add(.FileNames.GetValue(i))

                Next i
            End If
        End With


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim xw As XLSWRITER
        Dim i As Integer
        With ListBox1
            If TextBox1.Text = "" Then
                Exit Sub
            End If
            For i = 0 To ListBox1.Items.Count() - 1
                xw = New XLSWRITER
                xw.xlsReplace(ListBox1.Items.Item(i), TextBox1.Text, TextBox2.Text)
            Next i
        End With

    End Sub
End Class
