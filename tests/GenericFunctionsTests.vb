''' <summary>
''' Checks shared helper routines: trimming the log file, escaping and filtering input with
''' sanitize_data, and the licence check done by get_license_info. The licence tests build a site
''' with new_site and call get_license_info through on_form, on the form's thread, once i_site_id
''' holds that site's id.
''' </summary>
Public Class GenericFunctionsTests

    <Fact>
    Public Sub the_log_is_trimmed_to_its_newest_lines_once_it_is_too_big()
        Dim log As String = Path.Combine(Application.StartupPath, "FSCollectorAdmin.log")
        ' 20000 numbered lines of about 90 characters each make the file big enough to be trimmed.
        ' The numbers show which lines survive.
        File.WriteAllLines(log, Enumerable.Range(1, 20000).Select(Function(n) "line " & n & New String("x"c, 80)))
        trim_log_file()
        Dim lines As String() = File.ReadAllLines(log)
        Assert.Equal(log_lines_kept, lines.Length)
        Assert.StartsWith("line 20000x", lines.Last())
        Assert.StartsWith("line " & (20001 - log_lines_kept) & "x", lines.First())

        ' A second trim of a file that is already trimmed must leave the line count as it is.
        trim_log_file()
        Assert.Equal(log_lines_kept, File.ReadAllLines(log).Length)
    End Sub

    <Fact>
    Public Sub sanitize_data_doubles_quotes_and_keeps_only_what_an_email_address_holds()
        Dim password As String = "it's"
        sanitize_data(password)
        Assert.Equal("it''s", password)
        Dim email As String = "first.last+tag@example-mail.com' or '1'='1"
        ' With 3 as the second argument, every character outside an email address is dropped
        ' rather than doubled, so quotes, spaces and equals signs vanish.
        sanitize_data(email, 3)
        Assert.Equal("first.last+tag@example-mail.comor11", email)
    End Sub

    Private Function licence_check(ByVal site_id As String) As String
        Dim result As String = ""
        on_form(Sub()
                    form.i_site_id.Text = site_id
                    get_license_info(license_type, license_expiration_date, result)
                End Sub)
        Return result
    End Function

    <Fact>
    Public Sub the_licence_check_refuses_an_account_without_a_licence()
        new_test()
        Dim site_id As String = ""
        on_form(Sub() site_id = new_site())
        Assert.Equal("NOTLICENSED", licence_check(site_id))
    End Sub

    <Fact>
    Public Sub the_licence_check_refuses_when_other_installations_hold_the_licences()
        new_test()
        Dim site_id As String = ""
        on_form(Sub()
                    site_id = new_site()
                    ' A licence row for the site's account, held by another machine name, takes
                    ' the licence, so the check gives MAXCOUNT rather than NOTLICENSED.
                    run_sql("insert into mdp_license values ('A" & site_id & "', 'OTHER-PC', 'FSCA', '" & Environment.UserName & "', 'STANDARD', '2099-12-31')")
                End Sub)
        Assert.Equal("MAXCOUNT", licence_check(site_id))
    End Sub

End Class
