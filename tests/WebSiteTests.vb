''' <summary>
''' Drives the form with on_form and click, trapping each expected shell launch with trap_shell
''' before the click and reading launches back from shell_log. The first test fills site, account
''' and password, then checks that eight administrator and contributor buttons each open the
''' autologin page whose query decrypts to "site|account|password|page". Setting webdata_url to
''' production_url switches that page to the HTTPS host. The second test seeds two licence rows for
''' one account and checks that deactivation removes only this machine's row and folder and leaves
''' just the login tab.
''' </summary>
Public Class WebSiteTests

    <Fact>
    Public Sub each_web_site_button_opens_autologin_with_the_encrypted_account_and_page()
        new_test()
        Dim buttons As New Dictionary(Of String, String)
        on_form(Sub()
                    form.i_site_id.Text = "333"
                    form.i_account_id.Text = "user@example.com"
                    form.i_account_password.Text = "secret"
                    ' Keyed by control Name so the loop can find each button again; two buttons
                    ' may share a page, such as both my account buttons.
                    buttons = New Dictionary(Of Button, String) From {
                        {form.b_web_site_my_account, "/myaccount.aspx"}, {form.b_web_site_account_status, "/admin/account_status.aspx"},
                        {form.b_web_site_billing, "/admin/billing.aspx"}, {form.b_web_site_view_list, "/admin/view_list.aspx"},
                        {form.b_web_site_document_list, "/admin/document.aspx"}, {form.b_web_site_myaccount_contributor, "/myaccount.aspx"},
                        {form.b_web_site_account_status_contributor, "/admin/account_status.aspx"}, {form.b_web_site_view_list_contributor, "/admin/view_list.aspx"}
                    }.ToDictionary(Function(button) button.Key.Name, Function(button) button.Value)
                End Sub)
        Dim clicked As Integer = 0
        For Each button As KeyValuePair(Of String, String) In buttons
            Dim query As String = encrypt("333|user@example.com|secret|" & button.Value)
            trap_shell("http://localhost:10269/admin/autologin.aspx?" & query)
            ' Controls.Find searches nested controls in both panels, and First fails if neither
            ' panel has the name.
            on_form(Sub() click(form.p_web_site_administrator.Controls.Find(button.Key, True).Concat(form.p_web_site_contributor.Controls.Find(button.Key, True)).First()))
            clicked += 1
            Dim opened As String = shell_log(clicked).Last()
            Assert.StartsWith("http://localhost:10269/admin/autologin.aspx?", opened)
            ' Decrypting the text after the first "?" checks the field order, not only the prefix.
            Assert.Equal("333|user@example.com|secret|" & button.Value, decrypt(opened.Substring(opened.IndexOf("?") + 1)))
        Next
        Assert.Equal(8, shell_log(8).Length)

        ' With the production address the page goes over HTTPS.
        webdata_functions.webdata_url = production_url
        Dim production_page As String = "https://www.portalhost.example/admin/autologin.aspx?" & encrypt("333|user@example.com|secret|/myaccount.aspx")
        trap_shell(production_page)
        on_form(Sub() click(form.b_web_site_my_account))
        Assert.Equal(production_page, shell_log(9).Last())
    End Sub

    <Fact>
    Public Sub deactivating_deletes_this_installations_licence_and_folders_and_removes_the_working_tabs()
        new_test()
        ' Yes is queued before the click to answer the single confirmation prompt checked at the
        ' end.
        answers.Enqueue(DialogResult.Yes)
        on_form(Sub()
                    Dim site_id As String = new_site()
                    behind_licence()
                    ' The OTHER-PC row shares the account, so the assertions show deletion goes by
                    ' computer, not account.
                    run_sql("insert into mdp_license values ('A" & site_id & "', '" & Environment.MachineName & "', 'FSCA', '" & Environment.UserName & "', 'STANDARD', '2099-12-31'), " &
                            "('A" & site_id & "', 'OTHER-PC', 'FSCA', '" & Environment.UserName & "', 'STANDARD', '2099-12-31')")
                    ' The folder row must exist beforehand for the zero count after deactivation
                    ' to mean anything.
                    Assert.Equal(1, count("mdp_client_folder where site_id = '" & site_id & "' and client_application = 'FSCA'"))
                    click(form.b_deactivate_2)
                    Assert.Equal(1, count("mdp_license where account_id = 'A" & site_id & "'"))
                    Assert.Equal(1, count("mdp_license where account_id = 'A" & site_id & "' and computer_id = 'OTHER-PC'"))
                    Assert.Equal(0, count("mdp_client_folder where site_id = '" & site_id & "' and client_application = 'FSCA'"))
                    Assert.Equal({form.login_tab}, form.o_tabs.TabPages.Cast(Of TabPage))
                End Sub)
        Assert.Equal({"Deactivate License: Are you sure you want to deactivate this license?"}, messages)
    End Sub

End Class
