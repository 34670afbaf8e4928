Imports Microsoft.VisualBasic
Imports System.IO

Imports System.Drawing.Text
Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports System.Security.Cryptography


Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a password-recovery page in the browser, but only when webdata_url is exactly the
    ''' production query endpoint. Any other endpoint, including a localhost one, only shows the
    ''' development-mode notice. An empty account id stops before anything is opened.
    ''' </summary>
    Private Sub b_send_password_2_Click(sender As System.Object, e As System.EventArgs) Handles b_send_password_2.Click

        If webdata_functions.webdata_url = "http://www.PriveLio.com/dbquery/dbquery_mdp.aspx" Then
            If i_account_id.Text <> "" Then
                ' The same two site ids are rejected by the Box account checkbox handler as demo
                ' accounts, so here they go to the demo account page instead of a per-email
                ' request.
                If i_site_id.Text = "802682405" Or i_site_id.Text = "741291070" Then
                    System.Diagnostics.Process.Start("http://www.portalhost.example/senddemoaccount.aspx")
                Else
                    System.Diagnostics.Process.Start("""http://www.portalhost.example/sendpw.aspx?b_submit=Y&email_address=" & Uri.EscapeDataString(i_account_id.Text) & """")
                End If

            Else
                MsgBox("To request your password, you must enter a valid PriveLio email Address.", MsgBoxStyle.SystemModal + MsgBoxStyle.Exclamation, "Email Address Required")
            End If
        Else
            MsgBox("In development mode.")
        End If

    End Sub
    ''' <summary>
    ''' Any edit to the source folder marks the profile as changed. The update button is recoloured
    ''' and swapped to its changed variant only once a category is loaded, so typing with no profile
    ''' selected leaves the buttons as they are.
    ''' </summary>
    Private Sub i_src_folder_TextChanged(sender As System.Object, e As System.EventArgs) Handles i_src_folder.TextChanged
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = generic_functions.button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False

        End If
    End Sub

    Private Sub o_tabs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles o_tabs.Click
        ' InStr returns the 1-based position of "Delete" in the tab caption, or 0. VB treats any
        ' nonzero position as True, so clicking any tab whose caption contains that word reloads
        ' the configuration.
        If InStr(o_tabs.SelectedTab.Text, "Delete") Then
            read_fs_configuration()
        End If
    End Sub

    ''' <summary>
    ''' Returns True while the site may take another live view, and False once its live view count
    ''' has reached the account's max_view_count. With no category loaded the database is not
    ''' queried and True is returned.
    ''' </summary>
    Private Function check_max_view_count()
        'Added to verify that the client site has not exceeded it's maximum
        'number of views allowed.

        Dim current_view_cnt As Integer
        Dim max_view_cnt As Integer


        If i_category.Text <> "" Then


            ' The site id is embedded with its single quotes doubled, so 12'3 becomes 12''3 inside
            ' the literal. The query counts Live views across the account that owns the site and
            ' returns that account's max_view_count in the same row.
            webdata_functions.webdata_sql = "SELECT COUNT(dbo.mdp_view.view_name) AS cnt, " _
                        & "(SELECT max_view_count FROM dbo.mdp_account WHERE account_id = (select account_id from mdp_site where site_id = '" & Replace(i_site_id.Text, "'", "''") & "')) AS max_view_count " _
                        & "FROM dbo.mdp_account INNER JOIN "
            webdata_functions.webdata_sql = webdata_functions.webdata_sql _
                    & "dbo.mdp_site ON dbo.mdp_account.account_id = dbo.mdp_site.account_id INNER JOIN "
            webdata_functions.webdata_sql = webdata_functions.webdata_sql _
                    & "dbo.mdp_view ON dbo.mdp_site.site_id = dbo.mdp_view.site_id "
            webdata_functions.webdata_sql = webdata_functions.webdata_sql _
                    & "where mdp_view.state='Live' "
            webdata_functions.webdata_sql = webdata_functions.webdata_sql _
                    & "GROUP BY dbo.mdp_account.account_id "
            webdata_functions.webdata_sql = webdata_functions.webdata_sql _
                    & "HAVING      (dbo.mdp_account.account_id = (select account_id from mdp_site where site_id = '[SID]')) and " & generic_functions.random_and_for_query
            ' The query runs through the modal webdata dialog, and its results are read from the
            ' shared webdata_functions fields right after the dialog closes.
            webdata.ShowDialog()

            ' Both counts default to zero, so a query that returns no rows falls through to the
            ' allowed branch.
            current_view_cnt = 0
            max_view_cnt = 0
            If webdata_functions.webdata_rowcnt > 0 Then
                ' Row index 1 is the first result row. Columns are looked up by their aliases, so
                ' their order in the SELECT does not matter.
                current_view_cnt = webdata_functions.webdata_fields(1, webdata_functions.get_column_id("cnt"))
                max_view_cnt = webdata_functions.webdata_fields(1, webdata_functions.get_column_id("max_view_count"))
            End If

            ' Worked cases: cnt 5 with max 5 gives False; cnt 4 with max 5 gives True; cnt 0 gives
            ' True whatever the max; cnt 3 with max 0 gives False, because 3 >= 0 and 3 <> 0.
            If current_view_cnt >= max_view_cnt And current_view_cnt <> 0 Then
                Return False
            Else
                'views not exceeded
                Return True
            End If
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' While o_category_select is checked, toggling sync changes nothing here, not even the
    ''' profile-changed flag.
    ''' </summary>
    Private Sub i_sync_folder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_sync_folder.CheckedChanged
        'User wants to sync folder (ie keep files even after processing, timestamp changed, file changed)

        If o_category_select.Checked = False Then
            o_profile_changed.Checked = True
            If i_category.Text <> "" Then
                b_profile_update.BackColor = generic_functions.button_background_updated
                b_profile_update_changed.Visible = True
                b_profile_update_normal.Visible = False

            End If
            ' Sync mode keeps documents in place, so the delete-folder controls are hidden and the
            ' delete folder is cleared, and the file type filter is enabled. Unchecking reverses
            ' this and empties the filter.
            If i_sync_folder.Checked = True Then
                'SYNC folder之故，File會留下…
                b_select_delete_folder.Visible = False
                i_delete_folder.Visible = False
                l_profile_delete_folder.Visible = False
                ' The explanation pops up only when a profile category is loaded, so setting the
                ' checkbox with no profile selected stays silent.
                If i_category.Text <> "" Then
                    MsgBox("Selecting this option means that documents in the source folder will be uploaded to the web site and will remain in the source folder without being deleted.  This allows documents to be edited in place and updates will be made to the web site upon a change.", MsgBoxStyle.Information, "Document Sync Option Selected")
                End If

                i_sync_folder_text.Text = "Sync Folder (source documents will not be deleted)"
                b_select_delete_folder.Enabled = False
                i_delete_folder.Text = ""
                'Select File Types
                i_file_type_filter.Enabled = True
            Else
                'load folder shows...
                b_select_delete_folder.Visible = True
                i_delete_folder.Visible = True
                l_profile_delete_folder.Visible = True

                ' This warning also appears only with a category loaded. It is informational only;
                ' the option is switched whatever the user clicks.
                If i_category.Text <> "" Then
                    MsgBox("Are you sure you want to select this option?" & vbCrLf & vbCrLf & "UnSelecting this option means that documents in the source folder WILL BE deleted from the source folder once they are processed." & vbCrLf & vbCrLf & "Documents WILL BE deleted from the source folder.", MsgBoxStyle.SystemModal + MsgBoxStyle.Exclamation, "Document Delete Option Selected")
                End If

                ' The label text is the only on-form sign of which mode is active, so it must
                ' change together with the checkbox.
                i_sync_folder_text.Text = "Sync Folder (source documents WILL BE deleted)"
                b_select_delete_folder.Enabled = True
                i_file_type_filter.Enabled = False
                i_file_type_filter.Text = ""
            End If
        End If
    End Sub
    Private Sub i_file_type_filter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_file_type_filter.TextChanged
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = generic_functions.button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False

        End If
    End Sub

    Private Sub b_web_site_my_account_Click(sender As System.Object, e As System.EventArgs) Handles b_web_site_my_account.Click
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/myaccount.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_web_site_account_status_Click(sender As System.Object, e As System.EventArgs) Handles b_web_site_account_status.Click
        Dim querystring As String

        ' Same payload layout, aimed at the account status page.
        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/account_status.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_web_site_billing_Click(sender As System.Object, e As System.EventArgs)
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/billing.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_web_site_view_list_Click(sender As System.Object, e As System.EventArgs) Handles b_web_site_view_list.Click
        Dim querystring As String

        ' Same payload layout, aimed at the view list page.
        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/view_list.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_web_site_document_list_Click(sender As System.Object, e As System.EventArgs)
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/document.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    ''' <summary>
    ''' The contributor variants build exactly the same payloads as the matching owner buttons
    ''' above; only the triggering button differs.
    ''' </summary>
    Private Sub b_web_site_myaccount_contributor_Click(sender As System.Object, e As System.EventArgs) Handles b_web_site_myaccount_contributor.Click
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/myaccount.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_web_site_account_status_contributor_Click(sender As System.Object, e As System.EventArgs) Handles b_web_site_account_status_contributor.Click
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/account_status.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_web_site_view_list_contributor_Click(sender As System.Object, e As System.EventArgs) Handles b_web_site_view_list_contributor.Click
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/view_list.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    ''' <summary>
    ''' querystring is untyped, so it arrives as Object and is concatenated as is. The host is
    ''' chosen by a case-insensitive search for "localhost" in webdata_url. A local query URL
    ''' therefore also sends auto-login to the local site on port 10269, and anything else goes to
    ''' the hosted site over https.
    ''' </summary>
    Public Sub launch_web_page(ByVal querystring)

        If InStr(LCase(webdata_functions.webdata_url), "localhost") > 0 Then
            System.Diagnostics.Process.Start("http://localhost:10269/admin/autologin.aspx?" & querystring)
        Else
            System.Diagnostics.Process.Start("https://www.portalhost.example/admin/autologin.aspx?" & querystring)
        End If
    End Sub

    ''' <summary>
    ''' The invalid flag is cleared before validating, so a failure from an earlier attempt cannot
    ''' carry over. The wait cursor covers the synchronous Box call.
    ''' </summary>
    Private Sub b_box_account_validation_Click(sender As System.Object, e As System.EventArgs) Handles b_box_account_validation.Click

        Me.Cursor = Cursors.WaitCursor
        box_account_invalid_sw = False
        get_box_file_list()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Validation works through shared fields. The entered login, password and API key are copied
    ''' into box_login, box_password and box_api_key, and the ticket and folder id are blanked.
    ''' BoxSync's Main then runs, and the outcome is read back from box_account_invalid_sw,
    ''' box_mydocpublisher_folder_id, the ticket and the disk usage fields.
    ''' </summary>
    Private Sub get_box_file_list()
        Try
            o_box_account_files.Items.Clear()
            o_box_account_files.Refresh()
            box_password = o_box_password.Text
            box_login = o_box_login.Text
            box_api_key = o_box_api_key.Text

            o_box_authorization_ticket.Text = "" 'new ticket if folder is not found.
            o_box_authorization_ticket.Refresh()

            ' Clearing the folder id first means success can be reported only if the Box call
            ' fills it again; a folder id left from an earlier run cannot count as a pass.
            box_mydocpublisher_folder_id = "" ' new ralnetra folder id if folder is not found.
            o_box_mydocpublisher_folder_id.Text = ""
            box_authorization_ticket = ""
            l_box_validation_status.Text = "Validation In Progress"
            l_box_validation_status.Refresh()

            ' This runs on the UI thread, so the Refresh calls above are what make the cleared
            ' fields and "Validation In Progress" visible before the call blocks.
            BoxSync.GetFolderStructureApp.Program.Main()


            If box_account_invalid_sw = False Then

                ' An account that is accepted but has no folder id still fails, with its own
                ' message. Only when both checks pass are the Box values copied back into the
                ' form.
                If box_mydocpublisher_folder_id <> "" Then
                    l_box_validation_status.Text = "Validation Successful"
                    o_box_login.Text = box_login
                    o_box_password.Text = box_password
                    o_box_account_disk_available.Text = box_account_disk_available
                    o_box_account_disk_used.Text = box_account_disk_used
                    o_box_authorization_ticket.Text = box_authorization_ticket
                    o_box_mydocpublisher_folder_id.Text = box_mydocpublisher_folder_id
                Else
                    l_box_validation_status.Text = "Validation Failed"
                    MsgBox("The required 'RalneTra' folder is missing from your Box.com account." & vbCrLf & vbCrLf & "Please create this folder and try the validation again.", MsgBoxStyle.Critical, "Missing Box.com Folder")
                End If


            Else
                l_box_validation_status.Text = "Validation Failed"
                MsgBox("Invalid Box.com account information." & vbCrLf & vbCrLf & "Please confirm userid/password  and try again.", MsgBoxStyle.Critical, "Invalid Box.com Account")
            End If
        Catch ex As Exception
            l_box_validation_status.Text = "Validation Failed"
        End Try

    End Sub
    ''' <summary>
    ''' A demo site id can never keep this box checked. Setting Checked back to False raises this
    ''' handler again before the first call returns. The nested call sees msgbox_cnt at 2, shows
    ''' nothing, and resets the counter to 0, so one click yields exactly one message.
    ''' </summary>
    Private Sub i_use_my_box_account_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles i_use_my_box_account.CheckedChanged
        Dim response As Integer
        Dim msg As String

        If i_site_id.Text = "802682405" Or i_site_id.Text = "741291070" Then
            msgbox_cnt = msgbox_cnt + 1

            If msgbox_cnt = 1 Then
                MsgBox("You cannot use your Box.com account with the portalhost.example Demo accounts." & vbCrLf & vbCrLf & "To use your Box.com account, you will need to create or log into your own account.", MsgBoxStyle.Information, "Box.com Account Cannot Be Used")
            Else
            End If

            i_use_my_box_account.Checked = False
        ElseIf o_login_sw.Checked = False Then
            o_setup_has_changed.Checked = True
            b_save_setup.BackColor = generic_functions.button_background_updated
            b_setup_update_changed.Visible = True
            b_setup_update_normal.Visible = False
            l_box_validation_status.Text = ""

            If i_use_my_box_account.Checked = True Then
                msg = "If you use your Box.com account for storing your documents, any documents uploaded to date will become invalid and will need to be removed from your site." & vbCrLf & vbCrLf
                msg = msg & "The document's URL will change which will cause all previously uploaded document have a broken link on your Document View." & vbCrLf & vbCrLf
                msg = msg & "REQUIREMENT:  The 'RalneTra' folder MUST be a 'Shared' folder.  Refer to the help documentation as necessary to setup this folder." & vbCrLf & vbCrLf
                msg = msg & "Are you sure you want to use your Box.com account for storing documents?"

                ' Only Yes keeps the box checked. No or Cancel unchecks it, which re-enters this
                ' handler through the unchecked branch and disables the Box fields again.
                response = MsgBox(msg, MsgBoxStyle.YesNoCancel, "Box.com Confirmation")

                If response = vbYes Then

                    ' Opting in clears the ticket and folder id, so they stay empty until the
                    ' validation button fills them again.
                    o_box_authorization_ticket.Text = "" 'new ticket if folder is not found.
                    o_box_authorization_ticket.Refresh()
                    box_mydocpublisher_folder_id = "" ' new ralnetra folder id if folder is not found.
                    o_box_mydocpublisher_folder_id.Text = ""
                    box_authorization_ticket = ""


                    o_box_password.Enabled = True
                    l_box_password.Enabled = True
                    o_box_login.Enabled = True
                    l_box_login.Enabled = True
                    o_box_api_key.Enabled = True
                    l_box_api_key.Enabled = True
                    l_box_validation.Enabled = True
                    l_box_validation_status.Enabled = True


                    b_box_account_validation.Enabled = True
                Else
                    i_use_my_box_account.Checked = False
                End If
            Else
                o_box_password.Enabled = False
                l_box_password.Enabled = False
                o_box_login.Enabled = False
                l_box_login.Enabled = False
                o_box_api_key.Enabled = False
                l_box_api_key.Enabled = False
                l_box_validation.Enabled = False
                l_box_validation_status.Enabled = False
                b_box_account_validation.Enabled = False
            End If


        Else
            'In Admin mode, login disabled.
            o_box_password.Enabled = True
            l_box_password.Enabled = True
            o_box_login.Enabled = True
            l_box_login.Enabled = True
            o_box_api_key.Enabled = True
            l_box_api_key.Enabled = True
            l_box_validation.Enabled = True
            l_box_validation_status.Enabled = True
            b_box_account_validation.Enabled = True


        End If
        msgbox_cnt = 0


    End Sub

    ''' <summary>
    ''' Marks pending setup changes by checking o_setup_has_changed and swapping the save-setup
    ''' buttons to their changed look. The ticket, Box password and Box login handlers below do the
    ''' same.
    ''' </summary>
    Private Sub o_box_api_key_TextChanged(sender As System.Object, e As System.EventArgs)
        o_setup_has_changed.Checked = True
        b_save_setup.BackColor = generic_functions.button_background_updated
        b_setup_update_changed.Visible = True
        b_setup_update_normal.Visible = False
    End Sub


    Private Sub o_box_authorization_ticket_TextChanged(sender As System.Object, e As System.EventArgs)
        o_setup_has_changed.Checked = True
        b_save_setup.BackColor = generic_functions.button_background_updated
        b_setup_update_changed.Visible = True
        b_setup_update_normal.Visible = False
    End Sub

    ''' <summary>
    ''' Edits to the login fields set o_login_credentials_changed. Leaving the field afterwards
    ''' removes the tabs and hides the account details shown for the previous login, and forces the
    ''' Box option off. The flag is cleared either way, so later focus changes with no edit do
    ''' nothing.
    ''' </summary>
    Private Sub i_account_id_LostFocus(sender As System.Object, e As System.EventArgs) Handles i_account_id.LostFocus

        If o_login_credentials_changed.Checked = True Then
            o_tabs.TabPages.Remove(profiles_tab)
            o_tabs.TabPages.Remove(delete_tab)
            o_tabs.TabPages.Remove(setup_tab)
            o_tabs.TabPages.Remove(process_documents_tab)
            o_tabs.TabPages.Remove(web_site_tab)
            l_account_info.Visible = False
            l_name.Visible = False
            i_name.Visible = False
            b_deactivate_2.Visible = False
            b_deactivate_2_disabled.Visible = True

            ' If the Box checkbox was checked, unchecking it runs that checkbox's handler, which
            ' in the normal login state disables the Box fields and marks the setup as changed.
            i_use_my_box_account.Checked = False

        End If
        o_login_credentials_changed.Checked = False


    End Sub

    ''' <summary>
    ''' Same reset as for the account id, triggered when the password field loses focus after an
    ''' edit.
    ''' </summary>
    Private Sub i_account_password_LostFocus(sender As System.Object, e As System.EventArgs) Handles i_account_password.LostFocus

        If o_login_credentials_changed.Checked = True Then
            o_tabs.TabPages.Remove(profiles_tab)
            o_tabs.TabPages.Remove(delete_tab)
            o_tabs.TabPages.Remove(setup_tab)
            o_tabs.TabPages.Remove(process_documents_tab)
            o_tabs.TabPages.Remove(web_site_tab)
            l_account_info.Visible = False
            l_name.Visible = False
            i_name.Visible = False
            b_deactivate_2.Visible = False
            b_deactivate_2_disabled.Visible = True

            i_use_my_box_account.Checked = False

        End If
        o_login_credentials_changed.Checked = False


    End Sub

    Private Sub o_box_password_TextChanged(sender As System.Object, e As System.EventArgs)
        o_setup_has_changed.Checked = True
        b_save_setup.BackColor = generic_functions.button_background_updated
        b_setup_update_changed.Visible = True
        b_setup_update_normal.Visible = False
    End Sub


    Private Sub o_box_login_TextChanged(sender As System.Object, e As System.EventArgs)
        o_setup_has_changed.Checked = True
        b_save_setup.BackColor = generic_functions.button_background_updated
        b_setup_update_changed.Visible = True
        b_setup_update_normal.Visible = False
    End Sub

    ''' <summary>
    ''' These TextChanged handlers only raise the flag. The account id and password LostFocus
    ''' handlers consume and clear it.
    ''' </summary>
    Private Sub i_site_id_TextChanged(sender As System.Object, e As System.EventArgs) Handles i_site_id.TextChanged
        o_login_credentials_changed.Checked = True
    End Sub

    Private Sub i_account_id_TextChanged(sender As System.Object, e As System.EventArgs) Handles i_account_id.TextChanged
        o_login_credentials_changed.Checked = True
    End Sub

    Private Sub i_account_password_TextChanged(sender As System.Object, e As System.EventArgs) Handles i_account_password.TextChanged
        o_login_credentials_changed.Checked = True
    End Sub

    ''' <summary>
    ''' Uses the same localhost test as launch_web_page to choose between the local and the hosted
    ''' demo request page.
    ''' </summary>
    Private Sub bb_request_demo_account_Click(sender As System.Object, e As System.EventArgs) Handles bb_request_demo_account.Click
        If InStr(LCase(webdata_functions.webdata_url), "localhost") > 0 Then
            System.Diagnostics.Process.Start("http://localhost:10269/senddemoaccount.aspx")
        Else
            System.Diagnostics.Process.Start("http://www.portalhost.example/senddemoaccount.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Builds the billing page payload in the same site|account|password|page layout as the other
    ''' web site buttons.
    ''' </summary>
    Private Sub b_web_site_billing_Click_1(sender As System.Object, e As System.EventArgs) Handles b_web_site_billing.Click

        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/billing.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    ''' <summary>
    ''' Builds the document list payload in the same layout, with /admin/document.aspx as the page.
    ''' </summary>
    Private Sub b_web_site_document_list_Click_1(sender As System.Object, e As System.EventArgs) Handles b_web_site_document_list.Click
        Dim querystring As String

        querystring = i_site_id.Text & "|" & i_account_id.Text & "|" & i_account_password.Text & "|/admin/document.aspx"
        querystring = RijndaelSimple.Encrypt(querystring, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
        launch_web_page(querystring)
    End Sub

    Private Sub b_setup_update_normal_Click(sender As System.Object, e As System.EventArgs) Handles b_setup_update_normal.Click

    End Sub

    Private Sub o_box_login_TextChanged_1(sender As System.Object, e As System.EventArgs) Handles o_box_login.TextChanged

    End Sub

    ''' <summary>
    ''' The visible buttons forward to their counterpart handlers, so both buttons of each pair run
    ''' the same code with the same sender and arguments.
    ''' </summary>
    Private Sub b_login_Click(sender As System.Object, e As System.EventArgs) Handles b_login.Click
        b_login_2_Click(sender, e)
    End Sub

    Private Sub b_send_password_Click(sender As System.Object, e As System.EventArgs) Handles b_send_password.Click
        b_send_password_2_Click(sender, e)
    End Sub

    Private Sub b_deactivate_Click(sender As System.Object, e As System.EventArgs) Handles b_deactivate.Click
        ' b_deactivate_2 is hidden when the login credentials change, so deactivation runs only
        ' while the controls for the current login are shown.
        If b_deactivate_2.Visible = True Then
            deactivate_license()
        End If
    End Sub

    Private Sub b_profile_update_Click(sender As System.Object, e As System.EventArgs) Handles b_profile_update.Click
        b_profile_update_changed_Click(sender, e)
    End Sub

    Private Sub b_profile_delete_Click(sender As System.Object, e As System.EventArgs) Handles b_profile_delete.Click
        b_profile_delete_2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Saving goes straight to save_setup with no check of o_setup_has_changed, so the button works
    ''' even when nothing was edited.
    ''' </summary>
    Private Sub b_save_setup_Click(sender As System.Object, e As System.EventArgs) Handles b_save_setup.Click
        save_setup()
    End Sub
End Class
