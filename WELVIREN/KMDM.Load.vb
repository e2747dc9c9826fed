Imports FKG
Partial Public Class KMDM
    Inherits System.Windows.Forms.Form

    Private Sub KMDM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = myselfG.FKIcon
        FillKM()
        fillCBSerach()
        ' With no accounts for the year, the form opens in add mode with empty boxes.
        If dgKM.RowCount = 0 Then AddNew_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Loads this year's accounts (within sXSCase) into dgKM: after the image column, 1 code, 2 name,
    ''' then the hidden fields FillTB reads.
    ''' </summary>
    Private Sub FillKM()
        Dim brw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' sXSCase sits between the year condition and the order clause, so it must be empty or a
        ' complete extra condition.
        brw.DataBind(dgKM, "select KMDM,KMMC,KMQM,ZJF,SLDW,KMLB,ZYGS,SFJY,HSLBKC,HSLBGZ,HSLBWL,HSLBWW,wbdw from KMDM where Nian=" & myselfG.NianFen & sXSCase & " order by KMDM")
        ' Columns from 3 (KMQM) onward are hidden, but they still hold the values that FillTB
        ' reads by index.
        For i As Integer = 3 To dgKM.ColumnCount - 1
            dgKM.Columns(i).Visible = False
        Next
        dgKM.Columns(1).Width = 100
        dgKM.Columns(2).Width = 175
    End Sub

    ''' <summary>Shows the account in grid row iRow in the boxes of the 基本设置 tab.</summary>
    Private Sub FillTB(ByVal iRow As Integer)
        Dim r As DataGridViewRow = dgKM.Rows(iRow)
        ' Appending "" turns an empty (DBNull) cell into an empty string instead of failing.
        txtKMDM.Text = r.Cells(1).Value & ""
        txtKMMC.Text = r.Cells(2).Value & ""
        txtKMQM.Text = r.Cells(3).Value & ""
        txtZJF.Text = r.Cells(4).Value & ""
        ' Cell 6 is KMLB (kinds 1 to 5) and cell 7 is ZYGS (6 or 7). Any other value leaves all
        ' the matching radio buttons unchecked.
        Dim sKMLB As String = r.Cells(6).Value & ""
        RadioButton1.Checked = (sKMLB = "1")
        RadioButton2.Checked = (sKMLB = "2")
        RadioButton3.Checked = (sKMLB = "3")
        RadioButton4.Checked = (sKMLB = "4")
        RadioButton5.Checked = (sKMLB = "5")
        RadioButton6.Checked = (r.Cells(7).Value & "" = "6")
        RadioButton7.Checked = (r.Cells(7).Value & "" = "7")
        txtDanWei.Text = r.Cells(5).Value & ""
        ' The flag columns are compared as the text "True", so any other value, an empty cell
        ' included, unchecks the box.
        cbJinYong.Checked = (r.Cells(8).Value & "" = "True")
        CBkc.Checked = (r.Cells(9).Value & "" = "True")
        CBgz.Checked = (r.Cells(10).Value & "" = "True")
        CBwl.Checked = (r.Cells(11).Value & "" = "True")
        CBww.Checked = (r.Cells(12).Value & "" = "True")
        txtKMBM.Text = r.Cells(13).Value & ""
        ' The code and the name are copied to the other tabs. Changing txtKMDMPic reloads the
        ' pictures only while the picture tab is selected.
        txtFZSXKMDM.Text = txtKMDM.Text
        txtFZSXKMMC.Text = txtKMMC.Text
        txtKMDMPic.Text = txtKMDM.Text
        txtKMMCPic.Text = txtKMMC.Text
    End Sub

    ''' <summary>Empties the boxes of the 基本设置 tab.</summary>
    Private Sub ClearGB()
        ' The copies on the other tabs (txtFZSXKMDM, txtKMDMPic and the rest) keep their old text.
        txtKMDM.Clear()
        txtKMMC.Clear()
        txtKMQM.Clear()
        txtZJF.Clear()
        txtKMBM.Clear()
        For Each rb As RadioButton In New RadioButton() {RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7}
            rb.Checked = False
        Next
        txtDanWei.Clear()
        For Each cb As CheckBox In New CheckBox() {cbJinYong, CBkc, CBgz, CBwl, CBww}
            cb.Checked = False
        Next
    End Sub

    Private Sub AddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNew.Click
        ClearGB()
        ' State 1 means adding. The delete handler acts only in state 2, and its button is
        ' disabled here as well.
        iWorkState = 1
        tsS.Text = "当前为新增状态，可以保存新增加的科目。"
        DelKM.Enabled = False
        ActiveControl = txtKMDM
    End Sub

End Class
