Imports System.Net
Imports System.Xml

''' <summary>
''' The small modal dialog a statement runs in: shown, it posts webdata_sql and the selected site
''' id to webdata_url, reads the answer into webdata_functions and closes itself.
''' </summary>
Public Class webdata
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "Connecting..."
        Me.Size = New Size(260, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
    End Sub

    ' Each ShowDialog shows the form again: the statement runs once the dialog's loop has started.
    Private Sub webdata_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.BeginInvoke(New MethodInvoker(AddressOf run_and_close))
    End Sub

    Private Sub run_and_close()
        run_statement()
        Me.Close()
    End Sub

    Private Sub run_statement()
        webdata_rowcnt = 0
        webdata_fields = New String(0, 0) {}
        Try
            Dim client As New WebClient
            Dim request As New Specialized.NameValueCollection
            request.Add("sql", webdata_sql)
            request.Add("sid", frmMainPage.i_site_id.Text)
            Dim answer As New XmlDocument
            answer.XmlResolver = Nothing
            answer.LoadXml(System.Text.Encoding.UTF8.GetString(client.UploadValues(webdata_url, request)))
            If answer.DocumentElement.Name = "error" Then
                mdp_log(product_id & ", Web Data", "Statement failed:  " & answer.DocumentElement.InnerText)
                Exit Sub
            End If
            Dim rows As XmlNodeList = answer.GetElementsByTagName("row")
            If rows.Count < 2 Then Exit Sub
            Dim fields(rows.Count - 1, rows(0).ChildNodes.Count - 1) As String
            For r As Integer = 0 To rows.Count - 1
                For c As Integer = 0 To rows(r).ChildNodes.Count - 1
                    fields(r, c) = rows(r).ChildNodes(c).InnerText
                Next
            Next
            webdata_fields = fields
            webdata_rowcnt = rows.Count
        Catch ex As Exception
            mdp_log(product_id & ", Web Data", "Web service not reached:  " & ex.Message)
        End Try
    End Sub

End Class
