Imports System.IO
Imports Xunit

''' <summary>The shared libraries: column layouts (FKXSLie + FKSetting), the painted tree (NewControls).</summary>
Public Class SharedLibTests

    Private Shared Function Grid(ByVal f As Form) As DataGridView
        Dim dgv As New DataGridView With {.Width = 400, .Height = 200}
        For Each s As String In {"KMDM", "KMMC", "ShuLiang"}
            dgv.Columns.Add(s, s)
        Next
        f.Controls.Add(dgv)
        Return dgv
    End Function

    <Fact>
    Public Sub ColumnLayoutChosenInTheDialogIsSavedAndReapplied()
        UI.Reset()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "FKLIESET_" & Guid.NewGuid.ToString("N") & ".XML")
        Using f As New Form
            f.Show()
            Dim dgv As DataGridView = Grid(f)
            Dim ls As New FKXSLie.LieSetup(dgv, True, True, "")
            UI.OnShow(Of FKXSLie.LieSetup)(
                Sub(d)
                    Dim g As DataGridView = CType(d.Controls.Find("dgvLie", True)(0), DataGridView)
                    g.Rows(0).Cells("BiaoTi").Value = "科目代码"
                    g.Rows(0).Cells("KuanDu").Value = "50"
                    g.Rows(1).Cells("XianShi").Value = CheckState.Unchecked
                    g.Rows(2).Cells("XianShi").Value = CheckState.Indeterminate
                    CType(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                End Sub)
            Assert.Equal(DialogResult.OK, ls.ShowDialog())
            Assert.Equal("科目代码", dgv.Columns(0).HeaderText)
            Assert.False(dgv.Columns(1).Visible)
            ' the caller keeps the layout as iniKMYEB does; a new file is created, a missing key reads ""
            Dim x As New FKSetting.XMLRWer(sFile, True, "LieSetup ", False)
            Assert.True(File.Exists(sFile))
            Assert.Equal("", x.Read("iniKMlie", "Biao", "BiaoSetup"))
            x.SaveInnerText("iniKMlie", ls.sSave, "Biao", "BiaoSetup")
        End Using
        Using f As New Form
            f.Show()
            Dim dgv As DataGridView = Grid(f)
            Dim sLie As String = New FKSetting.XMLRWer(sFile, True, "LieSetup ", False).Read("iniKMlie", "Biao", "BiaoSetup")
            Call New FKXSLie.LieSetup(dgv, True, True, sLie).SetLie(False)
            Assert.Equal("科目代码", dgv.Columns(0).HeaderText)
            Assert.Equal(200, dgv.Columns(0).Width)
            Assert.False(dgv.Columns(1).Visible)
            Assert.False(dgv.Columns(2).Visible)
            ' an optional column (2) shows when the quantities are asked for
            Call New FKXSLie.LieSetup(dgv, False, True, sLie).SetLie(True)
            Assert.True(dgv.Columns(2).Visible)
            Assert.False(dgv.Columns(1).Visible)
        End Using
        File.Delete(sFile)
    End Sub

    <Fact>
    Public Sub LayoutWrittenByTheQueryWindowApplies()
        ' 综合查询 writes CInt(Visible) (-1/0) itself, and short layouts leave the other columns alone
        Using f As New Form
            f.Show()
            Dim dgv As DataGridView = Grid(f)
            Call New FKXSLie.LieSetup(dgv, True, True, "0,,,,-1,名称,25,N2").SetLie(False)
            Assert.False(dgv.Columns(0).Visible)
            Assert.Equal("名称", dgv.Columns(1).HeaderText)
            Assert.Equal(100, dgv.Columns(1).Width)
            Assert.Equal("N2", dgv.Columns(1).DefaultCellStyle.Format)
            Assert.True(dgv.Columns(2).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TreePaintsItsPictureBehindTheNodes()
        Using f As New Form, bmp As New Bitmap(10, 10)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Red)
            End Using
            Dim tv As New NewControls.TreeViewWithPaint With {.Width = 200, .Height = 200}
            tv.Nodes.Add("功能")
            f.Controls.Add(tv)
            f.Show()
            tv.BackGroundImage = bmp
            Using shot As New Bitmap(200, 200)
                tv.DrawToBitmap(shot, New Rectangle(0, 0, 200, 200))
                Assert.Equal(Color.Red.ToArgb, shot.GetPixel(150, 150).ToArgb)
                Dim bText As Boolean = False
                For x As Integer = 0 To 199
                    For y As Integer = 0 To 20
                        If shot.GetPixel(x, y).ToArgb <> Color.Red.ToArgb Then bText = True
                    Next
                Next
                Assert.True(bText)
            End Using
            tv.BackGroundImage = Nothing
            Using shot As New Bitmap(200, 200)
                tv.DrawToBitmap(shot, New Rectangle(0, 0, 200, 200))
                Assert.NotEqual(Color.Red.ToArgb, shot.GetPixel(150, 150).ToArgb)
            End Using
        End Using
    End Sub

End Class
