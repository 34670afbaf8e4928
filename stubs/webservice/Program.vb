' Stand-in for the product's web service (dbquery_mdp.aspx), which can't be had here. It listens on
' http://localhost:10269/dbquery/dbquery_mdp.aspx, runs each posted statement (form fields "sql" and
' "sid") on a SQLite database made from schema.sql, and answers with the result as XML:
' <result><row><c>column</c>...</row><row><c>value</c>...</row>...</result>, or <error>text</error>.
' Settings: FSCA_WEBDATA_DB (the database file, default webdata.db beside this program) and
' FSCA_WEBDATA_PREFIX (the address to listen on, default http://localhost:10269/dbquery/).
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml
Imports Mono.Data.Sqlite

Module Program

    Sub Main()
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        Dim db_file As String = If(Environment.GetEnvironmentVariable("FSCA_WEBDATA_DB"), Path.Combine(here, "webdata.db"))
        Dim is_new As Boolean = Not File.Exists(db_file)
        Dim connection As New SqliteConnection("Data Source=" & db_file)
        connection.Open()
        If is_new Then
            Using command As New SqliteCommand(File.ReadAllText(Path.Combine(here, "schema.sql")), connection)
                command.ExecuteNonQuery()
            End Using
        End If
        Dim listener As New HttpListener
        listener.Prefixes.Add(If(Environment.GetEnvironmentVariable("FSCA_WEBDATA_PREFIX"), "http://localhost:10269/dbquery/"))
        listener.Start()
        Console.WriteLine("web service stand-in listening, database " & db_file)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim answer As String
            Using reader As New StreamReader(context.Request.InputStream)
                answer = run_statement(connection, read_form(reader.ReadToEnd()))
            End Using
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(answer)
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    Function read_form(ByVal body As String) As Dictionary(Of String, String)
        Dim form As New Dictionary(Of String, String)
        For Each pair As String In body.Split("&"c)
            Dim parts As String() = pair.Split("="c)
            If parts.Length = 2 Then form(WebUtility.UrlDecode(parts(0))) = WebUtility.UrlDecode(parts(1))
        Next
        Return form
    End Function

    ' The SQL Server forms that SQLite lacks become SQLite's; '[SID]' is bound to the posted site id.
    Function to_sqlite(ByVal sql As String) As String
        sql = Regex.Replace(sql, "\bdbo\.", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "^\s*delete\s+(?!from\s)", "delete from ", RegexOptions.IgnoreCase)
        Return sql.Replace("'[SID]'", "@sid")
    End Function

    Function run_statement(ByVal connection As SqliteConnection, ByVal form As Dictionary(Of String, String)) As String
        Dim output As New StringWriter
        Using writer As New XmlTextWriter(output)
            Try
                Using command As New SqliteCommand(to_sqlite(If(form.ContainsKey("sql"), form("sql"), "")), connection)
                    command.Parameters.AddWithValue("@sid", If(form.ContainsKey("sid"), form("sid"), ""))
                    Using reader As SqliteDataReader = command.ExecuteReader()
                        writer.WriteStartElement("result")
                        If reader.FieldCount > 0 Then
                            writer.WriteStartElement("row")
                            For c As Integer = 0 To reader.FieldCount - 1
                                writer.WriteElementString("c", reader.GetName(c))
                            Next
                            writer.WriteEndElement()
                            While reader.Read()
                                writer.WriteStartElement("row")
                                For c As Integer = 0 To reader.FieldCount - 1
                                    writer.WriteElementString("c", Convert.ToString(reader.GetValue(c)))
                                Next
                                writer.WriteEndElement()
                            End While
                        End If
                        writer.WriteEndElement()
                    End Using
                End Using
            Catch ex As Exception
                Console.WriteLine("statement failed: " & ex.Message)
                Return "<error>" & System.Security.SecurityElement.Escape(ex.Message) & "</error>"
            End Try
        End Using
        Return output.ToString()
    End Function

End Module
