' Lets the user attach up to five pictures to the record in txtKMDM and txtKMMC, and shows the
' pictures stored for a code in the ProductPic table. Choosing a file for slot N puts its path in
' btnSelectpicN.Tag, previews it and runs the matching upload handler at once. That handler copies
' the file under the application's ProductPic folder and puts the copy's path, relative to that
' folder, in btnUploadPicN.Tag. Clearing a slot empties both tags, which are the state the slot
' handlers share. The relative path has the same form as the ZT1 to ZT5 columns read back when the
' picture page is entered.
Imports FKG
Imports MDBReadWrite
Partial Public Class KMDM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the five select handlers works this way for its own slot. The filter string is read
    ''' as description|pattern pairs, so the dialog offers three entries: jpg, gif and bmp. Each
    ''' entry is labelled with lowercase text and uses the uppercase pattern. Any exception here is
    ''' swallowed and the slot stays as far as it got; the upload handler reports its own errors.
    ''' </summary>
    Private Sub btnSelectpic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectpic1.Click
        openFileImage.Filter = "*.jpg|*.JPG|*.gif|*.GIF|*.bmp|*.BMP"
        If openFileImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                btnSelectpic1.Tag = openFileImage.FileName
                PictureBox1.Image = Image.FromFile(btnSelectpic1.Tag.ToString)
                ' The upload runs straight away, so choosing a file is enough to copy it. The
                ' upload button only repeats the copy from the path kept in the Tag.
                btnUploadPic1_Click(sender, e)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub btnSelectpic2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectpic2.Click
        openFileImage.Filter = "*.jpg|*.JPG|*.gif|*.GIF|*.bmp|*.BMP"
        If openFileImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                btnSelectpic2.Tag = openFileImage.FileName
                PictureBox2.Image = Image.FromFile(btnSelectpic2.Tag.ToString)
                btnUploadPic2_Click(sender, e)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub btnSelectpic3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectpic3.Click
        openFileImage.Filter = "*.jpg|*.JPG|*.gif|*.GIF|*.bmp|*.BMP"
        If openFileImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                btnSelectpic3.Tag = openFileImage.FileName
                PictureBox3.Image = Image.FromFile(btnSelectpic3.Tag.ToString)
                btnUploadPic3_Click(sender, e)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub btnSelectpic4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectpic4.Click
        openFileImage.Filter = "*.jpg|*.JPG|*.gif|*.GIF|*.bmp|*.BMP"
        If openFileImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                btnSelectpic4.Tag = openFileImage.FileName
                PictureBox4.Image = Image.FromFile(btnSelectpic4.Tag.ToString)
                btnUploadPic4_Click(sender, e)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub btnSelectpic5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectpic5.Click
        openFileImage.Filter = "*.jpg|*.JPG|*.gif|*.GIF|*.bmp|*.BMP"
        If openFileImage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                btnSelectpic5.Tag = openFileImage.FileName
                PictureBox5.Image = Image.FromFile(btnSelectpic5.Tag.ToString)
                btnUploadPic5_Click(sender, e)
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen file into &lt;app folder&gt;\ProductPic\&lt;code&gt;_&lt;name&gt;,
    ''' creating that folder first if needed. The new file name is the code, _1 and the last three
    ''' characters of the source path. For example, code A01, name Bolt and source C:\x\p.jpg give
    ''' ProductPic\A01_Bolt\A01_1.jpg. The copy overwrites, so choosing again for this slot replaces
    ''' the earlier file.
    ''' </summary>
    Private Sub btnUploadPic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadPic1.Click
        ' An empty Tag, as the clear handler leaves it, means no file is chosen for the slot, so
        ' nothing is copied.
        If btnSelectpic1.Tag.ToString = "" Then Exit Sub
        Dim sKMDM As String = txtKMDM.Text
        Dim sAddress As String = My.Application.Info.DirectoryPath & "\ProductPic"
        sAddress = sAddress & "\" & sKMDM & "_" & txtKMMC.Text
        Try
            If IO.Directory.Exists(sAddress) = False Then
                IO.Directory.CreateDirectory(sAddress)
            End If
            Dim sFile As String = sKMDM & "_1" & "." & btnSelectpic1.Tag.ToString.Substring(btnSelectpic1.Tag.ToString.Length - 3, 3)
            IO.File.Copy(btnSelectpic1.Tag.ToString, sAddress & "\" & sFile, True)
            ' Keeps the path relative to ProductPic, such as A01_Bolt\A01_1.jpg, which is the form
            ' tpPic_Enter reads from the ZT columns.
            btnUploadPic1.Tag = sKMDM & "_" & txtKMMC.Text & "\" & sFile
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as btnUploadPic1_Click for slot 2, naming the copy &lt;code&gt;_2.
    ''' </summary>
    Private Sub btnUploadPic2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadPic2.Click
        If btnSelectpic2.Tag.ToString = "" Then Exit Sub
        Dim sKMDM As String = txtKMDM.Text
        Dim sAddress As String = My.Application.Info.DirectoryPath & "\ProductPic"
        sAddress = sAddress & "\" & sKMDM & "_" & txtKMMC.Text
        Try
            If IO.Directory.Exists(sAddress) = False Then
                IO.Directory.CreateDirectory(sAddress)
            End If
            Dim sFile As String = sKMDM & "_2" & "." & btnSelectpic2.Tag.ToString.Substring(btnSelectpic2.Tag.ToString.Length - 3, 3)
            IO.File.Copy(btnSelectpic2.Tag.ToString, sAddress & "\" & sFile, True)
            btnUploadPic2.Tag = sKMDM & "_" & txtKMMC.Text & "\" & sFile
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as btnUploadPic1_Click for slot 3, naming the copy &lt;code&gt;_3.
    ''' </summary>
    Private Sub btnUploadPic3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadPic3.Click
        If btnSelectpic3.Tag.ToString = "" Then Exit Sub
        Dim sKMDM As String = txtKMDM.Text
        Dim sAddress As String = My.Application.Info.DirectoryPath & "\ProductPic"
        sAddress = sAddress & "\" & sKMDM & "_" & txtKMMC.Text
        Try
            If IO.Directory.Exists(sAddress) = False Then
                IO.Directory.CreateDirectory(sAddress)
            End If
            Dim sFile As String = sKMDM & "_3" & "." & btnSelectpic3.Tag.ToString.Substring(btnSelectpic3.Tag.ToString.Length - 3, 3)
            IO.File.Copy(btnSelectpic3.Tag.ToString, sAddress & "\" & sFile, True)
            btnUploadPic3.Tag = sKMDM & "_" & txtKMMC.Text & "\" & sFile
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as btnUploadPic1_Click for slot 4, naming the copy &lt;code&gt;_4.
    ''' </summary>
    Private Sub btnUploadPic4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadPic4.Click
        If btnSelectpic4.Tag.ToString = "" Then Exit Sub
        Dim sKMDM As String = txtKMDM.Text
        Dim sAddress As String = My.Application.Info.DirectoryPath & "\ProductPic"
        sAddress = sAddress & "\" & sKMDM & "_" & txtKMMC.Text
        Try
            If IO.Directory.Exists(sAddress) = False Then
                IO.Directory.CreateDirectory(sAddress)
            End If
            Dim sFile As String = sKMDM & "_4" & "." & btnSelectpic4.Tag.ToString.Substring(btnSelectpic4.Tag.ToString.Length - 3, 3)
            IO.File.Copy(btnSelectpic4.Tag.ToString, sAddress & "\" & sFile, True)
            btnUploadPic4.Tag = sKMDM & "_" & txtKMMC.Text & "\" & sFile
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as btnUploadPic1_Click for slot 5, naming the copy &lt;code&gt;_5.
    ''' </summary>
    Private Sub btnUploadPic5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadPic5.Click
        If btnSelectpic5.Tag.ToString = "" Then Exit Sub
        Dim sKMDM As String = txtKMDM.Text
        Dim sAddress As String = My.Application.Info.DirectoryPath & "\ProductPic"
        sAddress = sAddress & "\" & sKMDM & "_" & txtKMMC.Text
        Try
            If IO.Directory.Exists(sAddress) = False Then
                IO.Directory.CreateDirectory(sAddress)
            End If
            Dim sFile As String = sKMDM & "_5" & "." & btnSelectpic5.Tag.ToString.Substring(btnSelectpic5.Tag.ToString.Length - 3, 3)
            IO.File.Copy(btnSelectpic5.Tag.ToString, sAddress & "\" & sFile, True)
            btnUploadPic5.Tag = sKMDM & "_" & txtKMMC.Text & "\" & sFile
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Emptying both tags marks slot 1 as having no picture. The upload handler then exits early,
    ''' and the relative path becomes the empty value that stands for an empty slot. The copied file
    ''' stays on disk.
    ''' </summary>
    Private Sub btnClearPic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPic1.Click
        PictureBox1.Image = Nothing
        btnSelectpic1.Tag = ""
        btnUploadPic1.Tag = ""
    End Sub

    ''' <summary>
    ''' Same as btnClearPic1_Click for slot 2.
    ''' </summary>
    Private Sub btnClearPic2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPic2.Click
        PictureBox2.Image = Nothing
        btnSelectpic2.Tag = ""
        btnUploadPic2.Tag = ""
    End Sub

    ''' <summary>
    ''' Same as btnClearPic1_Click for slot 3.
    ''' </summary>
    Private Sub btnClearPic3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPic3.Click
        PictureBox3.Image = Nothing
        btnSelectpic3.Tag = ""
        btnUploadPic3.Tag = ""
    End Sub

    ''' <summary>
    ''' Same as btnClearPic1_Click for slot 4.
    ''' </summary>
    Private Sub btnClearPic4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPic4.Click
        PictureBox4.Image = Nothing
        btnSelectpic4.Tag = ""
        btnUploadPic4.Tag = ""
    End Sub

    ''' <summary>
    ''' Same as btnClearPic1_Click for slot 5.
    ''' </summary>
    Private Sub btnClearPic5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPic5.Click
        PictureBox5.Image = Nothing
        btnSelectpic5.Tag = ""
        btnUploadPic5.Tag = ""
    End Sub

    ''' <summary>
    ''' Reloads the pictures for the new code only while the tab control's page at index 2 is
    ''' selected. On other pages the reload waits for tpPic's Enter event.
    ''' </summary>
    Private Sub txtKMDMPic_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKMDMPic.TextChanged
        If tc.SelectedIndex = 2 Then
            tpPic_Enter(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Shows in the five picture boxes the files named by the first ProductPic row whose kmdm
    ''' equals txtKMDMPic. The boxes change in three cases: the table exists and a row is found, the
    ''' table exists and no row is found, or a file fails to load.
    ''' </summary>
    Private Sub tpPic_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpPic.Enter

        Dim mBase As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Nothing is shown or cleared unless ProductPic exists as a user table (type U) in the dbo
        ' schema, checked through sys.objects.
        If mBase.bExsit("SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[ProductPic]') AND type in (N'U')") Then

            ' Single quotes in the code are doubled so they stay inside the SQL string literal.
            ' Only the first matching row is used below.
            Dim kj As DataSet = mBase.Reader("select * from ProductPic where kmdm='" & txtKMDMPic.Text.Replace("'", "''") & "'")
            If kj.Tables(0).Rows.Count > 0 Then

                ' If the ProductPic folder is missing, it is created instead and the boxes keep
                ' whatever they showed before.
                If IO.Directory.Exists(My.Application.Info.DirectoryPath & "\ProductPic") = True Then
                    Try
                        ' ZT1 to ZT5 hold paths relative to the ProductPic folder, and an empty
                        ' value means no picture in that slot.
                        ' The "\" in them become the system's separator, as GDI+ under Mono
                        ' opens a path as given (no change on Windows).
                        If kj.Tables(0).Rows(0)("ZT1").ToString = "" Then
                            PictureBox1.Image = Nothing
                        Else

                            ' For example, ZT1 = A01_Bolt\A01_1.jpg opens <app
                            ' folder>\ProductPic\A01_Bolt\A01_1.jpg.
                            PictureBox1.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & kj.Tables(0).Rows(0)("ZT1").ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                        End If

                        If kj.Tables(0).Rows(0)("ZT2").ToString <> "" Then
                            PictureBox2.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & kj.Tables(0).Rows(0)("ZT2").ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                        Else
                            PictureBox2.Image = Nothing
                        End If
                        If kj.Tables(0).Rows(0)("ZT3").ToString <> "" Then
                            PictureBox3.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & kj.Tables(0).Rows(0)("ZT3").ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                        Else
                            PictureBox3.Image = Nothing
                        End If
                        If kj.Tables(0).Rows(0)("ZT4").ToString <> "" Then
                            PictureBox4.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & kj.Tables(0).Rows(0)("ZT4").ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                        Else
                            PictureBox4.Image = Nothing
                        End If
                        If kj.Tables(0).Rows(0)("ZT5").ToString <> "" Then
                            PictureBox5.Image = Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & kj.Tables(0).Rows(0)("ZT5").ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                        Else
                            PictureBox5.Image = Nothing
                        End If
                    Catch ex As Exception
                        ' The first file that fails to load stops the rest. If ZT3 names a missing
                        ' file, boxes 1 and 2 are updated while boxes 3 to 5 keep their old
                        ' images.
                        MsgBox(ex.ToString)
                    End Try

                Else
                    IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\ProductPic")
                End If
            Else
                ' No row for this code, so all five slots are shown empty.
                PictureBox1.Image = Nothing
                PictureBox2.Image = Nothing
                PictureBox3.Image = Nothing
                PictureBox4.Image = Nothing
                PictureBox5.Image = Nothing
            End If
        End If
    End Sub

    Private Sub txtKMDM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKMDM.TextChanged
        ' Any edit to the code field enables SaveKM.
        SaveKM.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds cbSearch's autocomplete list from the kmdm table rows of the year in myselfG.NianFen,
    ''' ordered by kmdm. With SuggestAppend, typing offers and completes matching entries from that
    ''' list.
    ''' </summary>
    Private Sub fillCBSerach()

        Dim mBase As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        With cbSearch
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource

            Dim strArr As New AutoCompleteStringCollection

            ' NianFen is joined unquoted and sXSCase is appended as it stands. So sXSCase must be
            ' empty or a fragment that continues the WHERE clause before ORDER BY.
            Dim kj As DataSet = mBase.Reader("select kmmc,kmdm from kmdm where Nian=" & myselfG.NianFen & sXSCase & " order by kmdm")
            If IsNothing(kj) OrElse kj.Tables.Count = 0 Then

                ' With no result at all, the box loses its suggestions and its text.
                .AutoCompleteCustomSource = Nothing
                .Text = ""
                Exit Sub
            End If

            For i As Integer = 0 To kj.Tables(0).Rows.Count - 1
                ' Column 0 is kmmc, so the suggestions are names, not codes. A query that returns
                ' no rows leaves an empty list instead of taking the early exit.
                strArr.Add(kj.Tables(0).Rows(i).Item(0).ToString)
            Next

            .AutoCompleteCustomSource = strArr
        End With


    End Sub

    Private Sub btnSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' GetRowKMMCIndex returns -1 when the typed text matches no row, and then nothing moves.
        Dim iRow As Integer = GetRowKMMCIndex(cbSearch.Text.ToString)
        If iRow = -1 Then Exit Sub

        ' Setting CurrentCell scrolls the grid only as far as needed to show that cell. Jumping to
        ' the last row first means that a found row above it ends up near the top of the view.
        ' Both jumps use column 1, so the grid needs at least two columns.
        dgKM.CurrentCell = dgKM.Rows(dgKM.Rows.Count - 1).Cells(1)
        dgKM.CurrentCell = dgKM.Rows(iRow).Cells(1)
    End Sub
End Class
