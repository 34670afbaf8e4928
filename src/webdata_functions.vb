''' <summary>
''' The state of the web service client: the statement to run, and the answer read by webdata.
''' Row 0 of webdata_fields holds the column names, rows 1 to webdata_rowcnt - 1 the values;
''' webdata_rowcnt is 0 when a statement returned no rows.
''' </summary>
Module webdata_functions

    ' The setting FSCA_WEBDATA_URL points the program at another web service.
    Public webdata_url As String = If(Environment.GetEnvironmentVariable("FSCA_WEBDATA_URL"), "http://www.PriveLio.com/dbquery/dbquery_mdp.aspx")
    Public webdata_sql As String = ""
    Public webdata_rowcnt As Integer = 0
    Public webdata_fields(,) As String

    Public Function get_column_id(ByVal column_name As String) As Integer
        For c As Integer = 0 To webdata_fields.GetUpperBound(1)
            If LCase(webdata_fields(0, c)) = LCase(column_name) Then Return c
        Next
        Return -1
    End Function

End Module
