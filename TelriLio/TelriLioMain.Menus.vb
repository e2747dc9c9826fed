' Builds the main window's menus and layout from per-user database rows, and handles the menu
' commands that open the other forms. setQX reads the user's level and adds top-level msZDY items
' from CD rows. It then moves each granted designer item out of MenuStrip1, found through
' GetCDFromName, into those items' drop-downs, and finally applies DTZT layout through DTZTSet and
' MCBtn rows through FillMainControl. The shared sFilePath, set in setQX, is the base for every
' image DTZTSet loads. Re-login, exit and window closing each delete this login's YHZhuangTai row,
' and several handlers call LoadTree afterwards to refresh the function tree.
Partial Public Class TelriLioMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the first row of the first table. The grid is hidden while its rows, columns and
    ''' images change, and it is shown again at the end even when a step fails, because every step
    ''' sits in its own empty Catch.
    ''' </summary>
    Private Sub DTZTSet(ByVal DSDTZT As DataSet)
        ' A Nothing DataSet leaves the layout as it was, and the grid's visibility is not touched.
        If IsNothing(DSDTZT) Then Exit Sub
        Me.tlpMainControl.Visible = False
        Try
            With DSDTZT.Tables(0).Rows(0)
                Try
                    ' McHANG gives the row count and MCLIE the column count. If any conversion or
                    ' index in this block fails, the rest of the grid sizing is skipped, but the
                    ' images and fonts below are still applied.
                    Me.tlpMainControl.RowCount = .Item("McHANG")
                    Me.tlpMainControl.ColumnCount = .Item("MCLIE")
                    Dim sZT As String = .Item("MCZT")
                    ' MCZT holds row percentages, then a comma, then column percentages, each list
                    ' separated by spaces. For example, "30 70,50 50" on a 400×600 grid gives rows
                    ' of 400*30/100=120 and 280, and two columns of 300. Fewer percentages than
                    ' rows or columns throws, and sizing stops at that point.
                    Dim PerRow As String = Split(sZT, ",")(0)
                    Dim PerColumn As String = Split(sZT, ",")(1)
                    Dim i As Integer
                    For i = 0 To Me.tlpMainControl.RowCount - 1
                        Me.tlpMainControl.RowStyles.Item(i).Height = Me.tlpMainControl.Height * CType(Split(PerRow, " ").GetValue(i), Integer) / 100
                    Next
                    For i = 0 To Me.tlpMainControl.ColumnCount - 1
                        Me.tlpMainControl.ColumnStyles.Item(i).Width = Me.tlpMainControl.Width * CType(Split(PerColumn, " ").GetValue(i), Integer) / 100
                    Next

                Catch ex As Exception

                End Try
                Try
                    ' The whole concatenated path has its backslashes swapped for the platform
                    ' separator. This includes the "\" that setQX puts into sFilePath, so the same
                    ' stored path works on both Windows and Unix.
                    Me.Fkgns1.BackGroundImage = Image.FromFile((sFilePath & .Item("GNDT")).Replace("\", IO.Path.DirectorySeparatorChar))
                Catch ex As Exception

                End Try
                Try
                    ' Each font field is applied in its own Try, so one unreadable font string
                    ' does not stop the others from being applied.
                    Me.Fkgns1.Font = StringToFont(.Item("GNZT"))
                Catch ex As Exception

                End Try
                Try
                    Me.FKBBS.BackGroundImage = Image.FromFile((sFilePath & .Item("BBDT")).Replace("\", IO.Path.DirectorySeparatorChar))
                Catch ex As Exception

                End Try
                Try
                    Me.FKBBS.Font = StringToFont(.Item("BBZT"))
                Catch ex As Exception

                End Try
                Try
                    ' MMZT is used for both the custom menu strip and the status strip, which
                    ' keeps the two in the same font.
                    Me.msZDY.Font = StringToFont(.Item("MMZT"))
                Catch ex As Exception

                End Try
                Try
                    Me.StatusStrip.Font = StringToFont(.Item("MMZT"))
                Catch ex As Exception

                End Try
                Try
                    Me.tlpDi.BackgroundImage = Image.FromFile((sFilePath & .Item("MCDT")).Replace("\", IO.Path.DirectorySeparatorChar))
                Catch ex As Exception

                End Try
            End With

        Catch ex As Exception

        End Try
        Me.tlpMainControl.Visible = True
    End Sub

    ''' <summary>
    ''' Must run after login, once FKG.myselfG is filled. The top-level msZDY items have to exist
    ''' before the second loop fills them, and sFilePath has to be set before DTZTSet loads images.
    ''' </summary>
    Private Sub setQX()
        Dim ds As DataSet
        Dim FKDB As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        sFilePath = Application.StartupPath & "\" & "FKData"

        ' The user's level limits which CD rows are read: only rows with JiBie at or below it.
        ' They are ordered by sy, and that order becomes the order of the menu items.
        Dim DJ As Integer = FKDB.Reader("select YongHuJiBie from YongHu where YongHuID=" & FKG.myselfG.YongHuID).Tables(0).Rows(0).Item(0)
        ds = FKDB.Reader("select * from CD where JiBie <= " & DJ & " order by sy")
        With ds.Tables(0).DefaultView
            ' Keeps the rows whose isMain is true. Column 1 becomes the item's Name, which child
            ' rows later match through their Main column, and column 2 becomes the text shown.
            .RowFilter = "isMain"
            Dim i As Integer
            For i = 0 To .Count - 1
                Dim toolMain As New ToolStripMenuItem
                toolMain.Name = .Item(i)(1)
                toolMain.Text = .Item(i)(2)
                Me.msZDY.Items.Add(toolMain)
            Next
        End With
        Dim oldDataSet As DataSet = FKDB.Reader("select distinct CDQuanXian from yonghucdqx where yonghuid=" & FKG.myselfG.YongHuID)
        If Not IsNothing(FKDB.myExceptionInformation) Then
            If FKDB.myExceptionInformation.ToString <> "" Then
                ' A missing-table error from the database engine creates YongHuCDQX and fills it
                ' from a cross join of yonghu and cd. This grants every menu to every user before
                ' the list is read again. Any other error ends the program.
                If FKDB.myExceptionInformation.Contains("数据库引擎找不到输入表或查询") Then
                    Dim FKDBW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
                    FKDBW.Write("Create TABLE YongHuCDQX (YongHuID int,CDQuanXian varchar(255))")
                    FKDBW.Write("insert into YongHuCDQX(yonghuid,CDQuanXian) select yonghuid,cdname from yonghu,cd")
                    oldDataSet = FKDB.Reader("select distinct CDQuanXian from yonghucdqx where yonghuid=" & FKG.myselfG.YongHuID)
                Else
                    oldDataSet = Nothing
                    End
                End If
            End If
        End If

        ' Holds the menu names granted to this user. Only designer items whose names appear here
        ' are moved into msZDY.
        Dim sList As New List(Of String)

        Dim k As Integer
        For k = 0 To oldDataSet.Tables(0).Rows.Count - 1
            sList.Add(oldDataSet.Tables(0).Rows(k)(0).ToString)
        Next
        ' For each top-level item, the child rows are the non-main rows whose Main equals that
        ' item's Name. Each child row is then searched for across every top-level item of
        ' MenuStrip1.
        For i As Integer = 0 To Me.msZDY.Items.Count - 1
            With ds.Tables(0).DefaultView
                .RowFilter = "isMain='false' and Main='" & Me.msZDY.Items(i).Name & "'"
                For n As Integer = 0 To .Count - 1
                    For m As Integer = 0 To Me.MenuStrip1.Items.Count - 1
                        ' Rows that are not granted are skipped, separator rows included. A
                        ' separator therefore appears only if "分割线" is in the user's list.
                        If sList.Contains(.Item(n).Item(1)) Then
                            Dim toolMain = GetCDFromName(.Item(n).Item(1), Me.MenuStrip1.Items(m))
                            If Not IsNothing(toolMain) Then
                                ' The database text replaces the designer text. Items are
                                ' appended, so the drop-down order follows the sy order of the
                                ' rows.
                                toolMain.Text = .Item(n)(2)
                                ' Taken out of its old menu first: Mono's Add keeps the old (never
                                ' shown) menu as the item's parent, and the item is then never drawn.
                                toolMain.Owner.Items.Remove(toolMain)
                                CType(msZDY.Items(i), ToolStripMenuItem).DropDownItems.Add(toolMain)
                            ' Reached only when no designer item with that name turns up under the
                            ' current MenuStrip1 item. Exit For stops the search after one
                            ' separator is added. A granted name that matches no designer item and
                            ' is not a separator adds nothing.
                            ElseIf .Item(n)("CDName") = "分割线" Then
                                Dim toolMe As New ToolStripSeparator
                                CType(msZDY.Items(i), ToolStripMenuItem).DropDownItems.Add(toolMe)
                                Exit For
                            End If
                        End If
                    Next
                Next
            End With
        Next
        ' Failures while reading the layout or button rows are ignored, and the menus built above
        ' stay in place.
        Try
            Dim DSDTZT As DataSet = FKDB.Reader("select * from DTZT where UserID=" & FKG.myselfG.YongHuID)
            Me.DTZTSet(DSDTZT)

            Dim DSZCF As DataSet = FKDB.Reader("select * from MCBtn where UserID=" & FKG.myselfG.YongHuID)
            Me.FillMainControl(DSZCF)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Searches depth-first below objMS and never compares objMS itself. An item's children are
    ''' searched before its own name is checked. Only entries whose exact type name is
    ''' ToolStripMenuItem are looked at, so separators are passed over. Returns Nothing when there
    ''' is no match.
    ''' </summary>
    Private Function GetCDFromName(ByVal sName As String, ByRef objMS As ToolStripMenuItem) As ToolStripMenuItem
        Dim obj As New Object
        For Each obj In objMS.DropDownItems
            Try
                If obj.GetType.Name = "ToolStripMenuItem" Then
                    If obj.DropDownItems.Count > 0 Then
                        Dim found As ToolStripMenuItem = GetCDFromName(sName, obj)
                        If Not IsNothing(found) Then Return found
                    End If
                    If obj.Name = sName Then
                        Return obj
                    End If
                End If
            Catch ex As Exception

            End Try
        Next
        Return Nothing
    End Function

    Private Sub Fkgns1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Fkgns1.KeyDown
        ' The Enter key (code 13) reuses the double-click handler, which is passed Nothing as its
        ' event args.
        If e.KeyCode = 13 Then
            Fkgns1_DoubleClick(sender, Nothing)
        End If
    End Sub
    Private Sub TelriLioMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Each of the three status labels takes 28% of the form width. For a form 1000 wide that
        ' is 280 each, leaving 16% for the rest of the strip.
        Me.tslZHT.Width = Me.Width * 0.28
        Me.tslYH.Width = Me.Width * 0.28
        Me.tslZHQ.Width = Me.Width * 0.28
    End Sub

    ''' <summary>
    ''' Removes this login's status row, matched on user name and login time with single quotes
    ''' doubled for the SQL literal. It then starts a new copy of the program and ends this one. End
    ''' does not raise FormClosing, so that handler's prompt and backup do not run here.
    ''' </summary>
    Public Sub 重新登录_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 重新登录.Click
        Dim FKDB As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        FKDB.Write("delete from YHZhuangTai where YongHuName='" & Replace(FKG.myselfG.YongHu, "'", "''") & "' and LoginTime='" & Replace(FKG.myselfG.dLogin, "'", "''") & "'")
        Dim s As String = Application.ExecutablePath
        Shell(s, AppWinStyle.NormalFocus)
        End
    End Sub

    ''' <summary>
    ''' The tree is reloaded after the dialog closes, whatever result it returned.
    ''' </summary>
    Public Sub 用户管理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 用户管理.Click
        Dim ResUser As New VALRADOR.YongHu
        ResUser.ShowDialog()
        LoadTree()
    End Sub

    ''' <summary>
    ''' sTag is a comma-separated list of code prefixes that becomes a KMDM filter. For example,
    ''' "10,22" gives " and ( KMDM like '10%'  or KMDM like '22%' )". An empty sTag adds no
    ''' condition.
    ''' </summary>
    Public Sub 科目代码设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 科目代码设置.Click
        Dim sPostCondition As String = ""
        If sTag = "" Then
        Else
            Dim sCDQX() As String = Split(sTag, ",")
            Dim ss As String = ""
            Dim i As Integer
            For i = 0 To sCDQX.Length - 1
                If ss = "" Then
                    ss = ss & " KMDM like '" & Replace(sCDQX(i), "'", "''") & "%'"
                Else
                    ss = ss & "  or KMDM like '" & Replace(sCDQX(i), "'", "''") & "%' "
                End If

            Next
            sPostCondition = " and (" & ss & ")"
        End If
        Dim KMDM As New WELVIREN.KMDM("Tt3o4gvTKumPQvmp4f8E3vFN/x7u9UtYUpbaJkYqAFv6zuv1yONwRhFJ5dbki7GOVwzcYjWmwoGJ9Akr++GADhf7mAYRruAAsmY6/noND86umiv9xEFkeFN1agyfm/tCXGzUVJGuLs3XEjc5yoPmSUUGtsMEzanlH6bt5bblx4+HtFGZKhUNuceCTWFXmefZhNRtYfoAtsiPgBOqExuCEDZ7iQyvBhIpvgHptkyQ530Y5dX3UbP2EBHKRF0M/CuFN9xIx8DA5oc++YT+S7k9rlpz3ZFVIzLmkII2VWCZrPDvNXC2bXveWrrNqKJ+5DrDnbOr8vtInycs2YRoPFOHr3eGHzkH5WVKZ13ZId46kxNMFJ5jA7WmQTQgDGnfm8l7d5pk619SZVbG0WpsjvTlnGnoQ5nMv/bQNSLX4yMj8Cb52RSCTUdfxin02qHA/f2RmexGLji9rtH0GU9VS+DE9Xq/+zv6SSEozKNJ5eEGCV6XIkBFAW6ykWse3m5cea1IRN8E9gKuDsFBKXSeS+DrClrvYVdFjzfHiUR2W/s8QZ6vQ5XphmfqK1J5qhkALXU2XMFtJatgaQi8NwQiJH00/JaS49X70txXMFDq64S9jmu0hLoTNjymK4o8MFp3ZD2ySdxnHwe5i/e6kBvd7cXeLBF3OGU+abQMLqdV8ij8Occ=", sPostCondition)
        ' sTag is cleared so the prefix filter applies only to this one opening of the form.
        sTag = ""
        ' The form's constructor can set DialogResult to No, and then the dialog is never shown.
        If KMDM.DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        KMDM.ShowDialog()
    End Sub

    Public Sub 企业资料设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 企业资料设置.Click
        Dim ZTInfo As New VALRADOR.ZTInfo
        ZTInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Cleans up the status row and runs the backup before End. Because End skips FormClosing, the
    ''' user sees one prompt and the backup runs once.
    ''' </summary>
    Public Sub 退出系统_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出系统.Click
        If MsgBox("您确定要退出" & My.Application.Info.Title, MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
            Dim FKDB As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
            FKDB.Write("delete from YHZhuangTai where YongHuName='" & Replace(FKG.myselfG.YongHu, "'", "''") & "' and LoginTime='" & Replace(FKG.myselfG.dLogin, "'", "''") & "'")
            Dim myAutoBackup As New AutoBackup
            myAutoBackup.BackupFile()

            End
        End If
    End Sub

    ''' <summary>
    ''' Closing the window runs the same status cleanup and backup as the exit menu. Answering No
    ''' cancels the close and the form stays open.
    ''' </summary>
    Private Sub TelriLioMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MsgBox("您确定要退出系统吗", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
            Dim FKDB As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
            FKDB.Write("delete from YHZhuangTai where YongHuName='" & Replace(FKG.myselfG.YongHu, "'", "''") & "' and LoginTime='" & Replace(FKG.myselfG.dLogin, "'", "''") & "'")
            Dim myAutoBackup As New AutoBackup
            myAutoBackup.BackupFile()
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The tree is reloaded only when the manager dialog returns OK.
    ''' </summary>
    Public Sub 功能树管理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 功能树管理.Click
        Dim GNSGL As New FKGNS.GNSGL

        If GNSGL.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadTree()
        End If
    End Sub

    Public Sub 新建功能_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 新建功能.Click
        ' Only the "开发版" edition opens the editor. The other two editions do nothing.
        Select Case FKG.myselfG.sBanBen
            Case "试用版"

            Case "正式版"

            Case "开发版"
                Dim FreedomCore As New Freedom.FreedomCore("BM2t00g5eyqFQN/Ndf43tnncn4X1dUL1HYYdKAiwt74M0qCtZfcUZBZEib75X6SHMSu+fOcedbqgOHKTFObD9rGJHn8R8VSfUd2jYMX51xkYzKAqiD3LpfSjSPSWZcrt5mxRgR7JqPUCxA5V8lrbzfKXo/M26Ko2jmLZiNrgj1/RLoDHXGT3kZwbfyNkOfyKlzMoytRE3H2ygsxd/ofo5B+Rfh4+tOsKGi9j/d01iRG5aMs0F92SWW33L4RDi+OhCDeuIsmwwD+6FEL3LT8GTqgzFn9ejEDMQ+eG+pSwS5oOTRqq87VVMls3+niVTeweee9YmP21esNmS5ZEK5/CZlTaEKF9eSBWVxXceoS8WY1C+bNlqVFAgUSuLIyVLV2V7cobYMm+pq0shvUFDGO7mv0k2GPO65IL8ucYcwN/Z7Dm5ZDg4DjQPRIPA+9oYbSO2e8yZ6VWiVOoruDck5w2wxKuVq6G/TvwNzk6CmmG9npa3rU1VCKYUsO0EEYk63e/7J0R7wEaHsoqJedTU53oxkPfQOlgaq7Ud2a/5jP5or1jAClBeaD/UzZNAOB7Jcy0Lqsjipsi8tM1ZskBJmTLHjZCBD4MQCUkEoIy+T1JbR0KjxzKjMWguy4/uy6Wdt1hc4sRwhUG0Zo2LTtVCibHNMgHpLNsIjQkPt2LfS8EjU8=")
                If FreedomCore.DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
                ' -1 opens the editor with no existing function, which is how a new one is
                ' created.
                FreedomCore.myGongneng = -1
                ' Show is modeless, so LoadTree runs at once and again after the editor closes.
                AddHandler FreedomCore.FormClosed, AddressOf FreedomCore_Closed
                FreedomCore.Show(Me)
                LoadTree()
        End Select
    End Sub

    Public Sub 修改功能_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 修改功能.Click
        Select Case FKG.myselfG.sBanBen
            Case "试用版"

            Case "正式版"

            Case "开发版"
                Try
                    ' Tag False marks a grouping node rather than a function. With no node
                    ' selected, reading Tag throws, and the Catch shows the same prompt.
                    If Me.Fkgns1.SelectedNode.Tag = False Then
                        MsgBox("请首先选择一个功能,你目前选中的是一个节点", vbInformation, "提示")
                        Exit Sub
                    ElseIf IsNothing(Me.Fkgns1.SelectedNode) Then
                        MsgBox("请首先选择一个功能", vbInformation, "提示")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("请首先选择一个功能", vbInformation, "提示")
                    Exit Sub
                End Try
                Dim myFreedomCore As New Freedom.FreedomCore("J88h96ryk+LzFCuHkxt+Z9uAkxRcwFzsm4WUGffFKY1DaJi4czosOOKeolSdFaRzBRhrbZbYhet/I6oiiwFauWkP/d2BX4LvrTBeOPsMdXapvlmJd9asU1hqfmAJ2IFYTgHtw9NpIPv48ei5loxJ+cw8yiTm8PEfqVqFTSEs1g+qJygVrXwTCYYrX8f55ci3PhTgIx7SGYt2RG5VUqz5IP/BL10+74kTx8UpfmXRyrC6dOcIda6aH7NdUrlCKAN/qA8ww+SdcFFrNrER4iVraou76yI1WJcfqUd6ySFzUEentTcuKykJAFrtiRDGFGX9uLLsyrAPjJjVracajbT8kt5DPD+2MUa1CFENgNG6jALskAlPHCEcuKx9ebtZ1+BwiTQ59cq0R/DKrLPaBsLk9kFLOIe0wFju8FoG7T3ATbZGEAKlnUgt3HX5/PaoY+rYdyYnRFQaRLZYjxnhNnO6aXtAfXpAJaT743rmsEnH0bJJygr4152l2BQJexwKsdPK4UTMi5CnQupNjBFWvtcLdOd9wAu4yMdQNyMfAC8WovMrnQKxt41VZ9AKAyRGYzOt5s8JNH00eRk718EJleThc83E9JFMs/te9Lpc0Wb/YxuZD71lqsvqneEW66yerVVdlW8HP03kpwfYCkMfOOnd5+C1WcwxG1+6el+YzlqIgGk=")
                If myFreedomCore.DialogResult = Windows.Forms.DialogResult.No Then Exit Sub
                Dim FKDB As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
                ' The function ID is found from the node text in GongNengShu.Context. Only the
                ' first matching row is used, so nodes that share a text open the same function.
                myFreedomCore.myGongneng = FKDB.Reader("select ID from GongNengShu where Context='" & Replace(Me.Fkgns1.SelectedNode.Text, "'", "''") & "'").Tables(0).Rows(0).Item(0)
                AddHandler myFreedomCore.FormClosed, AddressOf FreedomCore_Closed
                myFreedomCore.Show(Me)
                LoadTree()
        End Select
    End Sub

    ''' <summary>
    ''' Shared by both the new and edit editors, so the tree is refreshed again once the editor
    ''' window closes.
    ''' </summary>
    Private Sub FreedomCore_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        LoadTree()
    End Sub

    Public Sub 导入功能_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 导入功能.Click
        Dim myImportFun As New FKImportInFun.SelectGNS
        myImportFun.ShowDialog()
    End Sub

    Public Sub 功能设计帮助_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 功能设计帮助.Click

    End Sub

    ''' <summary>
    ''' The report windows open modeless with the main form as owner. Several can stay open at once,
    ''' and they are closed along with the main form.
    ''' </summary>
    Public Sub 总帐余额表_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 总帐余额表.Click
        Dim myKMYE As New FKKMYEB.KMYE
        myKMYE.Show(Me)
    End Sub

    Public Sub 明细帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 明细帐.Click
        Dim myKMMXZ As New FKKMYEB.KMMXZ(False)
        myKMMXZ.Show(Me)
    End Sub

    Public Sub 日记帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 日记帐.Click
        Dim myKMRJZ As New FKKMYEB.KMRJZ(False)
        myKMRJZ.Show(Me)
    End Sub
    Public Sub 特殊用户设置_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 特殊用户设置.Click
        Dim myZGInfo As New VALRADOR.ZGInfo
        myZGInfo.ShowDialog()
    End Sub

    Public Sub 仓库定义_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 仓库定义.Click
        Dim myCangkuInfo As New VALRADOR.CangKuInfo
        myCangkuInfo.ShowDialog()
    End Sub

    Public Sub 科目余额装入_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 科目余额装入.Click
        Dim myiniKMYEB As New FKKMYEB.iniKMYEB
        myiniKMYEB.ShowDialog()
    End Sub

    ''' <summary>
    ''' Unlike the other opening-balance loaders, which are modal, this one opens modeless.
    ''' </summary>
    Public Sub 库存余额装入_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 库存余额装入.Click
        Dim myiniKCYEB As New ELNOTIX.iniKCYEB
        myiniKCYEB.Show(Me)
    End Sub

    Public Sub 初始工余额装入资_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 初始工余额装入资.Click
        Dim myiniGZYEB As New MIBETRO.iniGZYEB
        myiniGZYEB.ShowDialog()
    End Sub

    Public Sub 初始委外余额装入_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 初始委外余额装入.Click
        Dim myiniWWYEB As New FKWWYEB.iniWWYEB
        myiniWWYEB.ShowDialog()
    End Sub

    Public Sub 库存余额表_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 库存余额表.Click
        Dim myKCYE As New ELNOTIX.KCYE
        myKCYE.Show(Me)
    End Sub

    Public Sub 库存明细帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 库存明细帐.Click
        Dim myKCMXZ As New ELNOTIX.KCMXZ(False)
        myKCMXZ.Show(Me)
    End Sub

    Public Sub 库存日记帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 库存日记帐.Click
        Dim myKCRJZ As New ELNOTIX.KCRJZ(False)
        myKCRJZ.Show(Me)
    End Sub

    Public Sub 工资余额表_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 工资余额表.Click
        Dim myGZYE As New MIBETRO.GZYE
        myGZYE.Show(Me)
    End Sub

    Public Sub 工资明细帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 工资明细帐.Click
        Dim myGZMXZ As New MIBETRO.GZMXZ(False)
        myGZMXZ.Show(Me)
    End Sub

    Public Sub 工资日记帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 工资日记帐.Click
        Dim myGZRJZ As New MIBETRO.GZRJZ(False)
        myGZRJZ.Show(Me)
    End Sub

    ''' <summary>
    ''' Same as 功能树管理: it reloads the tree only when the dialog returns OK.
    ''' </summary>
    Public Sub 功能树_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 功能树.Click
        Dim GNSGL As New FKGNS.GNSGL

        If GNSGL.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadTree()
        End If
    End Sub

End Class
