Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports Microsoft.Win32
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.Policy
Imports System.Threading.WaitHandle
Imports System.Threading.Mutex

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds both category combos from the profile file. Any load or parse error is swallowed,
    ''' leaving both lists empty.
    ''' </summary>
    Private Sub load_category_list()
        'Purpose:   To load the profile list combo box same file share web site
        Dim strProfileFile As String
        Dim xmlDoc As XmlDocument
        Dim result As Integer
        Dim xmlProfiles As XmlNodeList
        Dim currentNode As XmlNode
        Dim x As Integer
        Dim z As Integer

        Try
            ' Both lists are cleared first so repeated loads do not accumulate duplicates.
            i_category.Items.Clear()
            i_category.Text = ""
            i_category_delete.Items.Clear()
            i_category_delete.Text = ""

            xmlDoc = New XmlDocument()
            ' With no resolver, the load does not fetch external DTDs or entities referenced by
            ' the file.
            xmlDoc.XmlResolver = Nothing
            ' The profile path is built from folder, site and current Windows user, e.g. folder
            ' C:\Profiles, site S1, user user1 gives C:\Profiles\MDPFSCA_S1_user1.xml. The history
            ' file adds _history before .xml.
            strProfileFile = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml"

            xmlDoc.Load(strProfileFile)
            xmlProfiles = xmlDoc.GetElementsByTagName("Profile")

            'Get the list of categories for the site_id
            For Each currentNode In xmlProfiles
                'Loop through the nodes in the profile
                For x = 0 To currentNode.ChildNodes.Count - 1

                    If currentNode.ChildNodes.Item(x).Name = "Category" Then

                        'If it's a new category add it to the list
                        result = 0
                        ' Linear scan of i_category for a duplicate; result -1 means it is already
                        ' listed.
                        For z = 0 To i_category.Items.Count - 1
                            If i_category.Items(z) = currentNode.ChildNodes.Item(x).InnerText Then
                                result = -1
                                Exit For
                            End If
                        Next
                        If result = 0 Then
                            ' Both combos receive the same additions, so their item lists stay in
                            ' step.
                            i_category.Items.Add(currentNode.ChildNodes.Item(x).InnerText)
                            i_category_delete.Items.Add(currentNode.ChildNodes.Item(x).InnerText)
                        End If

                    End If

                Next
            Next

        Catch excep As Exception

            'Not a best practice just ignore the unknown for now.

        End Try

    End Sub

    Private Sub load_history()
        'Purpose:   Load the file list for the selected profile
        Dim obrerenFileName As String
        Dim attrName As String
        Dim categoryName As String
        Dim attrValue As String
        Dim strFileLib As String
        Dim xmlDoc As XmlDocument
        Dim xmlFiles As XmlNodeList
        Dim currentNode As XmlNode
        Dim x As Integer
        Dim z As Integer

        Try

            i_uploaded_file_list.Items.Clear()
            i_uploaded_file_list.Text = ""
            'Load the current profile xml file
            xmlDoc = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            strFileLib = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & "_history.xml"

            'Load the history xml file
            xmlDoc.Load(strFileLib)
            ' Only direct children named File under each History element are read.
            xmlFiles = xmlDoc.GetElementsByTagName("History")

            'Get the file list by category and load to the list view
            For Each currentNode In xmlFiles
                'Loop through the nodes in the profile
                For x = 0 To currentNode.ChildNodes.Count - 1

                    If currentNode.ChildNodes.Item(x).Name = "File" Then

                        For z = 0 To currentNode.ChildNodes.Item(x).Attributes.Count - 1

                            attrName = currentNode.ChildNodes.Item(x).Attributes.Item(z).Name
                            attrValue = currentNode.ChildNodes.Item(x).Attributes.Item(z).Value

                            If attrName = "MDP_Name" Then
                                obrerenFileName = attrValue
                            End If
                            If attrName = "Category" Then
                                categoryName = attrValue
                            End If

                        Next

                        ' The history list is filtered by the delete-category combo, not by
                        ' i_category.
                        If categoryName = i_category_delete.Text Then
                            i_uploaded_file_list.Items.Add(obrerenFileName)
                        End If

                    End If

                Next
            Next

        Catch excep As Exception

            'Not a best practice just ignore the unknown for now.

        End Try
    End Sub

    ''' <summary>
    ''' When several File elements match the category and name, the last one wins because the labels
    ''' are overwritten each time. With no match, or a failed load, the labels keep their previous
    ''' values.
    ''' </summary>
    Private Sub load_history_detail()
        'Purpose:   Load the file detail for the selected file in the selected category
        Dim sizeText As String
        Dim dateText As String
        Dim obrerenNameText As String
        Dim originalNameText As String
        Dim categoryName As String
        Dim attrName As String
        Dim attrValue As String
        Dim strHistoryFile As String
        Dim xmlDoc As XmlDocument
        Dim xmlFiles As XmlNodeList
        Dim currentNode As XmlNode
        Dim x As Integer
        Dim z As Integer
        Dim originalLocation As String
        Dim ownerID As String

        Try

            'Load the current profile xml file
            xmlDoc = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            strHistoryFile = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & "_history.xml"

            'Load the history xml file
            xmlDoc.Load(strHistoryFile)
            xmlFiles = xmlDoc.GetElementsByTagName("History")

            'Get profile information for the selected category
            For Each currentNode In xmlFiles
                'Loop through the nodes in the profile
                For x = 0 To currentNode.ChildNodes.Count - 1

                    If currentNode.ChildNodes.Item(x).Name = "File" Then

                        For z = 0 To currentNode.ChildNodes.Item(x).Attributes.Count - 1

                            attrName = currentNode.ChildNodes.Item(x).Attributes.Item(z).Name
                            attrValue = currentNode.ChildNodes.Item(x).Attributes.Item(z).Value

                            If attrName = "Original_Name" Then
                                originalNameText = attrValue
                            End If
                            If attrName = "MDP_Name" Then
                                obrerenNameText = attrValue
                            End If
                            If attrName = "Category" Then
                                categoryName = attrValue
                            End If
                            If attrName = "Size" Then
                                sizeText = attrValue
                            End If
                            If attrName = "Date" Then
                                dateText = attrValue
                            End If
                            If attrName = "Owner" Then
                                ownerID = attrValue
                            End If
                            If attrName = "Source" Then
                                originalLocation = attrValue
                            End If

                        Next

                        'Write the info to the controls
                        Debug.Print(categoryName & " " & obrerenNameText)
                        ' Both the category and the file name must match before the labels are
                        ' filled.
                        If categoryName = i_category_delete.Text Then
                            If obrerenNameText = i_uploaded_file_list.Text Then

                                l_original_file_name.Text = originalNameText
                                l_file_size.Text = sizeText
                                l_date_time_stamp.Text = dateText
                                l_owner.Text = ownerID
                                l_original_source.Text = originalLocation

                            End If
                        End If

                    End If

                Next
            Next

        Catch excep As Exception

            'Not a best practice just ignore the unknown for now.

        End Try
    End Sub

    ''' <summary>
    ''' Within a Profile, the last Site_ID, Category and Delete_Folder children read are the ones
    ''' used. A later matching Profile overwrites the label, and with no match the label keeps its
    ''' old text.
    ''' </summary>
    Private Sub get_delete_folder()
        'Purpose:   Get the delete folder value for the current category
        Dim siteID As String
        Dim strProfileFile As String
        Dim categoryName As String
        Dim deleteFolder As String
        Dim xmlDoc As XmlDocument
        Dim xmlProfiles As XmlNodeList
        Dim currentNode As XmlNode

        Try

            'Get profile information for the selected category
            xmlDoc = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            strProfileFile = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml"

            xmlDoc.Load(strProfileFile)
            xmlProfiles = xmlDoc.GetElementsByTagName("Profile")

            For Each currentNode In xmlProfiles
                For x As Integer = 0 To currentNode.ChildNodes.Count - 1

                    If currentNode.ChildNodes.Item(x).Name = "Site_ID" Then _
                        siteID = currentNode.ChildNodes.Item(x).InnerText

                    If currentNode.ChildNodes.Item(x).Name = "Category" Then _
                        categoryName = currentNode.ChildNodes.Item(x).InnerText

                    If currentNode.ChildNodes.Item(x).Name = "Delete_Folder" Then _
                        deleteFolder = currentNode.ChildNodes.Item(x).InnerText

                Next

                'Check the siteid and category
                If siteID = i_site_id.Text Then
                    If categoryName = i_category_delete.Text Then
                        l_delete_folder.Text = deleteFolder
                    End If
                End If

            Next

        Catch excep As Exception

            'Not a best practice just ignore the unknown for now.

        End Try

    End Sub

    ''' <summary>
    ''' Returns the text of the first child named cmd under any Library element. It returns Nothing
    ''' when no child matches or the file cannot be loaded.
    ''' </summary>
    Private Function get_profile_info(ByVal cmd) As Object
        'Purpose:   Retrieve profile information
        Dim strProfileFile As String
        Dim xmlDoc As XmlDocument
        Dim xmlProfiles As XmlNodeList
        Dim currentNode As XmlNode
        Dim x As Integer

        Try

            xmlDoc = New XmlDocument()
            xmlDoc.XmlResolver = Nothing
            strProfileFile = i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml"

            xmlDoc.Load(strProfileFile)
            xmlProfiles = xmlDoc.GetElementsByTagName("Library")

            'Get the profile info
            For Each currentNode In xmlProfiles
                For x = 0 To currentNode.ChildNodes.Count - 1
                    ' cmd is untyped, so this comparison is late bound.
                    If currentNode.ChildNodes.Item(x).Name = cmd Then
                        Return currentNode.ChildNodes.Item(x).InnerText
                    End If
                Next
            Next

        Catch excep As Exception

            'Not a best practice just ignore the unknown for now.

        End Try

    End Function

    Private Sub b_profile_folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_profile_folder.Click
        'Purpose:   Allow admin to select a profile folder
        'Input:     (2) arguments; standard click () arguments
        'Output:    None
        'Comments:  WARNING If the profile folder is changed manually it will likely cause errors since all associated profiles
        '           still reside in the original directory.  To prevent move all profiles and delete all other file.
        Dim FD As New FolderBrowserDialog
        Dim result As DialogResult

        ' When all_exe_in_one_folder returns True the profile folder cannot be changed here.
        If all_exe_in_one_folder() = False Then

            FD.Description = "Select the Folder"
            FD.ShowNewFolderButton = False
            result = FD.ShowDialog()

            If result <> System.Windows.Forms.DialogResult.Cancel Then
                ' And evaluates both sides, so validate_folder_selection is called even when the
                ' selected path is empty. The folder only changes when the dialog is not
                ' cancelled, validation passes and the path is non-empty.
                If validate_folder_selection(FD.SelectedPath) = True And FD.SelectedPath <> "" Then
                    ' The old folder must be copied before i_profile_folder is overwritten, or the
                    ' previous location is lost.
                    o_previous_profile_folder.Text = i_profile_folder.Text
                    i_profile_folder.Text = FD.SelectedPath
                    mdp_log(product_id & ", Profile Folder", "Selected new profile folder:  " & i_profile_folder.Text)
                End If
            End If

        Else

            MsgBox("The Profile Folder cannot change using File Share Collector Bundle.", MsgBoxStyle.Information, "Default Folder In Use")

        End If

    End Sub

    ''' <summary>
    ''' A category not in the list counts as new: its fields are cleared and the view limit is
    ''' checked. A listed category reloads through the SelectedIndexChanged handler.
    ''' </summary>
    Private Sub i_category_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_category.LostFocus
        'Purpose:   Reload the current profile information
        Dim result As Integer
        Dim x As Integer

        'If the category has changed reload the profile
        result = 0
        For x = 0 To i_category.Items.Count - 1
            If i_category.Text = i_category.Items(x) Then
                result = -1
                Exit For
            End If
        Next

        'Validate that site is not a new site
        If result = 0 Then
            i_src_folder.Text = ""
            i_delete_folder.Text = ""
            i_approval_email_address.Text = ""
            i_display_start.Text = ""
            i_display_start_date.Text = ""
            i_display_end.Text = ""
            i_display_end_date.Text = ""

            'Check max web pages
            If check_max_view_count() = False Then
                i_category.Text = ""
                MsgBox("The maximum number of web site views has been reached.  One view has to be deleted by logging into the web site before a new view can be created." & vbCrLf & vbCrLf & _
                        "Views are automatically created using the category name when the first document in a category is uploaded to the web site", vbExclamation, "Maximum View Count Reached")
            End If

        Else
            'Reload the profile folder information if the site Id has changed
            Call i_category_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every edit of the category text. It always marks the profile as changed and clears
    ''' the detail fields.
    ''' </summary>
    Private Sub i_category_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_category.TextChanged
        'Purpose:   Use to set the changed flag when a new category is entered
        Dim result As Integer
        Dim x As Integer

        result = 0

        o_profile_changed.Checked = True

        'Clear the values
        i_src_folder.Text = ""
        i_delete_folder.Text = ""
        i_approval_email_address.Text = ""
        i_display_start.Text = ""
        i_display_start_date.Text = ""
        i_display_end.Text = ""
        i_display_end_date.Text = ""

        For x = 0 To i_category.Items.Count - 1
            If i_category.Text = i_category.Items(x) Then
                result = -1
                Exit For
            End If
        Next

        'Enable or disable the delete button
        If result = -1 Then
            b_profile_delete.Enabled = True
        Else
            b_profile_delete.Enabled = False
            i_sync_folder.Checked = True
        End If

        ' Empty text overrides the branch above, re-enabling delete and showing the normal update
        ' button.
        If i_category.Text = "" Then
            'Set delete button to enabled
            b_profile_delete.Enabled = True
            'Set update button to normal
            b_profile_update.BackColor = button_background_normal
            b_profile_update_changed.Visible = False
            b_profile_update_normal.Visible = True
        End If
    End Sub

    Private Sub i_display_start_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_display_start.SelectedIndexChanged
        'Purpose:   If the user selects a new display start date change the color of the update button
        o_profile_changed.Checked = True
        ' The update button is only highlighted when a category is present.
        If i_category.Text <> "" Then
            b_profile_update.BackColor = button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False
        End If
        If i_display_start.Text = "Immediately" Then
            l_display_start_date.Visible = False
            i_display_start_date.Visible = False
            ' Hidden, the picker still carries a value, so it is set to the current time.
            i_display_start_date.Value = Now
        End If
        If i_display_start.Text = "As Selected" Then
            l_display_start_date.Visible = True
            i_display_start_date.Visible = True
        End If
    End Sub

    Private Sub i_display_end_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles i_display_end.SelectedIndexChanged
        'Purpose:   If the user selects a new display end date change the color of the update button
        o_profile_changed.Checked = True
        If i_category.Text <> "" Then
            b_profile_update.BackColor = button_background_updated
            b_profile_update_changed.Visible = True
            b_profile_update_normal.Visible = False
        End If
        If i_display_end.Text = "Does Not Expire" Then
            l_display_end_date.Visible = False
            i_display_end_date.Visible = False
            ' The hidden end date is set far in the future to stand for no expiry.
            i_display_end_date.Value = #12/31/2099#
        End If
        If i_display_end.Text = "As Selected" Then
            l_display_end_date.Visible = True
            i_display_end_date.Visible = True
        End If
    End Sub

End Class
