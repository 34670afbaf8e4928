Imports System.IO

''' <summary>
''' Colours, log, query helpers, product and licence shared by the forms.
''' </summary>
Module generic_functions

    Public button_background_normal As Color = Color.WhiteSmoke
    Public button_background_updated As Color = Color.Orange
    Public panel_background_normal As Color = Color.Gainsboro
    Public tab_body_background_normal As Color = Color.LightSteelBlue

    Public product_id As String = "FSCA"
    Public license_type As String = ""
    Public license_expiration_date As Date
    Public license_sw As String = ""

    ' The log is trimmed to its newest log_lines_kept lines once it is larger than max_log_size bytes.
    Public max_log_size As Long = 1048576
    Public log_lines_kept As Integer = 5000

    Private query_random As New Random

    Private Function log_file() As String
        Return Application.StartupPath & "\FSCollectorAdmin.log"
    End Function

    Public Sub mdp_log(ByVal title As String, ByVal message As String)
        Try
            File.AppendAllText(log_file(), Format(Now, "yyyy-MM-dd HH:mm:ss") & "  " & title & "  " & message & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub trim_log_file()
        Try
            If File.Exists(log_file()) AndAlso FileLen(log_file()) > max_log_size Then
                Dim lines As String() = File.ReadAllLines(log_file())
                Dim first As Integer = Math.Max(0, lines.Length - log_lines_kept)
                File.WriteAllLines(log_file(), lines.Skip(first).ToArray())
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' An always true condition with a random number in it, e.g. "4711 = 4711".
    ''' </summary>
    Public Function random_and_for_query() As String
        Dim number As Integer = query_random.Next(1000, 10000)
        Return number & " = " & number
    End Function

    ''' <summary>
    ''' Makes the value fit inside a quoted SQL literal. Kind 3 is an e-mail address: only what an
    ''' address holds is kept.
    ''' </summary>
    Public Sub sanitize_data(ByRef value As String, Optional ByVal kind As Integer = 0)
        If kind = 3 Then
            Dim kept As String = ""
            For Each c As Char In value
                If Char.IsLetterOrDigit(c) Or InStr("@.-_+", c) > 0 Then kept = kept & c
            Next
            value = kept
        Else
            value = Replace(value, "'", "''")
        End If
    End Sub

    Public Sub get_product_info(ByRef product_id As String, ByRef product_name As String)
        If frmMainPage.all_exe_in_one_folder() = True Then
            product_id = "FSB"
            product_name = "File Share Collector Bundle"
        Else
            product_id = "FSCA"
            product_name = "File Share Collector Admin"
        End If
    End Sub

    ''' <summary>
    ''' "OK" when the site's account holds a licence of this product for this computer and Windows
    ''' user; "NOTLICENSED" when it holds none of the product; "MAXCOUNT" when other installations
    ''' hold them all.
    ''' </summary>
    Public Sub get_license_info(ByRef license_type As String, ByRef expiration_date As Date, ByRef license_sw As String)
        Dim product_licenses As Integer = 0
        license_sw = "NOTLICENSED"
        webdata_sql = "SELECT *,'[" & Now & "]' as ROWDATE,'[ROWEND]' as ROWEND from mdp_license " &
            "where account_id = (select account_id from mdp_site where site_id = '[SID]') and " & random_and_for_query()
        webdata.ShowDialog()
        For i As Integer = 1 To webdata_rowcnt - 1
            If webdata_fields(i, get_column_id("product_id")) = product_id Then
                product_licenses += 1
                If webdata_fields(i, get_column_id("computer_id")) = Environment.MachineName And
                        webdata_fields(i, get_column_id("license_id")) = Environment.UserName Then
                    license_type = webdata_fields(i, get_column_id("license_type"))
                    expiration_date = webdata_fields(i, get_column_id("expiration_date"))
                    license_sw = "OK"
                    Exit Sub
                End If
            End If
        Next
        If product_licenses > 0 Then license_sw = "MAXCOUNT"
    End Sub

End Module
