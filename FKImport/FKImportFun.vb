''' <summary>
''' 导出功能: writes one function (its GongNengShu row, its fields in GongNeng and its posting
''' templates GN_KuCun, GN_GongZi, GN_PZ) to an XML file that FKImportInFun.SelectGNS reads back:
''' a DataSet with its schema, GongNengShu first (SelectGNS shows Tables(0).Rows(0)("Context")).
''' </summary>
Public Class FKImportFun

    Public Sub ImportOut(ByVal iGNSID As Integer)
        Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim ds As New DataSet("GongNeng")
        Dim sTables() As String = {"GongNengShu", "GongNeng", "GN_KuCun", "GN_GongZi", "GN_PZ"}
        For Each sTable As String In sTables
            Dim dt As DataTable = mdb.Reader("select * from " & sTable & " where " & If(sTable = "GongNengShu", "ID=", "GNSID=") & iGNSID).Tables(0).Copy()
            dt.TableName = sTable
            ds.Tables.Add(dt)
        Next
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim saveDial As New SaveFileDialog
        saveDial.Filter = "功能文件(*.xml)|*.xml|所有文件(*.*)|*.*"
        saveDial.FileName = ds.Tables(0).Rows(0).Item("Context").ToString & ".xml"
        If saveDial.ShowDialog() <> DialogResult.OK Then Exit Sub
        ds.WriteXml(saveDial.FileName, XmlWriteMode.WriteSchema)
        MsgBox("功能导出完成！", MsgBoxStyle.Information, "提示")
    End Sub

End Class
