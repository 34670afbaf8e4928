' Manages the setup and profile pages of the main form, using a shared XML account file, per-user
' profile XML files and a server table reached through the webdata dialog. read_configuration
' loads the account matching i_site_id from MDPFSCAconfig.xml, fetches and decrypts the Box
' settings, and then calls save_setup. save_setup only writes when o_setup_has_changed is checked.
' i_profile_folder_TextChanged sets that flag, so a changed profile folder is what makes a save
' happen. i_category_SelectedIndexChanged fills the profile fields from the per-user file, and the
' other change handlers mark the profile as edited by setting o_profile_changed and highlighting
' its update button.
Imports System.Xml
Imports System.IO

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the setup in three steps: it rewrites the account file with the current site's values,
    ''' moves the per-user profile files if the folder changed, and then records the profile folder
    ''' in mdp_client_folder. Messages are shown only when o_login_sw is unchecked, so calls made
    ''' while that switch is set run without prompts.
    ''' </summary>
    Private Sub save_setup()
        Dim mysite_id As String = ""
        Dim mysite_name As String = ""
        Dim myuser_id As String = ""
        Dim myuser_password As String = ""
        Dim myprofile_folder As String = ""
        ' Uses -1 for complete and 0 for incomplete. A single empty field is enough to block the
        ' save.
        Dim box_settings_complete As Integer = -1
        Dim mystatement As String
        Dim mystatement_history As String
        Dim myrowid As String
        ' The four Box fields are checked only when the user has opted to use their own Box
        ' account. If not, the empty fields are ignored.
        If i_use_my_box_account.Checked = True Then
            If o_box_password.Text = "" Then
                box_settings_complete = 0
            End If
            If o_box_login.Text = "" Then
                box_settings_complete = 0
            End If
            If o_box_api_key.Text = "" Then
                box_settings_complete = 0
            End If
            If o_box_authorization_ticket.Text = "" Then
                box_settings_complete = 0
            End If
        End If

        ' box_settings_complete stays -1 unless Box is in use and one of its four fields is empty.
        ' Only -1 lets the setup be saved.
        If box_settings_complete = -1 Then
            ' When nothing has changed, no files are written and no queries are run. Only the
            ' button reset further down still happens.
            If o_setup_has_changed.Checked = True Then
                '
                ' ******** Setup info has changed
                '
                Dim xmldoc As XmlDocument
                '
                Dim xmloutput As New XmlTextWriter(Application.StartupPath & "\newconfig.xml", Nothing)
                ' Output goes to a temporary newconfig.xml first. That file replaces
                ' MDPFSCAconfig.xml only after the root element has been closed.
                With xmloutput
                    .Indentation = 2
                    .Formatting = Formatting.Indented
                    .WriteStartDocument()
                    .WriteStartElement("Configuration")
                End With
                ' If loading or reading the old file throws, the error is swallowed. The accounts
                ' already written stay in the output, and the output still replaces the config
                ' file.
                Try
                    xmldoc = New XmlDocument
                    xmldoc.XmlResolver = Nothing
                    xmldoc.Load(Application.StartupPath & "\MDPFSCAconfig.xml")
                    Dim xmlnode As XmlNodeList = xmldoc.GetElementsByTagName("Account")
                    Dim i As Integer
                    Dim nodes As XmlNode
                    ' Each Account element is written back in its original order. The one whose
                    ' Site_ID matches the form is rewritten in place, so the file never gains or
                    ' loses an account.
                    For Each nodes In xmlnode
                        If nodes.NodeType = XmlNodeType.XmlDeclaration Then
                            Continue For
                        End If
                        ' The fields are reset for each account, so a missing child element comes
                        ' out as an empty element and does not inherit a value from the previous
                        ' account.
                        mysite_id = "" : mysite_name = "" : myuser_id = "" : myuser_password = "" : myprofile_folder = ""
                        For i = 0 To nodes.ChildNodes.Count - 1
                            If nodes.ChildNodes.Item(i).Name = "Site_ID" Then mysite_id = nodes.ChildNodes.Item(i).InnerText
                            If nodes.ChildNodes.Item(i).Name = "Site_Name" Then mysite_name = nodes.ChildNodes.Item(i).InnerText
                            If nodes.ChildNodes.Item(i).Name = "User_ID" Then myuser_id = nodes.ChildNodes.Item(i).InnerText
                            If nodes.ChildNodes.Item(i).Name = "User_Password" Then myuser_password = nodes.ChildNodes.Item(i).InnerText
                            If nodes.ChildNodes.Item(i).Name = "Profile_Folder" Then myprofile_folder = nodes.ChildNodes.Item(i).InnerText
                        Next
                        ' Accounts for other sites are copied through unchanged, field by field.
                        If mysite_id <> i_site_id.Text Then
                            xmloutput.WriteStartElement("Account")
                            xmloutput.WriteElementString("Site_ID", mysite_id)
                            xmloutput.WriteElementString("Site_Name", mysite_name)
                            xmloutput.WriteElementString("User_ID", myuser_id)
                            xmloutput.WriteElementString("User_Password", myuser_password)
                            xmloutput.WriteElementString("Profile_Folder", myprofile_folder)
                            xmloutput.WriteEndElement()
                            Continue For
                        End If
                        ' The matching account takes its site ID, site name and profile folder
                        ' from the form. It keeps User_ID and User_Password as read from the file.
                        xmloutput.WriteStartElement("Account")
                        xmloutput.WriteElementString("Site_ID", i_site_id.Text)
                        xmloutput.WriteElementString("Site_Name", l_site_name.Text)
                        xmloutput.WriteElementString("User_ID", myuser_id)
                        xmloutput.WriteElementString("User_Password", myuser_password)
                        xmloutput.WriteElementString("Profile_Folder", i_profile_folder.Text)
                        xmloutput.WriteEndElement()
                    Next
                Catch ex As Exception : End Try
                xmloutput.WriteEndElement()
                xmloutput.WriteEndDocument()
                ' The writer must be closed before FileCopy so the file is complete and no longer
                ' held open.
                xmloutput.Close()
                '
                FileCopy(Application.StartupPath & "\newconfig.xml", Application.StartupPath & "\MDPFSCAconfig.xml")
                Kill(Application.StartupPath & "\newconfig.xml")

                ' Moves the per-user files when the folder changes. For example, a previous folder
                ' C:\A and a new folder D:\B move C:\A\MDPFSCA_<site>_<user>.xml and its
                ' _history.xml copy to D:\B.
                If o_login_sw.Checked = False Then
                    Try
                        If o_previous_profile_folder.Text <> i_profile_folder.Text Then
                            mystatement = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml"
                            FileCopy(o_previous_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml", mystatement)
                            mystatement_history = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & "_history.xml"
                            FileCopy(o_previous_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & "_history.xml", mystatement_history)
                            ' The originals are deleted only when both copies are found at the new
                            ' location, so a failed copy leaves the old folder intact. A failure
                            ' in either copy raises an error, which skips both deletes.
                            If Dir(mystatement, FileAttribute.Normal) <> "" And Dir(mystatement_history, FileAttribute.Normal) <> "" Then
                                Kill(o_previous_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml")
                                Kill(o_previous_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & "_history.xml")
                            End If
                        End If
                    Catch ex As Exception : End Try
                End If

                '
                ' ************** setup table
                '
                mystatement = "SELECT *,'[" & Now & "]' as ROWDATE,'[ROWEND]' as ROWEND "
                ' Looks up this machine's and user's existing PROFILE row(s) for FSCA. The machine
                ' and user names have single quotes doubled so they stay inside the SQL string
                ' literals.
                mystatement = mystatement & "from mdp_client_folder "
                mystatement = mystatement & "where site_id = '[SID]' "
                mystatement = mystatement & "and computer_id = '" & Replace(System.Environment.MachineName, "'", "''") & "' "
                mystatement = mystatement & "and client_application = 'FSCA' "
                mystatement = mystatement & "and folder_type = 'PROFILE' "
                mystatement = mystatement & "and security_id = '" & Replace(System.Environment.UserName, "'", "''") & "' "
                mystatement = mystatement & "and " & random_and_for_query() & " "
                mystatement = mystatement & "order by row_id desc"
                ' The query is handed to the webdata dialog through the shared webdata_sql field.
                ' Results come back in webdata_rowcnt and webdata_fields.
                webdata_sql = mystatement
                webdata.ShowDialog()
                mdp_log(product_id & ", Save Setup(a)", webdata_rowcnt)
                Try
                    ' Any rows from index 2 onward are deleted, leaving the row at index 1. For
                    ' example, with webdata_rowcnt = 5, the row_ids at indexes 2, 3 and 4 are
                    ' joined as "x,y,z" for the IN list.
                    If webdata_rowcnt > 2 Then
                        myrowid = ""
                        For i As Integer = 2 To webdata_rowcnt - 1
                            myrowid = myrowid & webdata_fields(i, get_column_id("row_id"))
                            If i <> webdata_rowcnt - 1 Then myrowid = myrowid & ","
                        Next
                        mystatement = "delete mdp_client_folder where site_id = '[SID]' and row_id in (" & myrowid & ") and " & random_and_for_query()
                        ' When SQL logging is on, the logged copy has "mdp_" replaced by
                        ' "table_name_". The query that is actually sent is not changed.
                        If log_sql_statements = -1 Then mdp_log(product_id & ", Save Setup", ">>>>>QUERY(23):  " & Replace(mystatement, "mdp_", "table_name_", 1, -1, CompareMethod.Binary))
                        webdata_sql = mystatement
                        webdata.ShowDialog()
                    End If
                Catch ex As Exception : End Try
                ' This tests webdata_rowcnt as left by the most recent webdata call, which is the
                ' delete query when one ran. Zero inserts a new row; anything else updates the
                ' existing one.
                If webdata_rowcnt = 0 Then
                    mystatement = "insert into mdp_client_folder (site_id,  computer_id, security_id,folder,client_application,folder_type) "
                    mystatement = mystatement & "select "
                    mystatement = mystatement & "'[SID]',"
                    mystatement = mystatement & "'" & Replace(System.Environment.MachineName, "'", "''") & "',"
                    mystatement = mystatement & "'" & Replace(System.Environment.UserName, "'", "''") & "',"
                    mystatement = mystatement & "'" & Replace(i_profile_folder.Text, "'", "''") & "', "
                    mystatement = mystatement & "'FSCA', "
                    mystatement = mystatement & "'PROFILE' "
                    mystatement = mystatement & "where " & random_and_for_query()
                    webdata_sql = mystatement
                    webdata.ShowDialog()
                    myrowid = ""
                Else
                    ' The update uses the same machine, user, site and type filter as the lookup,
                    ' so it rewrites only this user's profile row(s).
                    mystatement = "update mdp_client_folder set folder = '" & Replace(i_profile_folder.Text, "'", "''") & "' "
                    mystatement = mystatement & "where site_id = '[SID]' "
                    mystatement = mystatement & "and computer_id = '" & Replace(System.Environment.MachineName, "'", "''") & "' "
                    mystatement = mystatement & "and security_id = '" & Replace(System.Environment.UserName, "'", "''") & "' "
                    mystatement = mystatement & "and client_application = 'FSCA' "
                    mystatement = mystatement & "and folder_type = 'PROFILE' "
                    mystatement = mystatement & "and " & random_and_for_query()
                    webdata_sql = mystatement
                    webdata.ShowDialog()
                End If
            Else
                If o_login_sw.Checked = False Then
                    MsgBox("No changes have been made to the Setup information.  No changes were saved.", vbOKOnly, "No Change In Setup Information")
                End If
            End If
            ' Clearing the flag and restoring the normal button undoes what
            ' i_profile_folder_TextChanged set, whether or not anything was written.
            o_setup_has_changed.Checked = False
            With b_save_setup
                .BackColor = button_background_normal
            End With
            b_setup_update_changed.Visible = False
            b_setup_update_normal.Visible = True
        Else
            ' Reached only when Box is in use and a field is blank. No file or table is touched in
            ' this case.
            If o_login_sw.Checked = False Then
                MsgBox("Since you plan to use your Box.com account, all account settings must contain valid information.  Be sure to validate your account settings to generate an Authorization Ticket ID.", vbOKOnly, "Box.com Account Information Required")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks the setup as changed but, unlike i_profile_folder_TextChanged, leaves the save
    ''' button's colour and update indicators as they are.
    ''' </summary>
    Private Sub o_approval_email_address_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '
        o_setup_has_changed.Checked = True
    End Sub

    ''' <summary>
    ''' Reads the current site's account and Box settings into the form, then calls save_setup.
    ''' Setting i_profile_folder.Text raises i_profile_folder_TextChanged whenever the value
    ''' changes, which sets o_setup_has_changed. The final save_setup therefore writes only when the
    ''' loaded folder differs from what the box held before.
    ''' </summary>
    Private Sub read_configuration()
        Dim mysiteid As String
        Dim mystatement As String
        Dim myvalue As String
        Try
            ' The Box values are cleared first, so a failed load or a missing Box row leaves the
            ' Box fields empty after the Catch.
            box_password = ""
            box_login = ""
            box_api_key = ""
            box_authorization_ticket = ""
            i_use_my_box_account.Checked = False
            Dim xmldoc As New XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(Application.StartupPath & "\MDPFSCAconfig.xml")
            Dim xmlnode As XmlNodeList = xmldoc.GetElementsByTagName("Account")
            Dim myrowcnt As Integer = 0
            Dim i As Integer
            Dim nodes As XmlNode
            ' mysiteid is declared outside both loops and is never reset. An Account without a
            ' Site_ID element is therefore compared using the previous account's ID.
            For Each nodes In xmlnode
                For i = 0 To nodes.ChildNodes.Count - 1
                    If nodes.ChildNodes.Item(i).Name = "Site_ID" Then mysiteid = nodes.ChildNodes.Item(i).InnerText
                    ' This relies on Site_ID appearing before Profile_Folder within an Account.
                    ' save_setup writes them in that order.
                    If nodes.ChildNodes.Item(i).Name = "Profile_Folder" Then
                        If mysiteid = i_site_id.Text Then
                            If Directory.Exists(nodes.ChildNodes.Item(i).InnerText) Then
                                i_profile_folder.Text = nodes.ChildNodes.Item(i).InnerText
                            Else
                                ' A folder that no longer exists falls back to the application
                                ' folder. The text change marks the setup as changed, so the
                                ' nested save_setup writes the fallback to the file and table
                                ' straight away.
                                i_profile_folder.Text = Application.StartupPath
                                save_setup()
                            End If
                            ' Remembers the loaded folder so save_setup can detect a later change
                            ' and move the per-user files from it.
                            o_previous_profile_folder.Text = i_profile_folder.Text
                        End If
                    End If
                    ' myrowcnt changes from 0 to -1 on the first match. The Box query therefore
                    ' runs once, on the first child element after the matching Site_ID is seen.
                    If mysiteid = i_site_id.Text And myrowcnt = 0 Then
                        myrowcnt = -1
                        '
                        ' *** get box information
                        '
                        mystatement = "SELECT *,'[" & Now & "]' as ROWDATE,'[ROWEND]' as ROWEND "
                        mystatement = mystatement & "from mdp_ftp "
                        mystatement = mystatement & "where site_id = '[SID]' "
                        mystatement = mystatement & "and account_type = 'BOX' "
                        mystatement = mystatement & "and " & random_and_for_query()
                        webdata_sql = mystatement
                        webdata.ShowDialog()
                        ' Only the row at index 1 of the result is read. An inactive row, or no
                        ' row at all, leaves the Box values empty.
                        If webdata_rowcnt > 0 Then
                            If webdata_fields(1, get_column_id("active")) = "Y" Then
                                i_use_my_box_account.Checked = True
                                myvalue = webdata_fields(1, get_column_id("box_password"))
                                box_password = RijndaelSimple.Decrypt(myvalue, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                                myvalue = webdata_fields(1, get_column_id("box_login"))
                                box_login = RijndaelSimple.Decrypt(myvalue, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                                myvalue = webdata_fields(1, get_column_id("box_api_key"))
                                box_api_key = RijndaelSimple.Decrypt(myvalue, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                                myvalue = webdata_fields(1, get_column_id("box_authorization_ticket"))
                                box_authorization_ticket = RijndaelSimple.Decrypt(myvalue, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                            Else
                                i_use_my_box_account.Checked = False
                            End If
                        End If
                    End If
                Next
                ' The setup buttons are reset after each Account element, so the form starts out
                ' showing no unsaved setup changes.
                With b_save_setup
                    .BackColor = button_background_normal
                End With
                b_setup_update_changed.Visible = False
                b_setup_update_normal.Visible = True
            Next
        Catch ex As Exception : End Try
        ' Runs even after a swallowed error, copying whatever Box values were decrypted, or the
        ' cleared ones, into the visible fields.
        o_box_password.Text = box_password
        o_box_login.Text = box_login
        o_box_api_key.Text = box_api_key
        o_box_authorization_ticket.Text = box_authorization_ticket
        '
        If o_box_authorization_ticket.Text <> "" Then
            ' A non-empty ticket is treated as proof of an earlier validation. Nothing here checks
            ' it against Box.
            l_box_validation_status.Text = "Validation Successful"
        End If
        Debug.Print(i_profile_folder.Text)
        ' The file and server are written only if o_setup_has_changed was set during the load, for
        ' example by a changed or replaced profile folder.
        save_setup()
    End Sub

    ''' <summary>
    ''' Lets the user pick the folder that goes into i_delete_folder. It rejects a folder that
    ''' validate_file_folder refuses, or one equal to the profile folder.
    ''' </summary>
    Private Sub b_select_delete_folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_select_delete_folder.Click
        Dim f As New FolderBrowserDialog
        f.Description = "Select the Folder"
        f.ShowNewFolderButton = False
        ' The dialog result is not checked. After a cancel, SelectedPath keeps its starting value,
        ' and that is what gets validated.
        f.ShowDialog()
        '
        If validate_file_folder(f.SelectedPath) = True Then
            ' The comparison ignores case, so C:\Data and c:\data count as the same folder.
            If LCase(i_profile_folder.Text) = LCase(f.SelectedPath) Then
                MsgBox("The selected folder cannot be the same as the profile folder.", vbOKOnly, "Invalid Folder Selection")
            Else
                i_delete_folder.Text = f.SelectedPath
            End If
        Else
            ' Reached whenever validate_file_folder returns False for the selected path.
            MsgBox("This folder has already been selected in another profile." & vbCrLf & vbCrLf & "Please select another folder location.", vbOKOnly, "Invalid Folder Selection")
        End If

    End Sub

    ''' <summary>
    ''' Any edit to the profile folder, whether by the user or in code, marks the setup as changed
    ''' and highlights the save button until save_setup resets it.
    ''' </summary>
    Private Sub i_profile_folder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_profile_folder.TextChanged
        '
        o_setup_has_changed.Checked = True
        With b_save_setup
            .BackColor = button_background_updated
        End With
        b_setup_update_changed.Visible = True
        b_setup_update_normal.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the selected category's profile from the per-user file at &lt;profile
    ''' folder&gt;\MDPFSCA_&lt;site&gt;_&lt;user&gt;.xml. It fills the fields from the first Profile
    ''' element whose Category matches, or leaves them blank if none matches or the file cannot be
    ''' read.
    ''' </summary>
    Private Sub i_category_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_category.SelectedIndexChanged
        '
        Dim myupload_folder As String = ""
        Dim mydelete_folder As String = ""
        Dim myapproval_email As String = ""
        Dim mycategory As String = ""
        Dim mydisplay_start_date As String = ""
        Dim mydisplay_start As String = ""
        Dim mydisplay_end_date As String = ""
        Dim mydisplay_end As String = ""
        Dim mysync_folder As String = ""
        Dim myfile_type_filter As String = ""
        '
        i_src_folder.Text = ""
        i_delete_folder.Text = ""
        i_approval_email_address.Text = ""
        i_display_start.Text = ""
        i_display_start_date.Text = ""
        i_display_end.Text = ""
        i_display_end_date.Text = ""
        '
        '
        o_category_select.Checked = True
        ' o_category_select stays checked for the whole load and is cleared at the end. It marks a
        ' fill done by code rather than by the user.
        Try
            Dim xmldoc As New XmlDocument
            ' The path matches the one save_setup moves when the profile folder changes.
            Dim myconfig_file As String = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml"
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(myconfig_file)
            Dim xmlnode As XmlNodeList = xmldoc.GetElementsByTagName("Profile")
            Dim i As Integer
            Dim nodes As XmlNode
            For Each nodes In xmlnode
                ' Values are reset for each Profile element, so fields missing from one profile do
                ' not carry over from the previous one.
                mycategory = "" : myupload_folder = "" : mydelete_folder = "" : mysync_folder = "" : myfile_type_filter = "" : myapproval_email = ""
                mydisplay_start = "" : mydisplay_start_date = "" : mydisplay_end = "" : mydisplay_end_date = ""
                For i = 0 To nodes.ChildNodes.Count - 1
                    Dim myconfig_value As String = nodes.ChildNodes.Item(i).Name
                    Select Case True
                        Case myconfig_value = "Category"
                            mycategory = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "Upload_Folder"
                            ' Upload and delete folders are accepted only if they still exist on
                            ' disk. A missing folder loads as an empty string.
                            If Directory.Exists(nodes.ChildNodes.Item(i).InnerText) Then myupload_folder = nodes.ChildNodes.Item(i).InnerText Else myupload_folder = ""
                        Case myconfig_value = "Delete_Folder"
                            If Directory.Exists(nodes.ChildNodes.Item(i).InnerText) Then mydelete_folder = nodes.ChildNodes.Item(i).InnerText Else mydelete_folder = ""
                        Case myconfig_value = "Sync_Folder"
                            mysync_folder = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "File_Type_Filter"
                            myfile_type_filter = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "Approval_Email_Address"
                            myapproval_email = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "Display_Start"
                            mydisplay_start = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "Display_Start_Date"
                            mydisplay_start_date = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "Display_End"
                            mydisplay_end = nodes.ChildNodes.Item(i).InnerText
                        Case myconfig_value = "Display_End_Date"
                            mydisplay_end_date = nodes.ChildNodes.Item(i).InnerText
                        Case Else
                    End Select
                Next
                ' The category name must match exactly, including case. The Exit For means only
                ' the first matching profile is used.
                If i_category.Text = mycategory Then
                    i_src_folder.Text = myupload_folder
                    i_delete_folder.Text = mydelete_folder
                    i_approval_email_address.Text = myapproval_email
                    i_display_start.Text = mydisplay_start
                    i_display_start_date.Text = mydisplay_start_date
                    i_display_end.Text = mydisplay_end
                    i_display_end_date.Text = mydisplay_end_date
                    ' A Sync_Folder value of exactly "Y" turns on sync mode. That hides and clears
                    ' the delete folder and enables the file type filter. Any other value shows
                    ' the delete folder and disables the filter.
                    If mysync_folder = "Y" Then
                        i_sync_folder.Checked = True
                        i_sync_folder_text.Text = "Sync Folder (source documents will not be deleted)"
                        b_select_delete_folder.Enabled = False
                        i_delete_folder.Text = ""
                        i_file_type_filter.Enabled = True
                        b_select_delete_folder.Visible = False
                        i_delete_folder.Visible = False
                        l_profile_delete_folder.Visible = False
                    Else
                        i_sync_folder.Checked = False
                        i_sync_folder_text.Text = "Sync Folder (source documents WILL BE deleted)"
                        b_select_delete_folder.Enabled = True
                        i_file_type_filter.Enabled = False
                        i_file_type_filter.Text = ""
                        b_select_delete_folder.Visible = True
                        i_delete_folder.Visible = True
                        l_profile_delete_folder.Visible = True
                    End If
                    ' Runs for both branches, so the filter text is set from the file even when
                    ' the filter box was just disabled and cleared.
                    i_file_type_filter.Text = myfile_type_filter
                    Exit For
                End If
            Next
        Catch ex As Exception : End Try
        '
        o_profile_changed.Checked = False
        ' Filling the fields raises the change handlers below, which set o_profile_changed and
        ' highlight the update button. The flag was cleared just above, and this block restores
        ' the normal button look so a freshly loaded profile is not shown as edited.
        If i_category.Text <> "" Then
            b_profile_delete.Enabled = True
            b_profile_update.BackColor = button_background_normal
            b_profile_update_changed.Visible = False
            b_profile_update_normal.Visible = True
        End If
        ' Ends the load by clearing the flag that was set before the fill started.
        o_category_select.Checked = False
    End Sub

    ''' <summary>
    ''' Any change to the start date marks the profile as edited. The update button is highlighted
    ''' only while a category is selected.
    ''' </summary>
    Private Sub i_display_start_date_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_display_start_date.ValueChanged
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the start date handler, but for the end date.
    ''' </summary>
    Private Sub i_display_end_date_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_display_end_date.ValueChanged
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for typed changes, for picks from the folder browser and for code that fills or clears
    ''' this box. That includes the sync-mode clear in i_category_SelectedIndexChanged.
    ''' </summary>
    Private Sub i_delete_folder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_delete_folder.TextChanged
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False
        End If
    End Sub
End Class
