' Handles the document-processing side of the main form. It fills the category approval grid,
' removes one file's entries from an XML upload history, runs the two bundled tools in turn, and
' counts the files still waiting in the upload folder. process_documents drives the main path: it
' saves configuration, runs FSCollector.exe and then DShuttle.exe with the same encrypted
' credentials, and finally fills i_queue from count_files. count_files passes queries through the
' shared webdata_sql field and the webdata dialog, and reads results from webdata_rowcnt and
' webdata_fields. It then reads the local profile XML and uses QueryFileSecurity to match file
' owners.
Imports System.Security.Principal

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one row to i_category_approval_list with four cells in this order: required,
    ''' category, email, pending review. That order must match the grid's column order. Only a value
    ''' equal to "Yes" checks a box; any other value, including an empty one, leaves it unchecked.
    ''' </summary>
    Private Sub add_category_to_list(ByVal required, ByVal category, ByVal email_address, ByVal pending_review)
        Dim i_row As New DataGridViewRow
        Dim i_cell As DataGridViewCell

        i_cell = New DataGridViewCheckBoxCell
        If required = "Yes" Then
            i_cell.value = True
        Else
            i_cell.value = False
        End If
        i_row.Cells.Add(i_cell)


        i_cell = New DataGridViewTextBoxCell
        i_cell.value = category
        i_row.Cells.Add(i_cell)

        i_cell = New DataGridViewTextBoxCell
        i_cell.value = email_address
        i_row.Cells.Add(i_cell)

        i_cell = New DataGridViewCheckBoxCell
        If pending_review = "Yes" Then
            i_cell.value = True
        Else
            i_cell.value = False
        End If
        i_row.Cells.Add(i_cell)


        i_category_approval_list.Rows.Add(i_row)


    End Sub
    ''' <summary>
    ''' Rebuilds the history file without the entries for one file. Every File child of History is
    ''' copied into a temporary newhistory.xml, except those whose MDP_Name equals the file-name
    ''' part of ofname, and the temporary file then replaces FSA_history_xml. Only the seven known
    ''' attributes are carried over, and a missing one is written as an empty string.
    ''' </summary>
    Private Sub delete_file_history(ByVal ofname, ByVal FSA_history_xml)
        Dim z_title As String = ""
        Dim file_category As String
        Dim pattern_found As Integer
        Dim z_value As String = ""
        Dim poldname As String = ""

        Dim z_filename As String
        Dim z_filesize As String
        Dim z_filedate As String
        Dim z_fileowner As String
        Dim z_filesource As String
        ' newhistory.xml is a relative path, so it is created in the process's current directory,
        ' not next to the history file.
        Dim xmhistory As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter("newhistory.xml", Nothing)
        xmhistory.Indentation = 2
        xmhistory.Formatting = System.Xml.Formatting.Indented
        xmhistory.WriteStartDocument()
        xmhistory.WriteStartElement("History")
        pattern_found = -1
        Try
            Dim xhistory As New System.Xml.XmlDocument

            xhistory.Load(FSA_history_xml)
            Dim hnodes As System.Xml.XmlNodeList = xhistory.GetElementsByTagName("History")
            Dim h_node As System.Xml.XmlNode
            For Each h_node In hnodes
                If h_node.NodeType = Xml.XmlNodeType.XmlDeclaration Then
                Else
                    For s = 0 To h_node.ChildNodes.Count - 1
                        ' These are reset for each entry so that a value from the previous File
                        ' element never carries into one that lacks that attribute.
                        poldname = ""
                        file_category = ""
                        z_filename = ""
                        z_filesize = ""
                        z_filedate = ""
                        z_fileowner = ""
                        z_filesource = ""
                        For p = 0 To h_node.ChildNodes.Item(s).Attributes.Count - 1
                            z_title = h_node.ChildNodes.Item(s).Attributes.Item(p).Name
                            z_value = h_node.ChildNodes.Item(s).Attributes.Item(p).Value

                            If z_title = "Original_Name" Then
                                poldname = z_value
                            End If
                            If z_title = "MDP_Name" Then
                                z_filename = z_value
                            End If
                            If z_title = "Category" Then
                                file_category = z_value
                            End If
                            If z_title = "Size" Then
                                z_filesize = z_value
                            End If
                            If z_title = "Date" Then
                                z_filedate = z_value
                            End If
                            If z_title = "Owner" Then
                                z_fileowner = z_value
                            End If
                            If z_title = "Source" Then
                                z_filesource = z_value
                            End If
                        Next
                        ' The comparison uses the bare file name, so passing C:\in\a.pdf drops
                        ' every entry whose MDP_Name is a.pdf.
                        If System.IO.Path.GetFileName(ofname) = z_filename Then
                        Else
                            xmhistory.WriteStartElement("File")
                            xmhistory.WriteAttributeString("Original_Name", poldname)
                            xmhistory.WriteAttributeString("MDP_Name", z_filename)
                            xmhistory.WriteAttributeString("Category", file_category)
                            xmhistory.WriteAttributeString("Size", z_filesize)
                            xmhistory.WriteAttributeString("Date", z_filedate)
                            xmhistory.WriteAttributeString("Owner", z_fileowner)
                            xmhistory.WriteAttributeString("Source", z_filesource)
                            xmhistory.WriteEndElement()

                        End If
                    Next
                End If
            Next
            ' The writer is closed before FileCopy so its content is written out before the copy
            ' reads it.
            xmhistory.WriteEndElement()
            xmhistory.WriteEndDocument()
            xmhistory.Close()

            ' pattern_found is still -1 on this path, so the copy always happens when loading and
            ' writing succeed.
            If pattern_found = -1 Then
                FileCopy("newhistory.xml", FSA_history_xml)
            End If
            Kill("newhistory.xml")
        Catch ex As Exception
            ' On any failure the temporary file is discarded and FSA_history_xml is left as it
            ' was.
            pattern_found = 0
            xmhistory.Close()
            Kill("newhistory.xml")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the uploaded-file history when the refresh button is pressed.
    ''' </summary>
    Private Sub b_refresh_uploaded_file_list_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_refresh_uploaded_file_list.Click
        load_history()
    End Sub
    ''' <summary>
    ''' Runs the two tools one after the other on the UI thread, so the form does not respond until
    ''' both exit; the wait cursor signals this. Nothing runs unless at least one category is listed
    ''' and all_exe_in_one_folder returns True.
    ''' </summary>
    Private Sub process_documents()
        Dim process1 As New System.Diagnostics.Process
        Me.Cursor = Cursors.WaitCursor
        mdp_log(product_id & ", Process Documents", "Routine Begin.")
        If i_category.Items.Count > 0 Then
            Dim pEXE As String = "FSCollector.exe"
            Dim dEXE As String = "DShuttle.exe"
            If all_exe_in_one_folder() = True Then
                mdp_log(product_id & ", Process Documents", "All Bundle EXE files are in correct folder.")
                ' Account id and password are joined with a pipe, so id and pw become "id|pw", and
                ' the result is encrypted with the RijndaelSimple settings. The same ciphertext is
                ' passed to both tools.
                Dim fs_credentials As String = RijndaelSimple.Encrypt(i_account_id.Text & "|" & i_account_password.Text, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)

                mdp_log(product_id & ", Process Documents", "Saving FS Configuration.")
                ' Each configuration is saved just before the tool that follows it is started.
                save_fsconfig_xml()
                o_status.Items.Clear()
                o_status.Items.Add("Processing files with File Share Collector...")
                process1.StartInfo.UseShellExecute = False
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                process1.StartInfo.RedirectStandardOutput = False
                process1.StartInfo.CreateNoWindow = True '(False opens a window)
                process1.StartInfo.RedirectStandardError = False
                process1.StartInfo.FileName = pEXE
                ' The arguments take the form " /SC=<ciphertext>, /S=<site id>, /I=process,
                ' /SRC=FSCA", and both runs use identical arguments.
                process1.StartInfo.Arguments = " /SC=" & fs_credentials & ", /S=" & i_site_id.Text & ", /I=process, /SRC=FSCA"
                mdp_log(product_id & ", Process Documents", "Starting FSCollector.")
                process1.Start()
                process1.WaitForExit()
                mdp_log(product_id & ", Process Documents", "Return from FSCollector.")
                ' Waits a further five seconds after FSCollector exits before the shuttle
                ' configuration is saved.
                System.Threading.Thread.Sleep(5000)

                mdp_log(product_id & ", Process Documents", "Saving DS Configuration.")
                save_shuttle_config_xml()
                o_status.Items.Clear()
                o_status.Items.Add("Processing files with Document Shuttle...")
                ' process1 is reused, so every StartInfo setting is set again here; unlike the
                ' first run, this one uses shell execute.
                process1.StartInfo.UseShellExecute = True
                process1.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                process1.StartInfo.RedirectStandardOutput = False
                process1.StartInfo.CreateNoWindow = False '(False opens a window)
                process1.StartInfo.RedirectStandardError = False
                process1.StartInfo.FileName = dEXE
                process1.StartInfo.Arguments = " /SC=" & fs_credentials & ", /S=" & i_site_id.Text & ", /I=process, /SRC=FSCA"
                mdp_log(product_id & ", Process Documents", "Starting DShuttle.")
                process1.Start()
                process1.WaitForExit()
                mdp_log(product_id & ", Process Documents", "Return from DShuttle.")

                ' The queue count is refreshed only after DShuttle has exited.
                i_queue.Text = count_files()
                o_status.Items.Clear()
            Else
                mdp_log(product_id & ", Process Documents", "Required Bundle EXE files are not in the same folder.")
                MsgBox("The required software (FSCollector.exe and/or DShuttle.exe) to process documents are missing from the application folder.  They must reside in the same folder with FSCollectorAdmin.exe", MsgBoxStyle.OkOnly, "Missing Software")
            End If
        Else
            mdp_log(product_id & ", Process Documents", "Category count cannot be zero.")
            MsgBox("To process documents, there must add at least one category.", MsgBoxStyle.SystemModal, "Missing Category")
        End If
        ' Dispose runs on every branch, including the message-box paths where no process was
        ' started.
        process1.Dispose()
        mdp_log(product_id & ", Process Documents", "Routine End.")
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns how many files in the profile's upload folder are owned by the profile's Security_ID
    ''' user. Before counting, it asks the server for this machine's FSCA profile rows and deletes
    ''' all of them except the newest.
    ''' </summary>
    Private Function count_files()
        Dim cnt_documents As Integer
        Dim process_folder As String
        Dim security_id As String = ""
        Dim sc_folder As String = ""
        ' Name of this user's history file for the site; for example, site 12 and user bob give
        ' MDPFSCA_12_bob_history.xml. This file is excluded from the count.
        Dim history_file As String = "MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & "_history.xml"
        mdp_log(product_id & ", Counting Files", "Routine Begin.")
        mdp_log(product_id & ", Counting Files", "Selecting Profile+FSCA+" & System.Environment.MachineName & ".")
        ' Rows come back newest first because they are ordered by row_id descending, so row 1 is
        ' the profile that is kept and used below.
        Dim sql As String = "SELECT *,'[" & Now() & "]' as ROWDATE,'[ROWEND]' as ROWEND "
        sql = sql & "from mdp_client_folder "
        sql = sql & "where site_id = '[SID]' "
        sql = sql & "and computer_id = '" & System.Environment.MachineName & "' "
        sql = sql & "and folder_type = 'PROFILE' "
        sql = sql & "and client_application = 'FSCA' "
        sql = sql & "and " & random_and_for_query() & " "
        sql = sql & "order by row_id desc"
        ' The query is handed over through the shared webdata_sql field and run by showing the
        ' webdata dialog; results are read back from webdata_rowcnt and webdata_fields.
        webdata_sql = sql
        webdata.ShowDialog()
        mdp_log(product_id & ", Count Files(a)", webdata_rowcnt)
        Try
            ' Rows 2 up to webdata_rowcnt - 1 are older matching profile rows. For example,
            ' webdata_rowcnt = 5 joins the row_id values of rows 2, 3 and 4 as "a,b,c" and deletes
            ' them, keeping only row 1.
            If webdata_rowcnt > 2 Then
                Dim row_list As String = ""
                For i = 2 To webdata_rowcnt - 1
                    row_list = row_list & webdata_fields(i, get_column_id("row_id"))
                    If i <> webdata_rowcnt - 1 Then
                        row_list = row_list & ","
                    End If
                Next
                sql = "delete mdp_client_folder " & "where site_id = '[SID]' and row_id in (" & row_list & ") and " & random_and_for_query()
                If log_sql_statements = -1 Then
                    ' The logged copy renames the mdp_ prefix to table_name_; the statement
                    ' actually sent is unchanged.
                    mdp_log(product_id & ", Count Files", ">>>>>QUERY(25):  " & Replace(sql, "mdp_", "table_name_"))
                End If
                webdata_sql = sql
                webdata.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' Any failure while building or running the delete above is ignored, and counting still
        ' goes ahead.
        cnt_documents = 0
        ' A profile folder that no longer exists on this machine holds no file to count.
        If webdata_rowcnt > 0 AndAlso System.IO.Directory.Exists(webdata_fields(1, get_column_id("folder"))) Then
            process_folder = webdata_fields(1, get_column_id("folder"))
            Dim oFolder As New System.IO.DirectoryInfo(process_folder)
            Dim oFiles() As System.IO.FileInfo
            oFiles = oFolder.GetFiles
            For Each oFileInfo As System.IO.FileInfo In oFiles
                ' Both names are lowercased before comparing, so the found name matches
                ' mdpfsca_<site>_<user>.xml in any case.
                If LCase(System.IO.Path.GetFileName(oFileInfo.FullName)) = LCase("mdpfsca_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml") Then
                    Try
                        Dim xdoc As New System.Xml.XmlDocument
                        xdoc.Load(oFileInfo.FullName)
                        Dim ProfileNodes As System.Xml.XmlNodeList = xdoc.GetElementsByTagName("Profile")
                        Dim pnode As System.Xml.XmlNode
                        For Each pnode In ProfileNodes
                            ' Upload_Folder and Security_ID are read from the Profile element's
                            ' children. The values stay set across Profile elements, so a later
                            ' Profile without them reuses the earlier ones.
                            For i = 0 To pnode.ChildNodes.Count - 1
                                Dim z_title As String = pnode.ChildNodes.Item(i).Name
                                If z_title = "Upload_Folder" Then
                                    sc_folder = pnode.ChildNodes.Item(i).InnerText
                                ElseIf z_title = "Security_ID" Then
                                    security_id = pnode.ChildNodes.Item(i).InnerText
                                Else

                                End If
                            Next
                            ' If the upload folder is missing or unreadable, GetFiles throws. The
                            ' catch then ends counting for this profile file and keeps the count
                            ' reached so far.
                            Dim sFolder As New System.IO.DirectoryInfo(sc_folder)
                            Dim sFiles() As System.IO.FileInfo
                            sFiles = sFolder.GetFiles
                            For Each oFile As System.IO.FileInfo In sFiles
                                ' A file is skipped if any of the four tests below sets skip_file;
                                ' only files that pass all four are counted.
                                Dim skip_file As Integer = 0
                                If LCase(System.IO.Path.GetFileName(oFile.FullName)) = "mdpfscconfig.xml" Then
                                    skip_file = -1
                                End If
                                If LCase(System.IO.Path.GetFileName(oFile.FullName)) = LCase(history_file) Then
                                    skip_file = -1
                                End If
                                ' Files that sit directly in the application's own folder are
                                ' never counted, whatever their name.
                                If LCase(System.Windows.Forms.Application.StartupPath) = LCase(System.IO.Path.GetDirectoryName(oFile.FullName)) Then
                                    skip_file = -1
                                End If
                                ' The owner comparison is case-sensitive, unlike the name checks
                                ' above; QueryFileSecurity returns the owner without its domain
                                ' prefix.
                                If QueryFileSecurity(oFile.FullName) <> security_id Then
                                    skip_file = -1
                                End If
                                If skip_file = -1 Then
                                Else
                                    cnt_documents = cnt_documents + 1
                                End If
                            Next
                        Next
                    Catch ex As Exception

                    End Try

                End If
            Next
        End If
        mdp_log(product_id & ", Counting Files", "Total Count = " & cnt_documents)
        mdp_log(product_id & ", Counting Files", "Routine End.")
        Return cnt_documents
    End Function
    Public Function QueryFileSecurity(ByVal fileName As String)
        Dim _Access As System.Security.AccessControl.FileSecurity
        _Access = System.IO.File.GetAccessControl(fileName)

        ' Translating the owner to an NTAccount throws if the account cannot be resolved, and the
        ' error passes to the caller.
        Dim userId As String = _Access.GetOwner((GetType(NTAccount))).Value
        userId = userId.Substring(InStr(userId, "\"), Len(userId) - InStr(userId, "\"))

        Return userId

    End Function

End Class
