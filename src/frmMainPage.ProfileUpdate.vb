' Saves the profile shown on the form into a per-site, per-user XML profile file, and reloads
' category approval settings for the current site. profile_update checks the name, folders and
' dates, then rebuilds the file. It writes a temp file that holds every stored profile except the
' one with the same category, appends the form's profile, and copies the temp file over the
' original. The change handler and the folder picker set o_profile_changed and the button
' highlight, and profile_update clears them again. read_fs_configuration finds the configuration
' folder through the webdata query dialog and fills the approval grid, which get_document_status
' reads to map a category to a status string.
Imports System.IO
Imports System.Xml

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    '   ************************************************
    Private Sub profile_update()

        ' Both paths are in the profile folder and differ only by the new_ prefix. The file is
        ' built in the temp path and closed before it replaces the original, so an exception while
        ' writing leaves configuration_file as it was.
        Dim configuration_file,
            temp_configuration_file As String
        Dim myXmlTextWriter As Xml.XmlTextWriter
        Dim myXmlNode As Xml.XmlNode
        Dim myNodeList As XmlNodeList
        Dim myXmlDocument As Xml.XmlDocument
        ' Used as the Catch variable for the profile-copy block, and its text is written to the
        ' log.
        Dim error_msg As System.Exception

        ' These locals hold one stored profile at a time while it is copied, and they are cleared
        ' at the start of each pass.
        Dim site_id As String = ""
        Dim profile_category As String = ""
        Dim category_value As String = ""
        Dim upload_folder As String = ""
        Dim sync_folder As String = ""
        Dim file_type_filter As String = ""
        Dim delete_folder As String = ""
        Dim approval_email_address As String = ""
        Dim display_start As String = ""
        Dim display_end As String = ""
        Dim display_start_date As String = ""
        Dim display_end_date As String = ""

        Dim security_id As String = ""
        Dim check_for_configuration_file As String = ""

        ' Rows 0 to 100 give room for 101 stored profiles. inputString keeps each copied profile's
        ' fields by column, from 0 for Site_ID to 11 for File_Type_Filter. A profile index past
        ' 100 throws inside the copy loop's Try.
        Dim max_category_cnt As Integer = 100
        Dim inputString(0 To max_category_cnt, 0 To 12) As String
        Dim approval_category_enabled_array(0 To max_category_cnt, 0 To 4) As String
        Dim overwrite_reason(0 To max_category_cnt, 0 To 2, 0 To 5) As String
        Dim approval_category_enabled_reason(0 To max_category_cnt, 0 To 100, 0 To 3) As String

        ' j walks the children of a profile node. k is the found flag for the dropdown search,
        ' where 0 means not found and -1 means already listed.
        Dim j, k, change_cnt As Integer
        Dim change_error_notes As String = ""

        Dim error_value As Integer

        Dim node_counter, this_char As Integer
        Dim valid_profile_name As Boolean


        '****************************************************
        mdp_log(product_id + ", Profile Update",
          "Routine Begin.")
        '*************************************************************************************

        '         --------------------------------------------------
        '         Check for valid profile name
        '         --------------------------------------------------
        valid_profile_name = True
        ' A name passes only if every character is a space, a digit (48-57), an upper-case letter
        ' (65-90) or a lower-case letter (97-122). For example, "Tax Docs 2" passes, "Tax-Docs"
        ' stops at '-' (45) and "a_b" stops at '_' (95). An empty name skips the loop and stays
        ' valid here, and the blank-field check further down rejects it.
        For this_char = 1 To Len(i_category.Text)
            ' Codes 1 to 47 are control characters and punctuation, with the space (32) let
            ' through.
            If (Asc(Mid(i_category.Text, this_char, 1)) > 0) And (Asc(Mid(i_category.Text, this_char, 1)) < 48) And (Asc(Mid(i_category.Text, this_char, 1)) <> 32) Then   ' special characters
                valid_profile_name = False
                Exit For
            End If
            ' Codes 58 to 64 are ':' through '@'.
            If (Asc(Mid(i_category.Text, this_char, 1)) > 57) And (Asc(Mid(i_category.Text, this_char, 1)) < 65) Then   ' special characters
                valid_profile_name = False
                Exit For
            End If
            ' Codes 91 to 96 are '[' through '`'.
            If (Asc(Mid(i_category.Text, this_char, 1)) > 90) And (Asc(Mid(i_category.Text, this_char, 1)) < 97) Then   ' special characters
                valid_profile_name = False
                Exit For
            End If
            ' Codes above 122, such as '{', '|', '}', '~' and accented letters, fail.
            If (Asc(Mid(i_category.Text, this_char, 1)) > 122) Then   ' special characters
                valid_profile_name = False
                Exit For
            End If
        Next this_char
        '             --------------------------------------------------
        '         Check for valid profile folder
        '         --------------------------------------------------
        If valid_profile_name Then
            ' The profile folder must be set and must exist, because both the XML file and its
            ' temp copy are written there. Otherwise the message near the end points the user to
            ' the Setup tab.
            If i_profile_folder.Text <> "" And Directory.Exists(i_profile_folder.Text) Then
                '         --------------------------------------------------
                '         Check for all required data
                '         --------------------------------------------------
                If (i_src_folder.Text <> "" And i_delete_folder.Text <> "" And i_sync_folder.Checked = False) Or
                    (i_src_folder.Text <> "" And i_sync_folder.Checked = True) Then
                    ' Both display choices must be picked before anything is written. The
                    ' condition above requires the upload folder always, and the delete folder
                    ' only while syncing is off.
                    If (i_display_start.Text <> "") And (i_display_end.Text <> "") Then
                        ' Example: profile folder C:\Profiles, site id 7 and user name svc give
                        ' C:\Profiles\MDPFSCA_7_svc.xml, so each site and user pair keeps its own
                        ' file.
                        configuration_file = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & Environment.UserName & ".xml"
                        temp_configuration_file = i_profile_folder.Text & "\new_MDPFSCA_" & i_site_id.Text & "_" & Environment.UserName & ".xml"
                        '         --------------------------------------------------
                        '              Validate folder locations
                        '         --------------------------------------------------
                        Dim folder_validation As Integer = -1
                        ' A value of -1 means the folder passed validate_file_folder and 0 means
                        ' it failed; the messages below report a failure as the folder being used
                        ' in another profile. Both folders are checked before any message appears,
                        ' so a double failure can be shown as one prompt.
                        Dim delete_folder_validation As Integer = -1
                        If validate_file_folder(i_src_folder.Text) = False Then
                            folder_validation = 0
                        End If
                        If validate_file_folder(i_delete_folder.Text) = False Then
                            delete_folder_validation = 0
                        End If
                        ' The save goes ahead only when both folders pass. The Else branch
                        ' explains which folder failed.
                        If folder_validation = -1 And delete_folder_validation = -1 Then
                            ' o_profile_changed is the unsaved-changes flag set by change handlers
                            ' such as the one below. Pressing update with nothing edited only
                            ' shows the no-change message.
                            If o_profile_changed.Checked Then
                                ' change_cnt starts at -1, meaning all values are present, and
                                ' drops to 0 if the profile name or upload folder is blank. That
                                ' sends control to the missing-information message.
                                change_cnt = -1

                                'check for blank fields
                                If i_category.Text = "" Then change_cnt = 0
                                If i_src_folder.Text = "" Then change_cnt = 0
                                If change_cnt = -1 Then
                                    error_value = -1
                                    ' error_value was just set to -1, so control goes to the Else
                                    ' branch that writes the file.
                                    If error_value = 0 Then
                                        change_error_notes = "To save this profile, the following data values must not be blank:" & vbNewLine
                                        MsgBox(change_error_notes, MsgBoxStyle.OkOnly, "Missing Profile Values")
                                    Else
                                        ' A Nothing encoding makes XmlTextWriter write UTF-8. The
                                        ' constructor opens the temp file at once, creating it or
                                        ' truncating an old one.
                                        myXmlTextWriter = New Xml.XmlTextWriter(temp_configuration_file, Nothing)


                                        '             --------------------------------------------------
                                        '             Populate the temp_configuration_file file.
                                        '             --------------------------------------------------

                                        'Specify indentation for the output.
                                        myXmlTextWriter.Indentation = 2

                                        'Specify that the text be formatted. This is also the default.
                                        myXmlTextWriter.Formatting = Formatting.Indented

                                        'Write the Start of Document.
                                        myXmlTextWriter.WriteStartDocument()

                                        '       <Library>
                                        '       </Library>

                                        myXmlTextWriter.WriteStartElement("Library")


                                        '             --------------------------------------------------
                                        '         Copy the other profiles from the configuration_file file
                                        '             --------------------------------------------------
                                        Try
                                            'Load Document into an XmlDocument object
                                            myXmlDocument = New XmlDocument
                                            ' Clearing the resolver stops Load from fetching
                                            ' external DTDs or entities that the file refers to.
                                            myXmlDocument.XmlResolver = Nothing
                                            ' If the file is missing or not well-formed, Load
                                            ' throws and the Catch logs it. The new file then
                                            ' holds only the form's profile, which is what happens
                                            ' on the first save for a site and user.
                                            myXmlDocument.Load(configuration_file)
                                            'Build a XmlNodeList
                                            myNodeList = myXmlDocument.GetElementsByTagName("Profile")
                                            ' Starting at -1 puts the first Profile in row 0 of
                                            ' inputString.
                                            node_counter = -1
                                            ' Each stored profile is read into the locals and then
                                            ' written back out, unless it is the profile being
                                            ' saved.
                                            For Each myXmlNode In myNodeList
                                                node_counter += 1
                                                '                         ----------------------------------
                                                '       <Profile>
                                                '       </Profile>
                                                site_id = ""
                                                ' Clearing the fields for each profile means a
                                                ' missing element is written as empty rather than
                                                ' keeping the previous profile's value.
                                                profile_category = ""
                                                upload_folder = ""
                                                sync_folder = "" : file_type_filter = "" : delete_folder = "" : approval_email_address = ""
                                                display_start = "" : display_start_date = "" : display_end = "" : display_end_date = "" : security_id = ""
                                                k = 0
                                                If myXmlNode.NodeType = XmlNodeType.XmlDeclaration Then
                                                Else
                                                    ' Children are matched by element name, so their
                                                    ' order in the file does not matter and unknown
                                                    ' elements are ignored. If an element repeats, the
                                                    ' last value is kept.
                                                    For j = 0 To myXmlNode.ChildNodes.Count - 1
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Site_ID" Then
                                                            site_id = myXmlNode.ChildNodes.Item(j).InnerText

                                                            ' The stored Site_ID is replaced by the form's site
                                                            ' id, so every copied profile is written back under
                                                            ' the current site.
                                                            site_id = i_site_id.Text

                                                            inputString(node_counter, 0) = site_id
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Category>
                                                        '       </Category>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Category" Then
                                                            profile_category = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 1) = profile_category
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Upload_Folder>
                                                        '       </Upload_Folder>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Upload_Folder" Then
                                                            upload_folder = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 2) = upload_folder
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Delete_Folder>
                                                        '       </Delete_Folder>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Delete_Folder" Then
                                                            delete_folder = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 3) = delete_folder
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Approval_Email_Address>
                                                        '       </Approval_Email_Address>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Approval_Email_Address" Then
                                                            approval_email_address = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 4) = approval_email_address
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Display_Start>
                                                        '       </Display_Start>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Display_Start" Then
                                                            display_start = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 5) = display_start
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Display_Start_Date>
                                                        '       </Display_Start_Date>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Display_Start_Date" Then
                                                            display_start_date = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 6) = display_start_date
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Display_End>
                                                        '       </Display_End>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Display_End" Then
                                                            display_end = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 7) = display_end
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Display_End_Date>
                                                        '       </Display_End_Date>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Display_End_Date" Then
                                                            display_end_date = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 8) = display_end_date

                                                        End If
                                                        '         ----------------------------------
                                                        '       <Security_ID>
                                                        '       </Security_ID>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Security_ID" Then
                                                            security_id = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 9) = security_id
                                                        End If
                                                        '         ----------------------------------
                                                        '       <Sync_Folder>
                                                        '       </Sync_Folder>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "Sync_Folder" Then  '3.0.2
                                                            ' Profiles without Sync_Folder or File_Type_Filter
                                                            ' keep these fields empty, and they are written out
                                                            ' as N and an empty filter.
                                                            sync_folder = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 10) = sync_folder
                                                        End If
                                                        '         ----------------------------------
                                                        '       <File_Type_Filter>
                                                        '       </File_Type_Filter>
                                                        If myXmlNode.ChildNodes.Item(j).Name = "File_Type_Filter" Then '3.0.2
                                                            file_type_filter = myXmlNode.ChildNodes.Item(j).InnerText
                                                            inputString(node_counter, 11) = file_type_filter
                                                        End If
                                                    Next j
                                                End If

                                                ' A stored profile whose category equals the form's
                                                ' profile name is dropped here, because the form's
                                                ' version is appended after the loop. This is how an
                                                ' edit replaces the old entry instead of adding a
                                                ' second one with the same name.
                                                If profile_category <> i_category.Text Then
                                                    myXmlTextWriter.WriteStartElement("Profile")

                                                    ' Elements are written in a fixed order that differs
                                                    ' from the read order. Because the reader above
                                                    ' matches by name, either order loads back.
                                                    myXmlTextWriter.WriteElementString("Site_ID", site_id)
                                                    myXmlTextWriter.WriteElementString("Category", profile_category)
                                                    myXmlTextWriter.WriteElementString("Upload_Folder", upload_folder)
                                                    ' Only an exact "Y" stays Y. Any other stored value,
                                                    ' including an empty or missing one, is written as
                                                    ' N.
                                                    If sync_folder = "Y" Then
                                                        myXmlTextWriter.WriteElementString("Sync_Folder", "Y")
                                                    Else
                                                        myXmlTextWriter.WriteElementString("Sync_Folder", "N")
                                                    End If
                                                    myXmlTextWriter.WriteElementString("File_Type_Filter", file_type_filter)
                                                    myXmlTextWriter.WriteElementString("Delete_Folder", delete_folder)
                                                    myXmlTextWriter.WriteElementString("Approval_Email_Address", approval_email_address)
                                                    myXmlTextWriter.WriteElementString("Display_Start", display_start)
                                                    myXmlTextWriter.WriteElementString("Display_Start_Date", display_start_date)
                                                    myXmlTextWriter.WriteElementString("Display_End", display_end)
                                                    myXmlTextWriter.WriteElementString("Display_End_Date", display_end_date)
                                                    myXmlTextWriter.WriteElementString("Security_ID", security_id)
                                                    myXmlTextWriter.WriteEndElement()
                                                    '           -----------------------------------------------------------------------
                                                    '   -End Profile-
                                                    '           -----------------------------------------------------------------------
                                                End If
                                            Next
                                        Catch error_msg
                                            ' A failure while reading or copying stored profiles
                                            ' is only logged. The routine still appends the form's
                                            ' profile and replaces the original file, so profiles
                                            ' not yet copied when the error happened are absent
                                            ' from the new file. For example, a 102nd Profile goes
                                            ' past inputString's rows 0-100, so copying stops
                                            ' there.
                                            mdp_log(product_id + ", Profile Update",
                                            "Error(1):  " + error_msg.ToString)
                                        End Try

                                        '       <Profile>
                                        '       </Profile>
                                        myXmlTextWriter.WriteStartElement("Profile")
                                        '         ----------------------------------
                                        '       <Site_ID>
                                        '       </Site_ID>
                                        myXmlTextWriter.WriteElementString("Site_ID", i_site_id.Text)
                                        '         ----------------------------------
                                        '       <Category>
                                        '       </Category>
                                        myXmlTextWriter.WriteElementString("Category", i_category.Text)
                                        '         ----------------------------------
                                        '       <Upload_Folder>
                                        '       </Upload_Folder>
                                        myXmlTextWriter.WriteElementString("Upload_Folder", i_src_folder.Text)
                                        ' new to version 3.0.2
                                        '         ----------------------------------
                                        '       <Sync_Folder>
                                        '       </Sync_Folder>
                                        If i_sync_folder.Checked = True Then
                                            ' The saved profile's Sync_Folder comes from the
                                            ' checkbox, in the same Y/N form used for copied
                                            ' profiles.
                                            myXmlTextWriter.WriteElementString("Sync_Folder", "Y")
                                        Else
                                            myXmlTextWriter.WriteElementString("Sync_Folder", "N")
                                        End If
                                        '         ----------------------------------
                                        '       <File_Type_Filter>
                                        '       </File_Type_Filter>
                                        myXmlTextWriter.WriteElementString("File_Type_Filter", i_file_type_filter.Text)
                                        '         ----------------------------------
                                        '       <Delete_Folder>
                                        '       </Delete_Folder>
                                        myXmlTextWriter.WriteElementString("Delete_Folder", i_delete_folder.Text)
                                        '         ----------------------------------
                                        '       <Approval_Email_Address>
                                        '       </Approval_Email_Address>
                                        myXmlTextWriter.WriteElementString("Approval_Email_Address", i_approval_email_address.Text)
                                        '         ----------------------------------
                                        '       <Display_Start>
                                        '       </Display_Start>
                                        myXmlTextWriter.WriteElementString("Display_Start", i_display_start.Text)
                                        '         ----------------------------------
                                        '       <Display_Start_Date>
                                        '       </Display_Start_Date>
                                        myXmlTextWriter.WriteElementString("Display_Start_Date", i_display_start_date.Text)
                                        '         ----------------------------------
                                        '       <Display_End>
                                        '       </Display_End>
                                        myXmlTextWriter.WriteElementString("Display_End", i_display_end.Text)
                                        '         ----------------------------------
                                        '       <Display_End_Date>
                                        '       </Display_End_Date>
                                        myXmlTextWriter.WriteElementString("Display_End_Date", i_display_end_date.Text)
                                        '         ----------------------------------
                                        '       <Security_ID>
                                        '       </Security_ID>
                                        myXmlTextWriter.WriteElementString("Security_ID", Environment.UserName)

                                        '       </Profile>
                                        myXmlTextWriter.WriteEndElement()

                                        '             --------------------------------------------------
                                        '       Add a new profile name to the category lists.
                                        k = 0
                                        ' The new profile's Security_ID above is the current
                                        ' Windows user name, while copied profiles keep their
                                        ' stored value. This loop is a linear search of the
                                        ' dropdown, and k becomes -1 when the name is already
                                        ' listed, so it is not added twice.
                                        For this_char = 0 To i_category.Items.Count - 1
                                            If i_category.Items(this_char) = i_category.Text Then
                                                k = -1
                                                Exit For
                                            End If
                                        Next this_char
                                        ' A new name is added to both the profile dropdown and the
                                        ' delete dropdown.
                                        If k = 0 Then
                                            i_category.Items.Add(i_category.Text)
                                            i_category_delete.Items.Add(i_category.Text)
                                        End If

                                        '             --------------------------------------------------
                                        '       </Library>
                                        myXmlTextWriter.WriteEndElement()
                                        ' Ends the document. 
                                        myXmlTextWriter.WriteEndDocument()

                                        '             --------------------------------------------------
                                        '   Close the saved file.
                                        myXmlTextWriter.Close()
                                        '             --------------------------------------------------
                                        'Copy the temporary file over the original.
                                        FileCopy(temp_configuration_file, configuration_file)
                                        'Delete the temporary file from the folder.
                                        Kill(temp_configuration_file)

                                        'Alert File Creation Complete.
                                        mdp_log(product_id + ", Profile Update",
                                           "Profile update complete.")
                                        ' Reached only after FileCopy has overwritten the original
                                        ' and Kill has removed the temp file. If either throws,
                                        ' the exception leaves this routine before this message,
                                        ' before the changed flag is cleared and before the button
                                        ' is reset.
                                        MsgBox("This profile update is complete.",
                                               MsgBoxStyle.OkOnly,
                                               "Profile Update")
                                    End If
                                    ' Cleared once the save finishes, so a second press with no
                                    ' further edits shows the no-change message.
                                    o_profile_changed.Checked = False
                                Else
                                    ' Reached when the profile name or upload folder is blank
                                    ' while the flag is set. The flag stays set.
                                    MsgBox("All info must be entered before this profile can be saved.",
                                                           MsgBoxStyle.OkOnly,
                                                           "Missing Profile Information")
                                End If
                            Else
                                ' The update button is still reset below.
                                MsgBox("This profile has not changed.  No changes to this profile were made.", MsgBoxStyle.OkOnly, "No Change In Profile")
                            End If
                        Else
                            ' When both folders fail, one combined message is shown instead of
                            ' two.
                            If folder_validation = 0 And delete_folder_validation = 0 Then
                                MsgBox("Both the upload and delete folders have already been used in another profile." & vbNewLine & vbNewLine &
                                       "Please select another folder location for both.",
                                MsgBoxStyle.OkOnly,
                                       "Invalid Folder Selection")
                            Else
                                ' Exactly one folder failed here, because the both-failed case was
                                ' handled above, so only one of these two messages shows.
                                If folder_validation = 0 Then
                                    MsgBox("The upload folder you have selected has already been used in another profile." & vbNewLine & vbNewLine &
                                           "Please select another folder location.",
                                    MsgBoxStyle.OkOnly,
                                           "Invalid Folder Selection")
                                Else
                                End If
                                If delete_folder_validation = 0 Then
                                    MsgBox("The delete folder you have selected has already been used in another profile." & vbNewLine & vbNewLine &
                                           "Please select another folder location.",
                                    MsgBoxStyle.OkOnly,
                                           "Invalid Folder Selection")
                                End If
                            End If
                        End If
                        '         -----------------------------------------------------------------------
                        '                Reset the update button
                        '         -----------------------------------------------------------------------
                        b_profile_update.BackColor = button_background_normal
                        ' The button returns to its normal look after every path through the
                        ' folder checks, including failed validation and no change. The date and
                        ' blank-folder messages skip this reset and leave it highlighted.
                        b_profile_update_changed.Visible = False
                        b_profile_update_normal.Visible = True
                    Else
                        ' With one or both display choices blank, nothing is written. Both blank
                        ' gives a single message; otherwise the blank one is named.
                        If i_display_start.Text = "" And i_display_end.Text = "" Then
                            MsgBox("Both the start and end dates are blank." & vbNewLine & vbNewLine &
                                   "Please select from one of the options.",
                                   MsgBoxStyle.OkOnly,
                                   "Invalid Start/End Date")
                        Else
                            If i_display_start.Text = "" Then
                                MsgBox("The 'Start Display' option is blank." & vbNewLine & vbNewLine &
                                       "Please select from one of the options.",
                                       MsgBoxStyle.OkOnly,
                                       "Invalid Start Date")
                            End If
                            If i_display_end.Text = "" Then
                                MsgBox("The 'Stop Display' option is blank." & vbNewLine & vbNewLine &
                                       "Please select from one of the options.",
                                       MsgBoxStyle.OkOnly,
                                       "Invalid End Date")

                            End If
                        End If
                    End If
                Else
                    ' Reached when the upload folder is blank, or when the delete folder is blank
                    ' with syncing off. When both are blank, the visibility of the delete folder
                    ' field decides whether the message mentions it.
                    If i_src_folder.Text = "" And i_delete_folder.Text = "" Then
                        If i_delete_folder.Visible Then
                            MsgBox("Both the upload and delete folders are blank." & vbNewLine & vbNewLine &
                           "Please select a folder location for both.",
                           MsgBoxStyle.OkOnly,
                           "Blank Folders")
                        Else
                            MsgBox("The upload folder is blank." & vbNewLine & vbNewLine &
                           "Please select a folder location.",
                           MsgBoxStyle.OkOnly,
                           "Blank Folder")
                        End If
                    Else
                        If i_src_folder.Text = "" Then
                            MsgBox("The upload folder is blank." & vbNewLine & vbNewLine &
                           "Please select a folder location.",
                           MsgBoxStyle.OkOnly,
                           "Invalid Upload Folder")
                        End If
                        ' A blank delete folder is an error only while syncing is off, in line
                        ' with the required-data test.
                        If i_delete_folder.Text = "" And i_sync_folder.Checked = False Then
                            MsgBox("The delete folder is blank." & vbNewLine & vbNewLine &
                           "Please select a folder location.",
                           MsgBoxStyle.OkOnly,
                           "Invalid Delete Folder")
                        End If
                    End If

                End If

            Else
                ' No file is touched until the profile folder on the Setup tab exists.
                MsgBox("The Profile Folder must have a valid path before you can save a profile." & vbNewLine & vbNewLine &
                       "You can update the Profile Folder path by select the 'Setup' tab",
                       MsgBoxStyle.OkOnly,
                       "Missing Profile Path")
            End If
        Else
            ' Shown as a system-modal warning when any character falls outside the allowed set.
            ' Nothing else is checked or written.
            MsgBox("The profile name can only contain numbers and letters.  Special characters are invalid.", CType(vbSystemModal + vbExclamation, MsgBoxStyle), "Invalid Profile Name")
        End If
        '*************************************************************************************
        mdp_log(product_id + ", Profile Update",
          "Routine End.")

    End Sub
    ''' <summary>
    ''' Marks the profile as changed on any edit, even one that restores the old text. The flag is
    ''' always set, but the update button is highlighted only when a profile name is entered.
    ''' </summary>
    Private Sub i_approval_email_address_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_approval_email_address.TextChanged
        '****************************************************
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick an existing folder, with no new-folder button. The path goes into
    ''' i_src_folder only if it passes three checks in order: no '&amp;' in it, validate_file_folder
    ''' accepts it, and it is not the profile folder.
    ''' </summary>
    Private Sub b_select_upload_folder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles b_select_upload_folder.Click
        '****************************************************
        Dim fsfd As New FolderBrowserDialog


        fsfd.Description = "Select the Folder"
        fsfd.ShowNewFolderButton = False
        ' SelectedPath is read whichever button closed the dialog. After Cancel on this new dialog
        ' it is empty.
        fsfd.ShowDialog()

        ' A path containing '&' is refused, and any upload folder already on the form is cleared.
        If InStr(fsfd.SelectedPath, "&") = 0 Then
            If validate_file_folder(fsfd.SelectedPath) = True Then
                ' Both sides go through LCase, so C:\Data and c:\data count as the same folder.
                If LCase(i_profile_folder.Text) = LCase(fsfd.SelectedPath) Then
                    MsgBox("The selected folder cannot be the same as the profile folder.",
                        vbOKCancel,
                        "Invalid Folder Selection")
                Else
                    i_src_folder.Text = fsfd.SelectedPath
                End If
            Else
                ' An empty path, as after Cancel, gives no message and leaves the current upload
                ' folder as it was.
                If fsfd.SelectedPath <> "" Then
                    MsgBox("This folder has already been selected in another profile." & vbNewLine & vbNewLine &
                        "Please select another folder location.",
                        vbOKCancel,
                        "Invalid Folder Selection")
                End If
            End If
        Else
            MsgBox("The selected folder cannot contain special characters (&)." & vbNewLine & vbNewLine &
                   "Please rename the selected folder or select a different folder.",
                    MsgBoxStyle.Exclamation,
                    "Invalid Folder Selection")
            i_src_folder.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Maps a category to a status string using the first row of i_category_approval_list whose
    ''' column 1 equals category_name. Column 3 True gives PENDING CATEGORY REVIEW. Otherwise,
    ''' column 0 True gives PENDING APPROVAL and False gives READY. With no As clause the function
    ''' returns Object, and the cell tests are late-bound comparisons.
    ''' </summary>
    Private Function get_document_status(ByVal category_name As Object)
        '****************************************************
        Dim i As Integer
        Dim category_found As Integer

        category_found = 0
        ' Rows are scanned from the top and the loop stops at the first match, so a category
        ' listed twice reports the status of its upper row.
        For i = 0 To i_category_approval_list.RowCount - 1
            If i_category_approval_list.Rows(i).Cells(1).Value = category_name Then
                category_found = -1
                If i_category_approval_list.Rows(i).Cells(3).Value = False Then
                    If i_category_approval_list.Rows(i).Cells(0).Value = True Then
                        get_document_status = "PENDING APPROVAL"
                    Else
                        get_document_status = "READY"
                    End If
                Else
                    get_document_status = "PENDING CATEGORY REVIEW"
                End If
                Exit For
            End If
        Next
        ' category_found stays 0 only when no row matched, which includes an empty grid.
        If category_found = 0 Then
            get_document_status = "ERROR"
        Else

        End If
    End Function
    ''' <summary>
    ''' Reloads category approval settings for the current site. It queries the PROFILE folder rows
    ''' for this machine and user and deletes all but the newest. It then reads MDPFSCconfig.xml
    ''' from that folder into i_category_approval_list through add_category_to_list.
    ''' </summary>
    Private Sub read_fs_configuration()
        '****************************************************

        Dim c_folder_location As String
        Dim site_id As String
        Dim row_id_list As String
        Dim xml_attribute_name As String
        Dim strAttributeText As String
        Dim commandSet As String


        Dim i_loop_node As XmlNode
        Dim result_nodes As XmlNodeList
        Dim result_document As XmlDocument


        Dim xml_Pending_Review, xml_Category, xml_Required, xml_Email As String

        Dim rx_loop, attribute_loop As Integer
        Dim load_error As System.Exception


        ' The grid is emptied first, so any failure below leaves it empty rather than showing old
        ' categories.
        i_category_approval_list.Rows.Clear()
        Try
            ' The SQL text goes to the webdata dialog through webdata_sql. After the dialog
            ' closes, the code reads the result from webdata_rowcnt and webdata_fields.
            commandSet = "SELECT *,'[" + CStr(Now) + "]' as ROWDATE,'[ROWEND]' as ROWEND "
            commandSet = commandSet + "from mdp_client_folder "
            ' '[SID]' stays a literal token in the SQL text; the form's site id is not placed into
            ' the query here.
            commandSet = commandSet + "where site_id = '[SID]' "
            commandSet = commandSet + "and folder_type = 'PROFILE' "
            ' Single quotes in the machine and user names are doubled, so they stay inside the SQL
            ' string literals.
            commandSet = commandSet + "and computer_id = '" & Replace(Environment.MachineName, "'", "''") & "' "
            commandSet = commandSet + "and security_id = '" & Replace(Environment.UserName, "'", "''") & "' "
            commandSet = commandSet + "and client_application = 'FSC' "
            commandSet = commandSet + "and " & random_and_for_query() & " "
            ' Descending row_id puts the newest matching row first, and the folder is taken from
            ' that row below.
            commandSet = commandSet + "order by row_id desc"
            webdata_sql = commandSet
            webdata.ShowDialog()
            ' The row count is logged before any extra rows are removed.
            mdp_log(product_id + ", Read FS Setup(a)", webdata_rowcnt)
            '*************************************************************************************
            ' 3.2.0.1   08/28/2019  Bugfix  Clean up duplicate category indexes
            Try
                ' Rows 2 to webdata_rowcnt - 1 are treated as older copies of row 1 and deleted in
                ' one statement. Example: webdata_rowcnt = 5 joins the row_id of rows 2, 3 and 4
                ' as "r2,r3,r4", and the comma test leaves out a comma after the last one. An
                ' error here is swallowed, so the folder can still be read.
                If webdata_rowcnt > 2 Then
                    row_id_list = ""
                    For rx_loop = 2 To webdata_rowcnt - 1
                        row_id_list += webdata_fields(rx_loop, get_column_id("row_id"))
                        If rx_loop <> webdata_rowcnt - 1 Then row_id_list += ","
                    Next rx_loop
                    commandSet = "delete mdp_client_folder "
                    commandSet = commandSet + "where site_id = '[SID]' "
                    commandSet = commandSet + "and row_id in (" & row_id_list & ") and "
                    commandSet = commandSet + random_and_for_query()
                    ' The logged copy has mdp_ replaced by table_name_; the statement that is run
                    ' keeps the real names.
                    If log_sql_statements = True Then mdp_log(product_id + ", Read FS Configuration", ">>>>>QUERY(24):  " + Replace(commandSet, "mdp_", "table_name_"))
                    webdata_sql = commandSet
                    ' The delete carries the same [SID] token and random_and_for_query clause as
                    ' the select.
                    webdata.ShowDialog()
                End If
            Catch ex As System.Exception
            End Try

            If webdata_rowcnt > 0 Then
                ' Row 1 is the newest row. When webdata_rowcnt is 0, c_folder_location stays
                ' unset, Load below fails, and the outer Catch ends the routine with the grid
                ' empty.
                c_folder_location = webdata_fields(1, get_column_id("folder"))
            End If

            'Load the Xml Document
            result_document = New XmlDocument()
            ' Clearing the resolver stops Load from fetching external DTDs or entities.
            result_document.XmlResolver = Nothing
            result_document.Load(c_folder_location & "\MDPFSCconfig.xml")

            ' Each Account element holds settings for a site. Only children of the Account whose
            ' Site_ID matches the form's site id are applied.
            result_nodes = result_document.GetElementsByTagName("Account")
            For Each i_loop_node In result_nodes

                For rx_loop = 0 To i_loop_node.ChildNodes.Count - 1
                    ' site_id is not reset for each Account, so children that come before a
                    ' Site_ID element are tested against the previous Account's id. Site_ID has to
                    ' come before its siblings for them to be matched against it.
                    If i_loop_node.ChildNodes.Item(rx_loop).Name = "Site_ID" Then
                        site_id = i_loop_node.ChildNodes.Item(rx_loop).InnerText
                    End If
                    '*************************************************************************************
                    ' 3.2.0.1   08/28/2017  BugFix  Remove duplicate category error.
                    If site_id = Me.i_site_id.Text Then

                        If i_loop_node.ChildNodes.Item(rx_loop).Name = "Enable_Category_Approval" Then
                            ' Compared in lower case, so Yes, YES and yes all enable the grid, and
                            ' any other value disables it. If several matching Accounts carry this
                            ' element, the last one read wins.
                            If LCase(i_loop_node.ChildNodes.Item(rx_loop).InnerText) = "yes" Then    '3.0.6 Update
                                i_category_approval_list.Enabled = True
                            Else
                                i_category_approval_list.Enabled = False
                            End If
                        End If

                        ' Each Approval element keeps its data in the Category, Required,
                        ' Email_Address and Pending_Review attributes. The four locals are reset
                        ' for each element, so a missing attribute is passed as an empty string.
                        If i_loop_node.ChildNodes.Item(rx_loop).Name = "Approval" Then

                            xml_Category = ""
                            xml_Required = ""
                            xml_Email = ""
                            xml_Pending_Review = ""
                            For attribute_loop = 0 To i_loop_node.ChildNodes.Item(rx_loop).Attributes.Count - 1

                                xml_attribute_name = i_loop_node.ChildNodes.Item(rx_loop).Attributes.Item(attribute_loop).Name
                                strAttributeText = i_loop_node.ChildNodes.Item(rx_loop).Attributes.Item(attribute_loop).Value

                                If xml_attribute_name = "Category" Then xml_Category = strAttributeText
                                If xml_attribute_name = "Required" Then xml_Required = strAttributeText
                                If xml_attribute_name = "Email_Address" Then xml_Email = strAttributeText
                                If xml_attribute_name = "Pending_Review" Then xml_Pending_Review = strAttributeText
                            Next attribute_loop
                            ' Approval entries without a Category attribute are skipped. The rest
                            ' are passed to add_category_to_list in the order Required, Category,
                            ' Email, Pending_Review.
                            If xml_Category <> "" Then
                                Call add_category_to_list(xml_Required, xml_Category, xml_Email, xml_Pending_Review)
                            End If
                        End If
                    End If
                Next rx_loop
            Next
            ' Cleared only when the whole read succeeds. Any exception jumps past it to the empty
            ' Catch, leaving the flag as it was and the grid empty or partly filled.
            o_setup_has_changed.Checked = False


        Catch load_error
        End Try

    End Sub

End Class
