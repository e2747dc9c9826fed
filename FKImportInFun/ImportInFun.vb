''' <summary>
''' 导入功能: reads a function written by FKImport.FKImportFun.ImportOut (a DataSet with its schema:
''' GongNengShu, GongNeng, GN_KuCun, GN_GongZi, GN_PZ) and adds it as a new function under iParentID,
''' in the current year, its fields and posting templates tied to the new ID.
''' </summary>
Public Class ImportInFun

    Public Sub ImportIn(ByVal iParentID As Integer, ByVal sFile As String)
        Dim ds As New DataSet
        Dim xmlSettings As New Xml.XmlReaderSettings
        xmlSettings.DtdProcessing = Xml.DtdProcessing.Ignore
        xmlSettings.XmlResolver = Nothing
        Using xmlRead As Xml.XmlReader = Xml.XmlReader.Create(sFile, xmlSettings)
            ds.ReadXml(xmlRead)
        End Using

        Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim rowGNS As DataRow = ds.Tables("GongNengShu").Rows(0)
        rowGNS("ParentID") = iParentID
        rowGNS("Nian") = FKG.myselfG.NianFen
        InsertRow(mdb, "GongNengShu", rowGNS)
        ' the new row is the latest of its name (FreedomCore also finds a saved function by its name)
        Dim iGNSID As Integer = mdb.Reader("select max(ID) from GongNengShu where Context=?", rowGNS("Context")).Tables(0).Rows(0).Item(0)

        For Each sTable As String In New String() {"GongNeng", "GN_KuCun", "GN_GongZi", "GN_PZ"}
            If ds.Tables.Contains(sTable) Then
                For Each row As DataRow In ds.Tables(sTable).Rows
                    row("GNSID") = iGNSID
                    If row.Table.Columns.Contains("Nian") Then row("Nian") = FKG.myselfG.NianFen
                    InsertRow(mdb, sTable, row)
                Next
            End If
        Next
        MsgBox("功能「" & rowGNS("Context").ToString & "」导入完成！", MsgBoxStyle.Information, "提示")
    End Sub

    ''' <summary>Inserts every column of the row but ID (the new row gets its own), values as parameters.</summary>
    Private Sub InsertRow(ByVal mdb As MDBReadWrite.MDBReadWrite, ByVal sTable As String, ByVal row As DataRow)
        Dim sCols As String = ""
        Dim sValues As String = ""
        mdb.oleCommand.Parameters.Clear()
        For Each col As DataColumn In row.Table.Columns
            If String.Compare(col.ColumnName, "ID", True) = 0 Then Continue For
            sCols &= ",[" & col.ColumnName & "]"
            sValues &= ",?"
            mdb.oleCommand.Parameters.AddWithValue(col.ColumnName, row(col))
        Next
        mdb.Write("insert into " & sTable & " (" & sCols.Substring(1) & ") values (" & sValues.Substring(1) & ")")
        mdb.oleCommand.Parameters.Clear()
    End Sub

End Class
