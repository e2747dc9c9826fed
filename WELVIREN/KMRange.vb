' A dialog for choosing a range of KMDM codes and a 辅助属性名称 value for the current year. On load it
' fills the two code boxes with the year's lowest and highest codes. It then lists the distinct
' property names whose codes fall inside that range.
Option Explicit On 
Option Strict On
Public Class KMRange

    Private Sub KMRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        Me.FillKM()
        ' This must run after FillKM, because its query takes its bounds from the two text boxes.
        Me.fillFZSX()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' DialogResult is not set here, so a modal caller gets Cancel.
        Me.Close()
    End Sub

    Private Sub FillKM()
        Dim Reader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Only empty boxes are filled, so codes set before Load are kept. If the year has no
        ' accounts, the boxes stay empty.
        If Me.txtMinKM.Text = "" Then
            ' The ascending sort plus top 1 gives the smallest code by text order, so "1001" comes
            ' before "2001". The max query reverses the sort.
            Dim minTable As System.Data.DataTable = Reader.Reader("select top 1 " & _
                                    "KMDM  " & _
                                    "from KMDM where Nian=" & FKG.myselfG.NianFen & " order by KMDM").Tables(0)
            If minTable.Rows.Count > 0 Then Me.txtMinKM.Text = minTable.Rows(0).Item(0).ToString
        End If

        If Me.txtMaxKM.Text = "" Then
            Dim maxTable As System.Data.DataTable = Reader.Reader("select top 1 " & _
                                    "KMDM  " & _
                                    "from KMDM where Nian=" & FKG.myselfG.NianFen & " order by KMDM desc").Tables(0)
            If maxTable.Rows.Count > 0 Then Me.txtMaxKM.Text = maxTable.Rows(0).Item(0).ToString
        End If

    End Sub

    Private Sub fillFZSX()
        ' Quotes are doubled so that typed codes stay inside the SQL literals. Bounds compare as
        ' text, so "10" sorts before "2".
        Dim fzsxsql As String = "select distinct 辅助属性名称 from KMFZSX " & _
                                 " where Nian=" & FKG.myselfG.NianFen & _
                                 " and 科目代码>='" & Replace(Me.txtMinKM.Text, "'", "''") & "'" & _
                                 " and 科目代码<='" & Replace(Me.txtMaxKM.Text, "'", "''") & "'"
        Dim reader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        reader.DataBind(Me.cbFZSX, fzsxsql)

    End Sub

End Class
