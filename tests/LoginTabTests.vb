''' <summary>
''' Drives the login tab: picking a remembered site, the account and demo request buttons, and the
''' Help menu. Message boxes are caught in messages. Pages handed to the shell are caught by scripts
''' that trap_shell writes under the working folder and that shell_log reads back. webdata_url
''' decides whether a request reports development mode or opens the portal page.
''' </summary>
Public Class LoginTabTests

    <Fact>
    Public Sub a_remembered_site_is_listed_and_picking_it_fills_the_account()
        new_test()
        Dim site_id As String = ""
        on_form(Sub()
                    site_id = new_site()
                    ' get_site_id_list reads the config_file that new_site just wrote, so the new
                    ' id is among the items. Picking it fills the account fields with the
                    ' decrypted stored credentials.
                    call_form("get_site_id_list", config_file)
                    form.i_account_id.Text = ""
                    form.i_account_password.Text = ""
                    form.i_site_id.SelectedIndex = form.i_site_id.Items.IndexOf(site_id)
                    Assert.Equal("user@example.com", form.i_account_id.Text)
                    Assert.Equal("secret", form.i_account_password.Text)
                    Assert.Equal("Site " & site_id, form.l_site_name.Text)
                    Assert.Empty(messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub a_site_without_account_says_so()
        new_test()
        ' A configuration with no Account element means the selected id has no stored credentials.
        File.WriteAllText(config_file, "<?xml version=""1.0""?><Configuration />")
        on_form(Sub()
                    ' Adding the id and selecting it runs the selection handler with no matching
                    ' account.
                    form.i_site_id.Items.Add("111")
                    form.i_site_id.SelectedIndex = form.i_site_id.Items.IndexOf("111")
                    Assert.Equal({"No Account Information: No account information found for the specified site id."}, messages)
                End Sub)
    End Sub

    <Fact>
    Public Sub account_requests_say_development_mode_with_the_development_url()
        new_test()
        on_form(Sub()
                    form.i_account_id.Text = "user@example.com"
                    click(form.bb_request_my_account)
                    click(form.b_send_password_2)
                End Sub)
        ' With the default development URL, each button gives one message box and nothing goes to
        ' the shell.
        Assert.Equal(2, messages.Count)
        Assert.All(messages, Sub(message) Assert.EndsWith(": In development mode.", message))
    End Sub

    <Fact>
    Public Sub account_requests_hand_the_password_page_to_the_shell_with_the_production_url()
        new_test()
        ' The production URL makes the request open the password page instead of reporting
        ' development mode.
        webdata_functions.webdata_url = production_url
        ' Mono looks the quoted name up with its quotes doubled.
        Dim page As String = """""http://www.portalhost.example/sendpw.aspx?b_submit=Y&email_address=user%40example.com"""""
        trap_shell(page)
        on_form(Sub()
                    form.i_site_id.Text = "222"
                    form.i_account_id.Text = "user@example.com"
                    click(form.bb_request_my_account)
                End Sub)
        Assert.Equal({page}, shell_log())
    End Sub

    <Fact>
    Public Sub account_requests_ask_for_the_email_address_when_it_is_empty()
        new_test()
        webdata_functions.webdata_url = production_url
        on_form(Sub()
                    form.i_account_id.Text = ""
                    ' b_send_password checks for an address before anything else, so an empty
                    ' account field gives only this message.
                    click(form.b_send_password)
                End Sub)
        Assert.Equal({"Email Address Required: To request your password, you must enter a valid PriveLio email Address."}, messages)
    End Sub

    <Fact>
    Public Sub request_demo_account_hands_the_demo_page_to_the_shell()
        new_test()
        ' The URL becomes a path relative to the working folder, where the trap script logs its
        ' own path when it runs.
        trap_shell("http://localhost:10269/senddemoaccount.aspx")
        on_form(Sub() click(form.bb_request_demo_account))
        Assert.Equal({"http://localhost:10269/senddemoaccount.aspx"}, shell_log())
    End Sub

    Private Sub click_menu(ByVal menu As String, ByVal item As String)
        ' Captions include the & accelerator marks, so callers pass them as shown. First throws
        ' when no caption matches.
        on_form(Sub() form.Menu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = menu).MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = item).PerformClick())
    End Sub

    <Fact>
    Public Sub help_about_shows_the_about_dialog()
        new_test()
        click_menu("&Help", "&About")
        ' The About dialog is recorded by its caption, built from the application title.
        Assert.Equal({"About " & Global.FSCollectorAdmin.My.MyProject.Application.Info.Title}, messages)
    End Sub

    <Fact>
    Public Sub help_contents_hands_the_help_file_to_the_shell()
        new_test()
        trap_shell("FSCAHelp.pdf")
        click_menu("&Help", "&Help Contents")
        Assert.Equal({"FSCAHelp.pdf"}, shell_log())
        ' Opening the help file raises no message box.
        Assert.Empty(messages)
    End Sub

End Class
