''' <summary>
''' Checks logging in with b_login_2. Right credentials reach the licence check and store the
''' account encrypted in config_file, and wrong ones store nothing. The tests also check that
''' editing the email hides the working tabs, and how site messages and a system lockout affect
''' login. log_in empties the configuration first, so any Account found afterwards was written by
''' the login itself.
''' </summary>
Public Class LoginTests

    Private Sub log_in(ByVal site_id As String, ByVal email As String, ByVal password As String)
        File.WriteAllText(config_file, "<?xml version=""1.0""?><Configuration />")
        on_form(Sub()
                    form.i_site_id.Text = site_id
                    form.i_account_id.Text = email
                    form.i_account_password.Text = password
                    click(form.b_login_2)
                End Sub)
    End Sub

    <Fact>
    Public Sub right_credentials_reach_the_licence_check_and_remember_the_account_encrypted()
        new_test()
        log_in("802682405", "demo@example.com", "demo")

        ' The login reaches the licence check, which refuses, yet the account is saved all the
        ' same.
        Assert.Contains("Not Licensed: You are not licensed to use this product in standalone mode.  Please check with support@vendor.example if you feel this message is being displayed in error.", messages)
        Dim account As XmlNode = load_xml(config_file).SelectSingleNode("/Configuration/Account[Site_ID='802682405']")
        Assert.Equal("Demo Site", account("Site_Name").InnerText)
        ' The stored User_ID differs from the plain address and decrypts back to it with the same
        ' RijndaelSimple settings, so it is held encrypted.
        Assert.NotEqual("demo@example.com", account("User_ID").InnerText)
        Assert.Equal("demo@example.com", decrypt(account("User_ID").InnerText))
        Assert.Equal("demo", decrypt(account("User_Password").InnerText))
        on_form(Sub() Assert.Equal("User, Demo", form.i_name.Text))
    End Sub

    <Fact>
    Public Sub wrong_credentials_say_invalid_login()
        new_test()
        log_in("802682405", "demo@example.com", "wrong")

        Assert.Equal({"Invalid Credentials: Invalid login.  Please check your account credentials and try again."}, messages)
        ' A failed login writes no Account element into the emptied configuration.
        Assert.Null(load_xml(config_file).SelectSingleNode("/Configuration/Account"))
    End Sub

    <Fact>
    Public Sub editing_the_email_and_leaving_the_field_hides_the_working_tabs()
        new_test()
        on_form(Sub()
                    ' The two working tabs are added first so that their removal can be seen. Only
                    ' the login tab should remain.
                    form.o_tabs.TabPages.Add(form.profiles_tab)
                    form.o_tabs.TabPages.Add(form.setup_tab)
                    form.i_account_id.Text = "someone@example.com"
                    leave(form.i_account_id)
                    Assert.Equal(1, form.o_tabs.TabPages.Count)
                    ' o_login_credentials_changed must end unchecked once the field is left.
                    Assert.False(form.o_login_credentials_changed.Checked)
                End Sub)
    End Sub

    <Fact>
    Public Sub a_site_message_that_is_not_shown_stays_active_and_a_system_lockout_stops_login()
        new_test()
        on_form(Sub()
                    Dim site_id As String = new_site()
                    run_sql("insert into mdp_user_message (site_id, message) values ('" & site_id & "', 'Your site moves tonight.')")
                    ' The message box shows, and the message is turned off, only when the program has
                    ' no command line arguments; the test runner has some.
                    click(form.b_login_2)
                    Assert.Single(messages, Function(message) message.StartsWith("Not Licensed: "))
                    ' The site message stays active, giving a count of 1, because it was never
                    ' shown.
                    Assert.Equal(1, count("mdp_user_message where site_id = '" & site_id & "' and active = 'Y'"))

                    messages.Clear()
                    ' A SYSTEM message with user_lockout = Y stops the login before the licence
                    ' check, so no message box appears.
                    run_sql("insert into mdp_user_message (site_id, message, user_lockout) values ('SYSTEM', 'Closed for maintenance.', 'Y')")
                    Try
                        click(form.b_login_2)
                    Finally
                        ' Finally turns the lockout off even if the click throws, so it cannot
                        ' block logins in later tests that share the same data.
                        run_sql("update mdp_user_message set active = 'N' where site_id = 'SYSTEM'")
                    End Try
                    Assert.Empty(messages)
                End Sub)
    End Sub

End Class
