' Handles the main form's actions for checking for a newer software version, running manual
' processing, toggling the folder monitor, deleting single uploaded documents or whole profiles,
' and deactivating the license. Every database step follows one pattern: the query text goes into
' webdata_sql, the webdata dialog is shown modally, and results are read from webdata_rowcnt and
' webdata_fields through get_column_id, with row 1 as the first row. Both document deletion and
' profile deletion mark mdp_document rows and then trim the uploaded-file list and its history
' through the shared delete_file_and_history. Profile deletion rewrites the per-user XML profile
' file through a temporary copy.
Imports Microsoft.Win32
Imports System.IO

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when three things hold: a newer major or minor version exists, the
    ''' program was started with no command-line arguments, and the first message row has
    ''' user_lockout 'Y'. Every other case returns True, including having no active message row. The
    ''' result is a Boolean returned through an Object return type.
    ''' </summary>
    Private Function software_message() As Object
        Dim mdp_check As Integer
        Dim sql, ma, mi, mr, rd, msg, user_lockout, site_id, user_id, repeating As String
        ' Every SELECT here adds the ROWDATE and ROWEND columns. Only the first row of the
        ' descending site_id order is read below.
        sql = "SELECT *,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND from mdp_user_message where site_id in ('SYSTEM','[SID]') and active = 'Y' and product_id = 'FSCA' and "
        sql = sql & random_and_for_query()
        sql = sql & " order by site_id desc"
        webdata_sql = sql
        webdata.ShowDialog()
        mdp_check = 0
        msg = ""
        rd = ""
        If webdata_rowcnt > 0 Then
            msg = webdata_fields(1, get_column_id("message"))
            user_lockout = webdata_fields(1, get_column_id("user_lockout"))
            site_id = webdata_fields(1, get_column_id("site_id"))
            user_id = webdata_fields(1, get_column_id("user_id"))
            repeating = webdata_fields(1, get_column_id("repeating"))
            sql = "SELECT *,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND from mdp_user_message where site_id in ('SYSTEM','[SID]') and active = 'Y' and product_id = 'FSCA' and "
            sql = sql & random_and_for_query()
            sql = sql & " order by site_id desc"
            ' Joins messages to products and takes the version numbers from the first active
            ' product row.
            sql = "SELECT dbo.mdp_product.product_name, dbo.mdp_product.version_major, dbo.mdp_product.version_minor, dbo.mdp_product.version_revision, dbo.mdp_product.release_date, dbo.mdp_product.release_type, dbo.mdp_product.active,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND "
            sql = sql & "FROM dbo.mdp_user_message INNER JOIN dbo.mdp_product ON dbo.mdp_user_message.product_id = dbo.mdp_product.product_id "
            sql = sql & "WHERE     (dbo.mdp_product.active = 'Y') and " & random_and_for_query()
            webdata_sql = sql
            webdata.ShowDialog()
            Dim upd_check As Integer
            upd_check = 0
            ' With no active product row there is no version to compare.
            If webdata_rowcnt > 0 Then
                ma = webdata_fields(1, get_column_id("version_major"))
                mi = webdata_fields(1, get_column_id("version_minor"))
                mr = webdata_fields(1, get_column_id("version_revision"))
                ' Only major and minor are compared. Example: running 3.2 against server values 3
                ' and 5 gives equal majors and 2 < 5, so an update is flagged. Running 4.0 against
                ' 3.9 flags nothing because the major is already higher. A difference in revision
                ' alone never flags an update.
                If My.Application.Info.Version.Major < ma Then
                    upd_check = -1
                ElseIf My.Application.Info.Version.Major = ma And My.Application.Info.Version.Minor < mi Then
                    upd_check = -1
                End If
            End If
            If upd_check = -1 Then
                ' The notice appears only when the program was started without command-line
                ' arguments. Otherwise mdp_check stays 0 and the function returns True.
                If Command() = "" Then
                    msg = "A New Software Version Is Now Available" & vbCrLf & vbCrLf
                    msg = msg & "Version " & ma & "." & mi & " is currently available for download on www.product-downloads.example." & vbCrLf & vbCrLf
                    ' user_lockout comes from the first message row. 'Y' makes the function return
                    ' False after the message box, and any other value lets the user continue.
                    If user_lockout = "Y" Then
                        mdp_check = -1
                        msg = msg & "You will not be able to log back in with this application until the new version is upgraded.  This is due to added functionality that requires the new version."
                        mdp_log(product_id & ", User Message", "New version required before using this application again.")
                    Else
                        mdp_check = 0
                    End If

                    MsgBox(msg, MsgBoxStyle.Exclamation, "New Software Update")

                    ' For a non-lockout notice, the active messages for this site are switched
                    ' off, so the first query no longer finds them on a later check. A lockout
                    ' notice stays active.
                    If user_lockout = "N" Then
                        sql = "update mdp_user_message set active = 'N' "
                        sql = sql & "where site_id = '[SID]' "
                        sql = sql & "and product_id = 'FSCA' "
                        sql = sql & "and active = 'Y' "
                        sql = sql & "and " & random_and_for_query()
                        webdata_sql = sql
                        webdata.ShowDialog()
                    End If
                End If
            End If
        End If
        If mdp_check = -1 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub b_setup_update_changed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_setup_update_changed.Click
        save_setup()
    End Sub

    ''' <summary>
    ''' Runs document processing only when the site has at least one active mdp_ftp row with a
    ''' non-empty account_type. Otherwise the user is told setup is incomplete. Both outcomes are
    ''' bracketed by begin and end log lines with separators.
    ''' </summary>
    Private Sub b_process_manual_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_process_manual_2.Click
        Dim sql As String

        mdp_log(product_id & ", Process Documents Button", "------------------------------------------------------------------------------")
        mdp_log(product_id & ", Process Documents Button", "Manual Processing Begin")
        sql = "SELECT *,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND from mdp_ftp where site_id = '[SID]' and account_type <> '' and active = 'Y' and " & random_and_for_query()
        webdata_sql = sql
        webdata.ShowDialog()
        If webdata_rowcnt > 0 Then
            mdp_log(product_id & ", Process Documents", "Site selected (" & i_account_id.Text & ").")
            process_documents()
        Else
            mdp_log(product_id & ", Process Documents", "Site not selected (" & i_account_id.Text & ").")
            MsgBox("You account setup is not complete for site id = '" & i_site_id.Text & "'.  You will receive an email when the setup process is complete.", MsgBoxStyle.SystemModal, "Setup Is Still In Progress")
        End If
        mdp_log(product_id & ", Process Documents", "Manual Processing End")
        mdp_log(product_id & ", Process Documents", "------------------------------------------------------------------------------")
    End Sub

    Private Sub b_folder_monitor_on_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_folder_monitor_on_2.Click
        ' The timer fires every 1000 ms. The on and off buttons swap visibility so only the one
        ' that changes the current state is shown, and turn_off_monitor reverses each of these
        ' steps.
        t_folder_monitor.Interval = 1000
        t_folder_monitor.Enabled = True
        b_folder_monitor.BackColor = button_background_updated
        b_folder_monitor_off_2.Visible = True
        b_folder_monitor_on_2.Visible = False
    End Sub

    Private Sub b_folder_monitor_off_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_folder_monitor_off_2.Click
        turn_off_monitor()
    End Sub
    Private Sub turn_off_monitor()
        t_folder_monitor.Enabled = False
        b_folder_monitor.BackColor = button_background_normal
        b_folder_monitor_off_2.Visible = False
        b_folder_monitor_on_2.Visible = True
    End Sub

    Private Sub b_profile_update_changed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_profile_update_changed.Click
        profile_update()
    End Sub

    ''' <summary>
    ''' Loads the detail and delete folder for the new selection first. It then shows both delete
    ''' buttons only while a file name is selected, the same rule the TextChanged handler applies.
    ''' </summary>
    Private Sub i_uploaded_file_list_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_uploaded_file_list.SelectedIndexChanged
        load_history_detail()
        get_delete_folder()
        If i_uploaded_file_list.Text <> "" Then
            b_delete_document.Visible = True
            b_delete_document_2.Visible = True
        Else
            b_delete_document.Visible = False
            b_delete_document_2.Visible = False
        End If
    End Sub

    Private Sub i_category_delete_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_category_delete.SelectedIndexChanged
        load_history()
    End Sub

    ''' <summary>
    ''' Deletes one uploaded document after a Yes answer, unless a file in the client's document
    ''' folder looks like a pending transaction for the same name.
    ''' </summary>
    Private Sub b_delete_document_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_delete_document_2.Click
        Dim ans As Integer
        Dim sql, folder, file_part As String
        Dim mdp_check As Integer

        If i_uploaded_file_list.Text <> "" Then
            ans = MsgBox("File to be deleted:  " & i_uploaded_file_list.Text & vbCrLf & vbCrLf & "This file will be physically deleted from the web site and all references to it on the web site will be removed." & vbCrLf & vbCrLf & "Are you sure you want to delete this file from the website?", MsgBoxStyle.YesNo, "Delete File From Web Site")
            ' Any answer other than Yes leaves everything unchanged.
            If ans = vbYes Then

                ' check for transactions against the file name
                sql = "SELECT *,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND "
                sql = sql & "from mdp_client_folder "
                sql = sql & "where site_id = '[SID]' "
                sql = sql & "and folder_type = 'DOCUMENT' "
                sql = sql & "and computer_id = '" & Replace(Environment.MachineName, "'", "''") & "' "
                sql = sql & "and security_id = '" & Replace(Environment.UserName, "'", "''") & "' "
                sql = sql & "and client_application = 'FSC' "
                sql = sql & "and " & random_and_for_query()
                webdata_sql = sql
                webdata.ShowDialog()

                ' When no client folder row exists for this machine and user, nothing is deleted
                ' and no message is shown. A PERSONAL license scans the upload folder under the
                ' startup path, and other licenses use the folder column of the first row.
                If webdata_rowcnt > 0 Then
                    If license_type = "PERSONAL" Then
                        folder = Application.StartupPath & "\upload"
                    Else
                        folder = webdata_fields(1, get_column_id("folder"))
                    End If

                    mdp_check = 0
                    For Each pdoc As String In Directory.GetFiles(folder)
                        file_part = Path.GetFileNameWithoutExtension(pdoc)
                        ' InStr is 1-based, so the prefix runs up to and including the first "-";
                        ' "ABC123-2.pdf" gives "ABC123-". A name without "-" gives an empty
                        ' prefix and is no pending transaction.
                        file_part = file_part.Substring(0, InStr(file_part, "-"))
                        ' A match needs a non-empty prefix that occurs anywhere in the selected
                        ' name, plus identical extensions. Example: folder file 'INV7-1.docx'
                        ' gives prefix 'INV7-', which occurs in a selected 'INV7-final.pdf'. The
                        ' extensions differ, though, so deletion is not blocked.
                        If file_part <> "" And InStr(i_uploaded_file_list.Text, file_part) > 0 And Path.GetExtension(i_uploaded_file_list.Text) = Path.GetExtension(pdoc) Then
                            mdp_check = -1
                            Exit For
                        End If
                    Next
                    If mdp_check = 0 Then
                        ' Mode 'I' marks only this file in mdp_document and removes only its list
                        ' entry and history.
                        delete_file_and_history(i_uploaded_file_list.Text, folder, "I")
                        mdp_log(product_id & ", Document Delete", "Manual Delete Request for " & i_uploaded_file_list.Text)
                    Else
                        MsgBox("This file cannot be processed.  There is a pending transaction for the same file name (" & i_uploaded_file_list.Text & ").", MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "Pending File Transaction")
                    End If
                End If


            End If
        Else
            MsgBox("No file has been selected.", MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "No File Selected")
        End If
    End Sub
    ''' <summary>
    ''' sw selects the mode. 'I' marks the mdp_document row named fle, removes that one list entry
    ''' and its history record, and ignores any history error. Any other value skips the database
    ''' and empties the whole uploaded-file list, removing each entry's history. Both modes then
    ''' clear the document detail fields. The history file path is built from the profile folder,
    ''' the site id and the Windows user name.
    ''' </summary>
    Private Sub delete_file_and_history(ByVal fle, ByVal wf, ByVal sw)
        Dim sql As String
        Dim x As Integer
        Dim history_file As String

        history_file = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & Environment.UserName & "_history.xml"

        If sw = "I" Then
            sql = "update mdp_document set display = 'N', active = 'N', ready_to_delete = 'Y' where site_id='[SID]' and file_name = '" & Replace(fle, "'", "''") & "'"
            webdata_sql = sql
            webdata.ShowDialog()
            ' Only the first list item equal to fle is removed; Exit For stops the scan, so later
            ' duplicates stay.
            For x = 0 To i_uploaded_file_list.Items.Count - 1
                If i_uploaded_file_list.Items(x) = fle Then
                    Try
                        delete_file_history(i_uploaded_file_list.Items(x), history_file)
                    Catch ex As Exception

                    End Try
                    i_uploaded_file_list.Items.RemoveAt(x)
                    Exit For
                End If
            Next
        Else
            ' The loop bound is fixed when the loop starts, so it runs once per original item
            ' while always taking index 0. A history error here is not caught and passes to the
            ' caller.
            For x = 0 To i_uploaded_file_list.Items.Count - 1
                delete_file_history(i_uploaded_file_list.Items(0), history_file)
                i_uploaded_file_list.Items.RemoveAt(0)
            Next
        End If

        ' Runs in both modes, leaving no detail of a removed file on screen.
        i_src_folder.Text = ""
        i_delete_folder.Text = ""
        i_display_start.Text = ""
        i_display_end.Text = ""
        i_approval_email_address.Text = ""
        i_uploaded_file_list.Text = ""
        l_original_file_name.Text = "N/A"
        l_file_size.Text = "N/A"
        l_date_time_stamp.Text = "N/A"
        l_owner.Text = "N/A"
        l_original_source.Text = "N/A"
        l_delete_folder.Text = ""
    End Sub
    ''' <summary>
    ''' Deletes a profile in three steps. It marks all documents of the category in mdp_document,
    ''' then copies every other Profile element into a temporary XML file. If the category was
    ''' found, that file replaces the main profile file and the uploaded-file list is emptied. The
    ''' temporary file is removed on success and on failure.
    ''' </summary>
    Private Sub b_profile_delete_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_profile_delete_2.Click
        Dim answer As Integer
        Dim sql As String
        Dim XMLDoc2 As Xml.XmlDocument
        Dim XMLNode2 As Xml.XmlNode
        Dim XMLProf As Xml.XmlNodeList
        Dim arr_prof(,) As String
        Dim site_id As String
        Dim category, upload_folder, approval_email_address, display_start, display_end As String
        Dim display_start_date, display_end_date, delete_folder As String
        Dim arr_size As Integer
        Dim x, y, z, prof_cnt, category_search As Integer
        Dim new_xml_file As String
        Dim list_category As String
        Dim XMLieWriter As System.Xml.XmlTextWriter
        Dim main_xml_file As String
        Dim in_category As String

        category = ""
        upload_folder = ""
        delete_folder = ""
        approval_email_address = ""

        ' ReDim(100, ...) allows indexes 0 to 100, so up to 101 profiles fit. One more raises an
        ' exception, the Catch below discards the temporary file, the main profile file stays as
        ' it was and a message says so.
        arr_size = 100
        ReDim arr_prof(arr_size, 9)

        If i_category.Text <> "" Then
            answer = MsgBox("Are you sure you want to delete the '" & i_category.Text & " profile?" & vbCrLf & vbCrLf & "ALL documents associated with this profile will be physically removed from the web site.", MsgBoxStyle.YesNo, "Delete Profile")
            If answer = vbYes Then

                ' delete the approved or rejected documents from the website now.

                sql = "update mdp_document set display='N', active='N', ready_to_delete = 'Y' where site_id='[SID]' and category_name = '" & Replace(i_category.Text, "'", "''") & "'"
                ' This update runs before the profile file is read, and nothing in the Catch below
                ' reverses it.
                webdata_sql = sql
                webdata.ShowDialog()


                ' The temporary file sits beside the main profile file with a 'new_' prefix. The
                ' writer is created before the Try, so it exists when the Catch closes it.
                new_xml_file = i_profile_folder.Text & "\new_MDPFSCA_" & i_site_id.Text & "_" & Environment.UserName & ".xml"
                ' new_xml_file = new configuration file 

                XMLieWriter = New System.Xml.XmlTextWriter(new_xml_file, Nothing)
                XMLieWriter.Indentation = 2
                XMLieWriter.Formatting = Xml.Formatting.Indented
                XMLieWriter.WriteStartDocument()
                XMLieWriter.WriteStartElement("Library")

                Try
                    main_xml_file = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & Environment.UserName & ".xml"
                    XMLDoc2 = New Xml.XmlDocument
                    ' Clearing XmlResolver stops the load from resolving external resources such
                    ' as DTDs.
                    XMLDoc2.XmlResolver = Nothing
                    XMLDoc2.Load(main_xml_file)

                    XMLProf = XMLDoc2.GetElementsByTagName("Profile")
                    ' prof_cnt starts at -1, so the first Profile lands in row 0, and it ends as
                    ' the last used row index, which bounds the copy loop. Each child is stored by
                    ' name into a fixed column, from 0 for Site_ID through 8 for Display_End_Date.
                    ' A missing child leaves that cell Nothing.
                    prof_cnt = -1
                    For Each XMLNode2 In XMLProf
                        prof_cnt = prof_cnt + 1
                        category = ""
                        upload_folder = ""

                        If XMLNode2.NodeType = Xml.XmlNodeType.XmlDeclaration Then
                        Else
                            ' y = subtags under category

                            For y = 0 To XMLNode2.ChildNodes.Count - 1
                                If XMLNode2.ChildNodes.Item(y).Name = "Site_ID" Then
                                    site_id = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 0) = site_id
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Category" Then
                                    category = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 1) = category
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Upload_Folder" Then
                                    upload_folder = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 2) = upload_folder
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Delete_Folder" Then
                                    delete_folder = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 3) = delete_folder
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Approval_Email_Address" Then
                                    approval_email_address = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 4) = approval_email_address
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Display_Start" Then
                                    display_start = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 5) = display_start
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Display_Start_Date" Then
                                    display_start_date = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 6) = display_start_date
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Display_End" Then
                                    display_end = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 7) = display_end
                                End If
                                If XMLNode2.ChildNodes.Item(y).Name = "Display_End_Date" Then
                                    display_end_date = XMLNode2.ChildNodes.Item(y).InnerText
                                    arr_prof(prof_cnt, 8) = display_end_date
                                End If

                            Next
                        End If
                    Next

                    ' start to recreate xml file without the one to delete
                    in_category = i_category.Text
                    x = 0
                    category_search = 0

                    ' Every row whose category equals the selected text is left out, so duplicate
                    ' profiles with that category all go. Example: rows Legal, HR, Legal with
                    ' 'Legal' selected write only HR and set category_search to -1. With no
                    ' profiles, prof_cnt is -1, the loop does not run and the not-found message
                    ' follows.
                    For z = 0 To prof_cnt
                        ' if category name matches in_category then skip it.
                        list_category = ""
                        list_category = list_category & arr_prof(z, 1)
                        If arr_prof(z, 1) = i_category.Text Then
                            category_search = -1
                        End If
                        If in_category <> list_category Then
                            XMLieWriter.WriteStartElement("Profile")
                            XMLieWriter.WriteElementString("Site_ID", arr_prof(z, 0))
                            XMLieWriter.WriteElementString("Category", arr_prof(z, 1))
                            XMLieWriter.WriteElementString("Upload_Folder", arr_prof(z, 2))
                            XMLieWriter.WriteElementString("Delete_Folder", arr_prof(z, 3))
                            XMLieWriter.WriteElementString("Approval_Email_Address", arr_prof(z, 4))
                            XMLieWriter.WriteElementString("Display_Start", arr_prof(z, 5))
                            XMLieWriter.WriteElementString("Display_Start_Date", arr_prof(z, 6))
                            XMLieWriter.WriteElementString("Display_End", arr_prof(z, 7))
                            XMLieWriter.WriteElementString("Display_End_Date", arr_prof(z, 8))
                            XMLieWriter.WriteEndElement()
                        Else
                            i_src_folder.Text = ""
                            i_delete_folder.Text = ""
                            i_display_start.Text = ""
                            i_display_end.Text = ""
                            i_approval_email_address.Text = ""
                        End If
                    Next

                    XMLieWriter.WriteEndElement()
                    XMLieWriter.WriteEndDocument()
                    XMLieWriter.Close()

                    ' The main file is replaced only when a match was found.
                    ' delete_file_and_history runs before FileCopy, so an error there goes to the
                    ' Catch before the copy and leaves the main file unchanged.
                    If category_search = -1 Then
                        mdp_log(product_id & ", Profile Delete", "Profile was deleted for " & i_category.Text & " category.")
                        i_category_delete.Text = i_category.Text
                        delete_file_and_history("", "", "A")
                        FileCopy(new_xml_file, main_xml_file)
                        ' Only the first combo entry matching the category is removed before the
                        ' text is cleared.
                        For x = 0 To i_category.Items.Count - 1
                            If i_category.Items(x) = i_category.Text Then
                                i_category.Items.RemoveAt(x)
                                Exit For
                            End If
                        Next
                        i_category.Text = ""
                        i_category_delete.Text = ""
                        MsgBox("The selected profile has been deleted.", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Profile Deleted")
                    Else
                        MsgBox("The selected category does not exist in the list and was not deleted from the profile list.", MsgBoxStyle.OkOnly, "Category Does Not Exist")
                    End If
                    ' The temporary file is deleted whether or not a profile was removed.
                    Kill(new_xml_file)
                Catch ex As Exception
                    ' On any error the writer is closed and the temporary file removed before the
                    ' message, and the main profile file is left unchanged.
                    XMLieWriter.Close()
                    Kill(new_xml_file)
                    MsgBox("The profile list could not be updated, so the '" & i_category.Text & "' profile was not deleted from it.", MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "Profile Not Deleted")
                End Try

            End If
        Else
            MsgBox("The category name is blank.  Please select a category to delete.", MsgBoxStyle.Exclamation + MsgBoxStyle.SystemModal, "No Category Selected")
        End If
    End Sub

    Private Sub b_deactivate_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_deactivate_2.Click
        deactivate_license()
    End Sub
    ''' <summary>
    ''' Deactivates this computer's license only after a Yes answer; No and Cancel both do nothing
    ''' further. The account id comes from the first mdp_site row, and without one nothing is
    ''' deleted. The button is highlighted during the call and reset at the end on every path.
    ''' </summary>
    Private Sub deactivate_license()
        Dim license_check As String
        Dim sql As String
        b_deactivate.BackColor = button_background_updated
        Dim ans As Integer
        ans = MsgBox("Are you sure you want to deactivate this license?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.SystemModal, "Deactivate License")
        If ans = vbYes Then

            sql = "SELECT account_id,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND "
            sql = sql & "from mdp_site "
            sql = sql & "where site_id = '[SID]' "
            sql = sql & "and " & random_and_for_query()
            webdata_sql = sql
            webdata.ShowDialog()
            If webdata_rowcnt > 0 Then
                license_check = webdata_fields(1, get_column_id("account_id"))
                sql = "delete mdp_license "
                sql = sql & "where account_id = '" & Replace(license_check, "'", "''") & "' "
                sql = sql & "and computer_id = '" & Replace(Environment.MachineName, "'", "''") & "' "
                ' The product_id of the license row to delete depends on all_exe_in_one_folder:
                ' True selects 'FSB', otherwise 'FSCA'.
                If all_exe_in_one_folder() = True Then
                    sql = sql & "and product_id = 'FSB' "
                Else
                    sql = sql & "and product_id = 'FSCA' "
                End If
                sql = sql & "and license_id = '" & Replace(Environment.UserName, "'", "''") & "' "
                sql = sql & "and " & random_and_for_query()
                webdata_sql = sql
                webdata.ShowDialog()

                ' Client folder rows for this machine and user are removed next, whatever the
                ' license delete matched, since its result is not checked.
                sql = "delete mdp_client_folder "
                sql = sql & "where site_id = '[SID]' "
                sql = sql & "and computer_id = '" & Replace(Environment.MachineName, "'", "''") & "' "
                sql = sql & "and client_application = 'FSCA' "
                sql = sql & "and security_id = '" & Replace(Environment.UserName, "'", "''") & "' "
                sql = sql & "and " & random_and_for_query()
                webdata_sql = sql
                webdata.ShowDialog()

                ' After deactivation the working tabs and account details are hidden. The
                ' deactivate button is replaced by its disabled counterpart.
                o_tabs.TabPages.Remove(profiles_tab)
                o_tabs.TabPages.Remove(delete_tab)
                o_tabs.TabPages.Remove(setup_tab)
                o_tabs.TabPages.Remove(web_site_tab)
                o_tabs.TabPages.Remove(process_documents_tab)
                l_account_info.Visible = False
                l_name.Visible = False
                i_name.Visible = False
                b_deactivate_2.Visible = False
                b_deactivate_2_disabled.Visible = True
            End If
        End If
        b_deactivate.BackColor = button_background_normal
    End Sub

    ''' <summary>
    ''' Applies the same delete-button visibility rule as the selection handler when the text
    ''' changes without a new selection.
    ''' </summary>
    Private Sub i_uploaded_file_list_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i_uploaded_file_list.TextChanged
        If i_uploaded_file_list.Text <> "" Then
            b_delete_document.Visible = True
            b_delete_document_2.Visible = True
        Else
            b_delete_document.Visible = False
            b_delete_document_2.Visible = False
        End If
    End Sub

End Class
