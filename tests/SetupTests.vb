''' <summary>
''' Tests the setup tab: choosing a new profile folder, and the Box account settings and their
''' validation. validate_box_account points FSCA_BOX_ACCOUNT at a local folder, fills the login
''' fields and clicks the validation button. The tests fill that folder with the account's contents.
''' </summary>
Public Class SetupTests

    <Fact>
    Public Sub a_new_profile_folder_is_saved_with_the_profile_files_moved()
        new_test()
        Dim new_profiles As String = new_folder("new profiles")
        Dim upload As String = new_folder("taxes")
        on_form(Sub()
                    Dim site_id As String = new_site()
                    write_profiles({"Taxes", upload, ""})
                    write_history({"ABC-1.pdf", "Taxes"})
                    behind_licence()
                    ' A folder is refused when a profile already uses it or when it does not
                    ' exist. An empty new folder is accepted.
                    Assert.False(call_form("validate_folder_selection", upload))
                    Assert.False(call_form("validate_folder_selection", Path.Combine(work_folder, "missing")))
                    Assert.True(call_form("validate_folder_selection", new_profiles))

                    ' o_previous_profile_folder holds the old location, so saving knows where to
                    ' move the profile and history files from.
                    form.o_previous_profile_folder.Text = form.i_profile_folder.Text
                    form.i_profile_folder.Text = new_profiles
                    click(form.b_save_setup)
                    Assert.True(File.Exists(profile_file()))
                    Assert.True(File.Exists(profile_file("_history")))
                    ' The old folder ends up empty, so the files were moved rather than copied.
                    Assert.Empty(Directory.GetFiles(profile_folder))
                    Assert.Equal(new_profiles, load_xml(config_file).SelectSingleNode("/Configuration/Account[Site_ID='" & site_id & "']/Profile_Folder").InnerText)
                    Assert.Equal(1, count("mdp_client_folder where site_id = '" & site_id & "' and folder_type = 'PROFILE' and client_application = 'FSCA'"))
                    ' The one FSCA profile row holds the new folder, so the old row was replaced,
                    ' not added to.
                    Assert.Equal(1, count("mdp_client_folder where site_id = '" & site_id & "' and folder_type = 'PROFILE' and client_application = 'FSCA' and folder = '" & new_profiles & "'"))
                End Sub)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub with_my_box_account_on_saving_asks_for_all_box_fields()
        new_test()
        ' Yes answers the Box confirmation that saving asks first.
        answers.Enqueue(DialogResult.Yes)
        on_form(Sub()
                    new_site()
                    behind_licence()
                    form.i_use_my_box_account.Checked = True
                    ' Checking the Box account option enables the validation button.
                    Assert.True(form.b_box_account_validation.Enabled)
                    click(form.b_save_setup)
                End Sub)
        Assert.StartsWith("Box.com Confirmation: ", messages.First())
        ' With every Box field empty, the save ends with the required-information message.
        Assert.Equal("Box.com Account Information Required: Since you plan to use your Box.com account, all account settings must contain valid information.  Be sure to validate your account settings to generate an Authorization Ticket ID.", messages.Last())
    End Sub

    Private Sub validate_box_account(ByVal box_account As String, Optional ByVal api_key As String = "key")
        ' The variable stays set in the process after this helper returns.
        Environment.SetEnvironmentVariable("FSCA_BOX_ACCOUNT", box_account)
        on_form(Sub()
                    form.o_box_api_key.Text = api_key
                    form.o_box_login.Text = "box@example.com"
                    form.o_box_password.Text = "box secret"
                    click(form.b_box_account_validation)
                End Sub)
    End Sub

    <Fact>
    Public Sub box_validation_signs_in_and_lists_the_ralnetra_folder()
        new_test()
        Dim box_account As String = new_folder("box")
        Directory.CreateDirectory(Path.Combine(box_account, "RalneTra"))
        ' a.pdf holds 5 bytes, which validation reports as disk used.
        File.WriteAllText(Path.Combine(box_account, "RalneTra", "a.pdf"), "12345")
        validate_box_account(box_account)
        on_form(Sub()
                    Assert.Equal("Validation Successful", form.l_box_validation_status.Text)
                    Assert.NotEqual("", form.o_box_authorization_ticket.Text)
                    Assert.NotEqual("", form.o_box_mydocpublisher_folder_id.Text)
                    Assert.Equal("5", form.o_box_account_disk_used.Text)
                    Assert.NotEqual("", form.o_box_account_disk_available.Text)
                    Assert.Equal({"a.pdf"}, form.o_box_account_files.Items.Cast(Of String))
                End Sub)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub box_validation_fails_without_the_ralnetra_folder()
        new_test()
        ' The folder has no RalneTra subfolder, so validation fails.
        validate_box_account(new_folder("box"))
        on_form(Sub() Assert.Equal("Validation Failed", form.l_box_validation_status.Text))
        Assert.Single(messages, Function(message) message.StartsWith("Missing Box.com Folder: The required 'RalneTra' folder is missing from your Box.com account."))
    End Sub

    <Fact>
    Public Sub box_validation_with_an_empty_field_says_the_account_is_invalid()
        new_test()
        ' An empty API key gives only the invalid-account message, even though the folder also
        ' lacks RalneTra.
        validate_box_account(new_folder("box"), api_key:="")
        on_form(Sub() Assert.Equal("Validation Failed", form.l_box_validation_status.Text))
        Assert.Single(messages, Function(message) message.StartsWith("Invalid Box.com Account: Invalid Box.com account information."))
    End Sub

End Class
