Imports System.Xml
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Threading

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ' **************************************************************************************
    ' * Login Page
    ' **************************************************************************************

    Private Sub i_site_id_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_site_id.LostFocus

        ' Runs only when o_login_credentials_changed was set before focus left the site box. It
        ' then removes every tab page except the login page and hides the account details, so the
        ' user has to log in again before working with other tabs.
        If o_login_credentials_changed.Checked = True Then
            o_tabs.TabPages.Remove(profiles_tab)
            o_tabs.TabPages.Remove(delete_tab)
            o_tabs.TabPages.Remove(setup_tab)
            o_tabs.TabPages.Remove(process_documents_tab)
            o_tabs.TabPages.Remove(web_site_tab)
            l_account_info.Visible = False
            l_name.Visible = False
            i_name.Visible = False
            ' The site name is cleared only while o_login_sw is unchecked; otherwise the name
            ' shown from the last login stays.
            If o_login_sw.Checked = False Then
                l_site_name.Text = ""
            End If
            b_deactivate_2.Visible = False
            b_deactivate_2_disabled.Visible = True
        End If

        ' The flag is cleared on every exit from the box, so leaving it again without a new change
        ' skips the reset above.
        o_login_credentials_changed.Checked = False

    End Sub

    ''' <summary>
    ''' Choosing a different site stops monitoring and returns the form to its logged-out state. It
    ''' then fills the account boxes with the credentials saved for that site id.
    ''' </summary>
    Private Sub i_site_id_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_site_id.SelectedIndexChanged

        Dim my_site_id As String = ""
        Dim my_user_id As String = ""
        Dim my_password As String = ""
        Dim my_account_name As String = ""

        turn_off_monitor()

        o_tabs.TabPages.Remove(profiles_tab)
        o_tabs.TabPages.Remove(delete_tab)
        o_tabs.TabPages.Remove(setup_tab)
        o_tabs.TabPages.Remove(process_documents_tab)
        o_tabs.TabPages.Remove(web_site_tab)
        l_account_info.Visible = False
        l_name.Visible = False
        i_name.Visible = False
        l_site_name.Text = ""
        b_deactivate_2.Visible = False
        b_deactivate_2_disabled.Visible = True
        i_use_my_box_account.Checked = False

        my_site_id = i_site_id.Text

        ' The outcome is read back from the four local strings; the call's own return value is not
        ' used.
        get_user_id_and_password(my_site_id, my_account_name, my_user_id, my_password)

        ' Both the user id and the password must be non-empty. If either is empty, the message is
        ' shown and the account boxes keep whatever text they had before.
        If my_user_id <> "" And my_password <> "" Then
            i_account_id.Text = my_user_id
            i_account_password.Text = my_password
            l_site_name.Text = my_account_name
        Else
            MsgBox("No account information found for the specified site id.", MsgBoxStyle.OkOnly, "No Account Information")
        End If

    End Sub

    ''' <summary>
    ''' Checks the entered credentials against the site user view, retrying several times. For a new
    ''' site id it saves the account to the config file, then checks the license. Only a valid,
    ''' unexpired license loads the configuration and shows the working tabs; every path ends by
    ''' resetting the button states.
    ''' </summary>
    Private Sub login()

        Dim my_email_address As String
        Dim my_password As String
        Dim my_sql As String
        Dim my_encryption_account_id As String
        Dim my_encryption_account_password As String
        Dim i As Integer
        Dim my_site_id As String
        Dim local_string As String
        Dim my_product_id As String
        Dim my_sid_idx As Integer

        ' Determine Product
        get_product_info(my_product_id, local_string)
        product_id = my_product_id
        mdp_log(product_id & ", Login", "Routine Begin.")

        ' The login button stays in its updated color while the routine runs and is set back at
        ' the end.
        b_login.BackColor = button_background_updated

        ' If any of the three boxes is empty, all of the work below is skipped and only the button
        ' resets at the end run.
        If Me.i_site_id.Text <> "" Then
            If Me.i_account_id.Text <> "" Then
                If Me.i_account_password.Text <> "" Then

                    ' The trimmed and sanitized copies are used only to build the query. The
                    ' values saved to the config file are taken again from the text boxes further
                    ' down.
                    my_site_id = Trim((i_site_id.Text))
                    sanitize_data(my_site_id)
                    mdp_log(product_id & ", Login", "Site ID = " & my_site_id)

                    my_email_address = Trim((i_account_id.Text))
                    sanitize_data(my_email_address, 3)
                    mdp_log(product_id & ", Login", "Email Address = " & my_email_address)

                    my_password = Trim((i_account_password.Text))
                    sanitize_data(my_password)

                    ' The query is tried up to five times, and each failed pass waits 5 seconds.
                    ' Five failures therefore add 25 seconds of waiting before the invalid login
                    ' message appears.
                    For i = 1 To 5

                        my_sql = ""
                        ' The current time is placed in the selected columns, so each pass sends
                        ' different query text.
                        my_sql = my_sql & "SELECT *," & "'[" & CStr(Now()) & "]'" & " as ROWDATE," & "'[ROWEND]' as ROWEND "
                        my_sql = my_sql & "from v_mdp_site_user "
                        my_sql = my_sql & "where site_id = " & "'[SID]'" & " and "
                        my_sql = my_sql & "user_id = " & "'" & my_email_address & "'" & " and "
                        my_sql = my_sql & "password = " & "'" & my_password & "'" & " and "
                        my_sql = my_sql & random_and_for_query()

                        ' The query is passed through the shared webdata_sql field. ShowDialog
                        ' blocks until the dialog closes, and the results are then read from
                        ' webdata_rowcnt and webdata_fields.
                        webdata_sql = my_sql

                        webdata.ShowDialog()

                        If webdata_rowcnt > 0 Then
                            mdp_log(product_id & ", Login", "Pass " & i)
                            Exit For
                        Else
                            System.Threading.Thread.Sleep(5000)
                        End If

                    Next

                    If webdata_rowcnt > 0 Then

                        ' Row 1 is taken as the matching user's row, and get_column_id turns each
                        ' column name into its index within that row.
                        i_name.Text = webdata_fields(1, get_column_id("last_name")) & ", " & webdata_fields(1, get_column_id("first_name"))
                        l_site_name.Text = webdata_fields(1, get_column_id("site_name"))
                        i_security_code.Text = webdata_fields(1, get_column_id("security_code"))

                        mdp_log(product_id & ", Login", "Permission Level = " & webdata_fields(1, get_column_id("permission_level")))

                        ' Only the exact text "Administrator" shows the administrator panel. Any
                        ' other level, including an empty one, shows the contributor panel.
                        If webdata_fields(1, get_column_id("permission_level")) = "Administrator" Then
                            p_web_site_administrator.Visible = True
                            p_web_site_contributor.Visible = False
                        Else
                            p_web_site_administrator.Visible = False
                            p_web_site_contributor.Visible = True
                        End If


                        ' my_sid_idx becomes -1 when the box text equals one of its items, and
                        ' stays 0 otherwise. For example, with items "A" and "B" and text "B" it
                        ' becomes -1, and no new Account is written. The text is compared
                        ' untrimmed, so " B" does not match "B".
                        my_sid_idx = 0
                        For i = 0 To Me.i_site_id.Items.Count - 1
                            If i_site_id.Text = i_site_id.Items(i) Then
                                my_sid_idx = -1
                                Exit For
                            End If
                        Next


                        ' The encrypted id and password come from the trimmed box text, not from
                        ' the sanitized copies used in the query.
                        my_encryption_account_id = Trim(i_account_id.Text)
                        my_encryption_account_id = RijndaelSimple.Encrypt(my_encryption_account_id, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                        my_encryption_account_password = Trim(i_account_password.Text)
                        my_encryption_account_password = RijndaelSimple.Encrypt(my_encryption_account_password, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                        ' An Account element is added only for a site id not already in the list;
                        ' an existing entry for the same id is left unchanged.
                        If my_sid_idx = 0 Then

                            Dim my_module_parent As XmlNode
                            Dim my_configuration As XmlNode
                            Dim newElem As XmlElement
                            Dim newElem_site_id As XmlElement
                            Dim newElem_account_name As XmlElement
                            Dim newElem_account_user_id As XmlElement
                            Dim newElem_account_password As XmlElement
                            Dim newElem_profile_folder As XmlElement

                            ' The file read here is the one Form1_Load creates when it is missing,
                            ' so its root element is Configuration.
                            Dim doc As New XmlDocument()
                            doc.Load(Application.StartupPath & "\MDPFSCAconfig.xml")
                            my_module_parent = doc.DocumentElement
                            my_configuration = doc.SelectSingleNode("Configuration")

                            newElem = doc.CreateElement("Account")   ' This is the <Account> </Account> section

                            newElem_site_id = doc.CreateElement("Site_ID")
                            newElem_account_name = doc.CreateElement("Site_Name")
                            newElem_account_user_id = doc.CreateElement("User_ID")
                            newElem_account_password = doc.CreateElement("User_Password")
                            newElem_profile_folder = doc.CreateElement("Profile_Folder")

                            ' The site id is stored as typed and the site name comes from the
                            ' label filled from the query row. The user id and password are stored
                            ' only in encrypted form.
                            newElem_site_id.InnerText = i_site_id.Text
                            newElem.AppendChild(newElem_site_id)

                            newElem_account_name.InnerText = l_site_name.Text
                            newElem.AppendChild(newElem_account_name)

                            newElem_account_user_id.InnerText = my_encryption_account_id
                            newElem.AppendChild(newElem_account_user_id)

                            newElem_account_password.InnerText = my_encryption_account_password
                            newElem.AppendChild(newElem_account_password)

                            ' Profile_Folder is added empty.
                            newElem.AppendChild(newElem_profile_folder)

                            my_module_parent.AppendChild(newElem)

                            ' Save rewrites the whole file with the new Account appended under the
                            ' root.
                            doc.Save(Application.StartupPath & "\MDPFSCAconfig.xml")
                            mdp_log(product_id & ", Login", "Create FSCA Config XML.")

                        Else

                        End If

                        ' Get license info
                        get_license_info(license_type, license_expiration_date, license_sw)
                        ' "OK" continues the login. "NOTLICENSED" shows the standalone message.
                        ' Any other value shows the license count message, but only when the
                        ' program was started with no command-line arguments.
                        If license_sw = "OK" Then
                            mdp_log(product_id & ", Login", "License Check = OK.")

                            ' Check for license expiration

                            If DateAndTime.DateDiff(DateInterval.Day, Now(), license_expiration_date) < 0 Then
                                ' Reached when DateDiff gives a negative day count from now to the
                                ' expiration date. No tabs are added back in this case.
                                mdp_log(product_id & ", Login", "Expired License.")
                                MsgBox("Your license has expired for this product.  Please check with support to resolve or update license issues.", MsgBoxStyle.OkOnly, "License Has Expired")

                            Else

                                frmDemo.ShowDialog()

                                ' The configuration, categories and history are loaded only after
                                ' a valid login. The site list is then reloaded so that an account
                                ' saved above appears in it.
                                mdp_log(product_id & ", Login", "Read Configuration.")
                                read_configuration()
                                mdp_log(product_id & ", Login", "Read FS Configuration.")
                                read_fs_configuration()
                                mdp_log(product_id & ", Login", "Read Categories.")
                                load_category_list()
                                mdp_log(product_id & ", Login", "Read History.")
                                load_history()
                                get_site_id_list(Application.StartupPath & "\MDPFSCAconfig.xml")

                                l_account_info.Visible = True
                                l_name.Visible = True
                                i_name.Visible = True

                                p_profiles.Enabled = True
                                p_delete.Enabled = True
                                p_setup.Enabled = True

                                o_tabs.SelectedTab = o_tabs_profiles

                                ' All six pages are removed, including login, and then added back
                                ' in a fixed order. This keeps the tab order the same on every
                                ' successful login.
                                o_tabs.TabPages.Remove(profiles_tab)
                                o_tabs.TabPages.Remove(delete_tab)
                                o_tabs.TabPages.Remove(setup_tab)
                                o_tabs.TabPages.Remove(process_documents_tab)
                                o_tabs.TabPages.Remove(web_site_tab)
                                o_tabs.TabPages.Remove(login_tab)

                                ' When both bundle programs are found, the process documents tab
                                ' is added and the approval email field is hidden. Otherwise that
                                ' tab is left out and the approval email field is shown.
                                If all_exe_in_one_folder() = True Then
                                    mdp_log(product_id & ", Login", "All Bundle EXE files in correct folder.")
                                    o_tabs.TabPages.Add(profiles_tab)
                                    o_tabs.TabPages.Add(delete_tab)
                                    o_tabs.TabPages.Add(process_documents_tab)
                                    o_tabs.TabPages.Add(setup_tab)
                                    o_tabs.TabPages.Add(web_site_tab)
                                    o_tabs.TabPages.Add(login_tab)
                                    l_approval_email_address.Visible = False
                                    i_approval_email_address.Visible = False
                                Else
                                    mdp_log(product_id & ", Login", "All Bundle EXE files not in correct folder.")
                                    o_tabs.TabPages.Add(profiles_tab)
                                    o_tabs.TabPages.Add(delete_tab)
                                    o_tabs.TabPages.Add(setup_tab)
                                    o_tabs.TabPages.Add(web_site_tab)
                                    o_tabs.TabPages.Add(login_tab)
                                    l_approval_email_address.Visible = True
                                    i_approval_email_address.Visible = True
                                End If

                                b_deactivate_2.Visible = True
                                b_deactivate_2_disabled.Visible = False

                                ' The lists are cleared first so that repeated logins do not add
                                ' duplicate entries. Index 0 is the default choice and index 1 is
                                ' "As Selected".
                                i_display_start.Items.Clear()
                                i_display_start.Items.Add("Immediately")
                                i_display_start.Items.Add("As Selected")
                                i_display_end.Items.Clear()
                                i_display_end.Items.Add("Does Not Expire")
                                i_display_end.Items.Add("As Selected")


                            End If
                        Else
                            If license_sw = "NOTLICENSED" Then
                                mdp_log(product_id & ", Login", "No licensed to use FSCA in standalone mode.")
                                MsgBox("You are not licensed to use this product in standalone mode.  Please check with support@vendor.example if you feel this message is being displayed in error.", MsgBoxStyle.OkOnly, "Not Licensed")
                            Else
                                If Command() = "" Then
                                    mdp_log(product_id & ", Login", "Current license count has been reached.")
                                    MsgBox("The current license count has been reached.  One license has to be removed before your account can be activated.  Please check with support@vendor.example to resolve this issue or deactivate a license to proceed.", MsgBoxStyle.OkOnly, "Max License Count Reached")
                                End If

                            End If

                            ' The credentials matched, but the license check failed, so the
                            ' account name stays hidden.
                            l_account_info.Visible = False
                            l_name.Visible = False
                            i_name.Visible = False
                        End If

                    Else
                        mdp_log(product_id & ", Login", "Invalid login credentials.")
                        MsgBox("Invalid login.  Please check your account credentials and try again.", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Invalid Credentials")

                        ' The profile, delete and setup panels are disabled so that nothing can be
                        ' done on them until a successful login.
                        p_profiles.Enabled = False
                        p_delete.Enabled = False
                        p_setup.Enabled = False

                        l_account_info.Visible = False
                        l_name.Visible = False
                        i_name.Visible = False
                    End If
                End If
            End If
        End If

        ' These resets run on every path, including when a box was empty, so the setup and profile
        ' update buttons always return to their normal state.
        b_login.BackColor = button_background_normal

        b_setup_update_changed.Visible = False
        b_setup_update_normal.Visible = True

        b_profile_update.BackColor = button_background_normal
        b_profile_update_normal.Visible = True
        b_profile_update_changed.Visible = False

        mdp_log(product_id & ", Login", "Routine End.")

    End Sub

    ''' <summary>
    ''' Returns -1 when both programs are found and 0 otherwise. With no declared type the result is
    ''' an Object, and the caller's "= True" comparison matches -1.
    ''' </summary>
    Function all_exe_in_one_folder()

        Dim my_file_1 As String
        Dim my_file_2 As String
        Dim return_sw As Integer

        my_file_1 = "FSCollector.exe"
        my_file_2 = "DShuttle.exe"

        return_sw = 0
        ' Dir resolves these relative names against the current working directory, which may
        ' differ from the startup folder.
        If Dir(my_file_1) <> "" And Dir(my_file_2) <> "" Then
            return_sw = -1
        End If
        all_exe_in_one_folder = return_sw

    End Function

End Class
