''' <summary>
''' Tests the profile tab once the licence check has passed. It covers loading profiles and history,
''' saving a profile, refusing bad names, blank or reused folders and categories past the view
''' limit, and deleting a profile. Each test builds a site with new_site, may write the profile and
''' history files, and then runs behind_licence. profile_file builds its path from i_profile_folder,
''' i_site_id and the user name, so it is only right once those fields are set. Queued answers reply
''' to confirmation dialogs.
''' </summary>
Public Class ProfileTests

    <Fact>
    Public Sub behind_the_licence_check_the_profiles_load_and_the_working_tabs_are_added()
        new_test()
        on_form(Sub()
                    Dim site_id As String = new_site()
                    write_profiles({"Taxes", new_folder("taxes"), ""})
                    write_history({"ABC-1.pdf", "Taxes"})
                    behind_licence()
                    ' i_profile_folder comes from the Profile_Folder that new_site wrote into the
                    ' configuration.
                    Assert.Equal(profile_folder, form.i_profile_folder.Text)
                    Assert.Equal({"Taxes"}, form.i_category.Items.Cast(Of String))
                    ' Without the bundle programs the process tab is left out, leaving five tabs
                    ' in this order.
                    Assert.Equal({form.profiles_tab, form.delete_tab, form.setup_tab, form.web_site_tab, form.login_tab}, form.o_tabs.TabPages.Cast(Of TabPage))
                    ' Loading records the profile folder once for the FSCA client.
                    Assert.Equal(1, count("mdp_client_folder where site_id = '" & site_id & "' and folder_type = 'PROFILE' and client_application = 'FSCA' and folder = '" & profile_folder & "'"))
                End Sub)
    End Sub

    <Fact>
    Public Sub in_bundle_mode_the_process_documents_tab_is_added()
        new_test()
        bundle_mode()
        on_form(Sub()
                    new_site()
                    behind_licence()
                    ' With the programs present, the process tab sits third, at index 2 where
                    ' behind_licence inserts it.
                    Assert.Equal({form.profiles_tab, form.delete_tab, form.process_documents_tab, form.setup_tab, form.web_site_tab, form.login_tab}, form.o_tabs.TabPages.Cast(Of TabPage))
                End Sub)
    End Sub

    <Fact>
    Public Sub a_profile_is_saved_to_the_profile_file_and_loaded_by_picking_its_category()
        new_test()
        Dim upload As String = new_folder("upload")
        on_form(Sub()
                    new_site()
                    behind_licence()
                    form.i_category.Text = "Taxes 2026"
                    form.i_src_folder.Text = upload
                    form.i_display_start.Text = "Immediately"
                    form.i_display_end.Text = "Does Not Expire"
                    click(form.b_profile_update)
                    Assert.Equal({"Profile Update: This profile update is complete."}, messages)
                    Dim profile As XmlNode = load_xml(profile_file()).SelectSingleNode("/Library/Profile[Category='Taxes 2026']")
                    Assert.Equal(upload, profile("Upload_Folder").InnerText)
                    ' With i_sync_folder left untouched, Sync_Folder is saved as Y and no delete
                    ' folder is needed.
                    Assert.Equal("Y", profile("Sync_Folder").InnerText)

                    form.i_category.Text = ""
                    ' Clearing the text and then selecting the category runs the selection
                    ' handler, which fills the fields back from the saved profile.
                    form.i_category.SelectedIndex = form.i_category.Items.IndexOf("Taxes 2026")
                    Assert.Equal(upload, form.i_src_folder.Text)
                    Assert.Equal("Immediately", form.i_display_start.Text)
                    Assert.Equal("Does Not Expire", form.i_display_end.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub a_profile_name_with_special_characters_is_refused()
        new_test()
        on_form(Sub()
                    new_site()
                    behind_licence()
                    ' The hyphen fails the letters-and-digits rule. A space passes, as the save of
                    ' Taxes 2026 shows.
                    form.i_category.Text = "Tax-2026"
                    form.i_src_folder.Text = new_folder("upload")
                    click(form.b_profile_update)
                End Sub)
        Assert.Equal({"Invalid Profile Name: The profile name can only contain numbers and letters.  Special characters are invalid."}, messages)
    End Sub

    <Fact>
    Public Sub blank_folders_are_refused()
        new_test()
        on_form(Sub()
                    new_site()
                    behind_licence()
                    form.i_category.Text = "Bills"
                    ' Unchecking sync requires a delete folder as well, so with both folder boxes
                    ' empty the save is refused. Last is used because earlier boxes may appear
                    ' first.
                    form.i_sync_folder.Checked = False
                    click(form.b_profile_update)
                End Sub)
        Assert.Equal("Blank Folders: Both the upload and delete folders are blank." & vbCrLf & vbCrLf & "Please select a folder location for both.", messages.Last())
    End Sub

    <Fact>
    Public Sub a_folder_that_another_profile_uses_is_refused()
        new_test()
        Dim taxes_upload As String = new_folder("taxes")
        Dim taxes_delete As String = new_folder("taxes deleted")
        on_form(Sub()
                    new_site()
                    write_profiles({"Taxes", taxes_upload, taxes_delete})
                    behind_licence()
                    form.i_category.Text = "Bills"
                    form.i_sync_folder.Checked = False
                    ' Drops any message boxes from the setup so the assertion sees only the save's
                    ' result.
                    messages.Clear()
                    ' Upper-casing the path shows that the folder comparison ignores case.
                    form.i_src_folder.Text = taxes_upload.ToUpper()
                    form.i_delete_folder.Text = new_folder("bills deleted")
                    form.i_display_start.Text = "Immediately"
                    form.i_display_end.Text = "Does Not Expire"
                    click(form.b_profile_update)
                    Assert.Equal({"Invalid Folder Selection: The upload folder you have selected has already been used in another profile." & vbCrLf & vbCrLf & "Please select another folder location."}, messages)

                    messages.Clear()
                    form.i_src_folder.Text = new_folder("bills")
                    form.i_delete_folder.Text = taxes_delete
                    click(form.b_profile_update)
                    Assert.Equal({"Invalid Folder Selection: The delete folder you have selected has already been used in another profile." & vbCrLf & vbCrLf & "Please select another folder location."}, messages)
                    ' Neither refused save wrote a Bills profile.
                    Assert.Null(load_xml(profile_file()).SelectSingleNode("/Library/Profile[Category='Bills']"))
                End Sub)
    End Sub

    <Fact>
    Public Sub a_new_category_past_the_maximum_view_count_is_refused()
        new_test()
        on_form(Sub()
                    ' A limit of 1, with one view already present, means any new category is over
                    ' the limit.
                    Dim site_id As String = new_site(max_view_count:=1)
                    run_sql("insert into mdp_view values ('" & site_id & "', 'Taxes', 'Live')")
                    behind_licence()
                    form.i_category.Text = "Bills"
                    ' The check runs when the category box is left and blanks the text when it
                    ' refuses.
                    leave(form.i_category)
                    Assert.Equal("", form.i_category.Text)
                End Sub)
        Assert.Single(messages, Function(message) message.StartsWith("Maximum View Count Reached: The maximum number of web site views has been reached."))
    End Sub

    <Fact>
    Public Sub deleting_a_profile_marks_its_documents_and_drops_it_with_its_history()
        new_test()
        ' Yes answers the delete confirmation.
        answers.Enqueue(DialogResult.Yes)
        on_form(Sub()
                    Dim site_id As String = new_site()
                    write_profiles({"Taxes", new_folder("taxes"), ""}, {"Bills", new_folder("bills"), ""})
                    write_history({"ABC-1.pdf", "Taxes"}, {"XYZ-1.pdf", "Bills"})
                    run_sql("insert into mdp_document (site_id, category_name, file_name) values ('" & site_id & "', 'Taxes', 'ABC-1.pdf'), ('" & site_id & "', 'Bills', 'XYZ-1.pdf')")
                    behind_licence()
                    form.i_category.SelectedIndex = form.i_category.Items.IndexOf("Taxes")
                    click(form.b_profile_delete_2)
                    ' The Taxes document is marked ready to delete, inactive and hidden. The Bills
                    ' document keeps ready_to_delete = N.
                    Assert.Equal(1, count("mdp_document where site_id = '" & site_id & "' and category_name = 'Taxes' and ready_to_delete = 'Y' and active = 'N' and display = 'N'"))
                    Assert.Equal(1, count("mdp_document where site_id = '" & site_id & "' and ready_to_delete = 'N'"))
                    Assert.Equal({"Bills"}, load_xml(profile_file()).SelectNodes("/Library/Profile/Category").Cast(Of XmlNode).Select(Function(node) node.InnerText))
                    ' The history keeps only entries of the remaining category, read from their
                    ' MDP_Name attributes.
                    Assert.Equal({"XYZ-1.pdf"}, load_xml(profile_file("_history")).SelectNodes("/History/File/@MDP_Name").Cast(Of XmlNode).Select(Function(node) node.Value))
                    Assert.Equal({"Bills"}, form.i_category.Items.Cast(Of String))
                End Sub)
        Assert.Equal("Profile Deleted: The selected profile has been deleted.", messages.Last())
    End Sub

End Class
