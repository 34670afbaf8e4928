''' <summary>
''' Tests of the main form's Delete tab, run through FormDriver. Each test calls new_test for a
''' fresh working folder and cleared message and answer lists, then runs its steps on the form's UI
''' thread with on_form. uploaded_files fills the shared fields site_id and upload, which later
''' steps reuse, so it runs first inside the same action. Dialog answers are queued before on_form
''' and taken in order; a box with no queued answer gets OK. Results are read back through count,
''' the history XML and the form's own controls.
''' </summary>
Public Class DeleteTabTests

    Private site_id As String
    Private upload As String

    ''' <summary>A site behind the licence check with two uploaded Taxes files and one Bills file.</summary>
    Private Sub uploaded_files()
        site_id = new_site()
        upload = new_folder("upload")
        write_profiles({"Taxes", new_folder("taxes"), ""}, {"Bills", new_folder("bills"), ""})
        write_history({"ABC-1.pdf", "Taxes"}, {"DEF-1.pdf", "Taxes"}, {"XYZ-1.pdf", "Bills"})
        ' Only the two Taxes files get mdp_document rows; XYZ-1.pdf of Bills has none, and the
        ' tests work in the Taxes category.
        run_sql("insert into mdp_document (site_id, category_name, file_name) values ('" & site_id & "', 'Taxes', 'ABC-1.pdf'), ('" & site_id & "', 'Taxes', 'DEF-1.pdf')")
        ' Registers upload as the DOCUMENT folder of this computer and Windows user, the folder
        ' where later tests drop files that must block a deletion.
        run_sql("insert into mdp_client_folder (site_id, computer_id, security_id, folder, client_application, folder_type) values ('" & site_id & "', '" &
                Environment.MachineName & "', '" & Environment.UserName & "', '" & upload & "', 'FSC', 'DOCUMENT')")
        behind_licence()
        form.o_tabs.SelectedTab = form.delete_tab
        ' Selects Taxes by its item index; if Taxes were missing, IndexOf gives -1 and the
        ' selection is cleared.
        form.i_category_delete.SelectedIndex = form.i_category_delete.Items.IndexOf("Taxes")
    End Sub

    <Fact>
    Public Sub a_category_lists_its_uploaded_files_and_a_file_shows_its_details()
        new_test()
        on_form(Sub()
                    uploaded_files()
                    ' Only the Taxes history entries are listed, in history order; XYZ-1.pdf of
                    ' Bills is left out.
                    Assert.Equal({"ABC-1.pdf", "DEF-1.pdf"}, form.i_uploaded_file_list.Items.Cast(Of String))
                    ' Index 1 is DEF-1.pdf, so the labels must show the second entry's details,
                    ' not the first's.
                    form.i_uploaded_file_list.SelectedIndex = 1
                    Assert.Equal("original DEF-1.pdf", form.l_original_file_name.Text)
                    Assert.Equal("1024", form.l_file_size.Text)
                    Assert.Equal("2026-12-01", form.l_date_time_stamp.Text)
                    Assert.Equal("/source", form.l_original_source.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub deleting_a_document_marks_it_and_removes_its_history_entry()
        new_test()
        ' Answers the delete confirmation with Yes; any later box gets OK.
        answers.Enqueue(DialogResult.Yes)
        on_form(Sub()
                    uploaded_files()
                    ' A file without "-" in the upload folder is no pending transaction.
                    File.WriteAllText(Path.Combine(upload, "notes.pdf"), "not uploaded")
                    ' Index 0 is ABC-1.pdf.
                    form.i_uploaded_file_list.SelectedIndex = 0
                    click(form.b_delete_document_2)
                    ' The document row is kept and only marked: ready_to_delete Y with active and
                    ' display N.
                    Assert.Equal(1, count("mdp_document where site_id = '" & site_id & "' and file_name = 'ABC-1.pdf' and ready_to_delete = 'Y' and active = 'N' and display = 'N'"))
                    ' DEF-1.pdf is untouched: exactly one row of the site is still unmarked.
                    Assert.Equal(1, count("mdp_document where site_id = '" & site_id & "' and ready_to_delete = 'N'"))
                    ' Only ABC-1.pdf leaves the history; the Bills entry stays, and the remaining
                    ' order is kept.
                    Assert.Equal({"DEF-1.pdf", "XYZ-1.pdf"}, load_xml(profile_file("_history")).SelectNodes("/History/File/@MDP_Name").Cast(Of XmlNode).Select(Function(node) node.Value))
                    Assert.Equal({"DEF-1.pdf"}, form.i_uploaded_file_list.Items.Cast(Of String))
                End Sub)
    End Sub

    <Fact>
    Public Sub a_document_with_a_file_waiting_in_the_upload_folder_is_not_deleted()
        new_test()
        answers.Enqueue(DialogResult.Yes)
        on_form(Sub()
                    uploaded_files()
                    ' ABC-2.pdf has the same part before "-" as ABC-1.pdf, which the test treats
                    ' as a pending transaction for that document.
                    File.WriteAllText(Path.Combine(upload, "ABC-2.pdf"), "waiting")
                    form.i_uploaded_file_list.SelectedIndex = 0
                    click(form.b_delete_document_2)
                    Assert.Equal(0, count("mdp_document where site_id = '" & site_id & "' and ready_to_delete = 'Y'"))
                    ' All three history entries survive the refused deletion.
                    Assert.Equal(3, load_xml(profile_file("_history")).SelectNodes("/History/File").Count)
                End Sub)
        ' Read after on_form returns: the last box recorded, as "caption: text", is the
        ' pending-transaction warning.
        Assert.Equal("Pending File Transaction: This file cannot be processed.  There is a pending transaction for the same file name (ABC-1.pdf).", messages.Last())
    End Sub

    <Fact>
    Public Sub refresh_lists_the_history_file_again()
        new_test()
        on_form(Sub()
                    uploaded_files()
                    ' After the refresh the list holds only GHI-1.pdf, so it is rebuilt from the
                    ' file rather than added to.
                    write_history({"GHI-1.pdf", "Taxes"})
                    click(form.b_refresh_uploaded_file_list)
                    Assert.Equal({"GHI-1.pdf"}, form.i_uploaded_file_list.Items.Cast(Of String))
                End Sub)
    End Sub

    <Fact>
    Public Sub clicking_the_tab_reads_the_approval_rules()
        new_test()
        Dim collector_folder As String = new_folder("collector")
        on_form(Sub()
                    site_id = new_site()
                    File.WriteAllText(Path.Combine(collector_folder, "MDPFSCconfig.xml"), "<Configuration><Account><Site_ID>" & site_id &
                        "</Site_ID><Enable_Category_Approval>Yes</Enable_Category_Approval><Approval Category=""Taxes"" Required=""Yes"" Email_Address=""boss@example.com"" Pending_Review=""No"" /></Account></Configuration>")
                    run_sql("insert into mdp_client_folder (site_id, computer_id, security_id, folder, client_application, folder_type) values ('" & site_id & "', '" &
                            Environment.MachineName & "', '" & Environment.UserName & "', '" & collector_folder & "', 'FSC', 'PROFILE')")
                    behind_licence()
                    ' Clears the grid first, so the count below shows only what the tab click
                    ' loads.
                    form.i_category_approval_list.Rows.Clear()
                    form.o_tabs.SelectedTab = form.delete_tab
                    click(form.o_tabs)
                    ' Leaves out the grid's placeholder row for new entries.
                    Assert.Equal(1, form.i_category_approval_list.Rows.Cast(Of DataGridViewRow).Count(Function(row) Not row.IsNewRow))
                    Assert.Equal("Taxes", form.i_category_approval_list.Rows(0).Cells(1).Value)
                    ' Cell 0 is the Required checkbox, true from Required="Yes"; cell 1 holds the
                    ' category and cell 2 the e-mail address.
                    Assert.Equal(True, form.i_category_approval_list.Rows(0).Cells(0).Value)
                    Assert.Equal("boss@example.com", form.i_category_approval_list.Rows(0).Cells(2).Value)
                    Assert.True(form.i_category_approval_list.Enabled)
                End Sub)
    End Sub

End Class
