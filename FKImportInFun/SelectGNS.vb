''' <summary>
''' On load, asks for a file with an open dialog, reads it as XML into a DataSet with DTD processing
''' ignored and no resolver, and shows the Context value of the first row of the first table in
''' TextBox1. Cancelling the dialog disposes the form. The import button passes the chosen path to
''' ImportInFun.ImportIn.
''' </summary>
Public Class SelectGNS
    Private sSourseFile As String
    Private Function SelectSourseFile() As Boolean
        Dim openDial As New OpenFileDialog
        If openDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            sSourseFile = openDial.FileName
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub GNSGL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = FKG.myselfG.FKIcon()
        If SelectSourseFile() Then
            Dim ds As New DataSet
            Dim xmlSettings As New Xml.XmlReaderSettings
            xmlSettings.DtdProcessing = Xml.DtdProcessing.Ignore
            xmlSettings.XmlResolver = Nothing
            Using xmlRead As Xml.XmlReader = Xml.XmlReader.Create(sSourseFile, xmlSettings)
                ds.ReadXml(xmlRead)
            End Using
            ' Needs at least one table whose first row has a Context column.
            Me.TextBox1.Text = ds.Tables(0).Rows(0).Item("Context").ToString
        Else
            Dispose()
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnImportin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportin.Click
        Dim ImportInF As New ImportInFun
        ImportInF.ImportIn(0, sSourseFile)
    End Sub
End Class
