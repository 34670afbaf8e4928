' Records where this program lives and where it picks up documents, writes the settings files
' other programs read, and handles the monitor timer and the login button. save_fsconfig_xml
' stores the startup folder as a PROFILE row and the upload folder as a DOCUMENT row in
' mdp_client_folder for the current machine and Windows user. It also writes MDPFSCconfig.xml with
' the site id, the encrypted account values and the upload folder, while save_shuttle_config_xml
' writes a shorter MDPDSconfig.xml with only the account part. Every database step puts its SQL in
' webdata_sql, calls webdata.ShowDialog and reads the shared webdata_rowcnt and webdata_fields
' right afterwards, so the order of calls decides which result is seen. The login button runs
' user_message and software_message before login, and the timer processes queued documents and
' refreshes the queue count.
Imports System
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Threading

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    '****************
    '*****GENERAL CONFIG STUFF*****
    '****************
    Private Sub save_fsconfig_xml()
        Dim my_fs_user_id As String = ""
        Dim my_fs_user_password As String = ""
        mdp_log(product_id + ", Save FS Config", "Routine Begin.")

        ' The upload folder sits under the startup folder and is used both as Upload_Folder in the
        ' XML and as the folder of the DOCUMENT row.
        Dim folder_test As String = Application.StartupPath + "\upload"

        ' Only the PROFILE handling depends on this check; the folder creation, the XML file and
        ' the DOCUMENT row below run either way.
        If all_exe_in_one_folder() = True Then
            mdp_log(product_id + ", All EXEs in Folder", "Yes")

            ' Rows come back newest first because of the row_id descending order, so data row 1
            ' holds the highest row_id.
            Dim my_sqlx As String = "SELECT *,'[" + Now() + "]' as ROWDATE,'[ROWEND]' as ROWEND "
            my_sqlx += "from mdp_client_folder "
            my_sqlx += "where site_id = '[SID]' "
            my_sqlx += "and folder_type = '" + "PROFILE" + "' "
            my_sqlx += "and computer_id = '" + sql_text(Environment.MachineName) + "' "
            my_sqlx += "and security_id = '" + sql_text(Environment.UserName) + "' "
            my_sqlx += "and client_application = '" + "FSC" + "' "
            my_sqlx += "and " + random_and_for_query() + " "
            my_sqlx += "order by row_id desc"

            If log_sql_statements = True Then
                ' The logged text shows each mdp_ prefix as table_name_; the statement that runs
                ' keeps the real names.
                mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(18):  " + Replace(my_sqlx, "mdp_", "table_name_"))
            End If
            webdata_sql = my_sqlx
            ' ShowDialog is modal and does not return until the webdata form closes, so the fields
            ' read next belong to this query.
            webdata.ShowDialog()

            mdp_log(product_id + ", Count(a)", webdata_rowcnt)

            ' Any error while building or running the delete is ignored, and the code goes on to
            ' the insert or update step.
            Try
                If webdata_rowcnt > 2 Then 'there is entries for Profile> REMOVE ALL ENTRIES EXCEPT FOR THE TOP 1...
                    Dim my_entries As String = ""
                    ' Data rows are read from index 1 to webdata_rowcnt - 1. With webdata_rowcnt =
                    ' 4 the loop takes rows 2 and 3 and builds "id2,id3", with no comma after the
                    ' last id, while row 1 is left out.
                    For k = 2 To webdata_rowcnt - 1
                        my_entries = my_entries + webdata_fields(k, get_column_id("row_id"))
                        If k <> webdata_rowcnt - 1 Then my_entries += ","
                    Next

                    ' The site filter stays on the delete, so only row ids of this site can be
                    ' removed.
                    my_sqlx = "delete mdp_client_folder where site_id = '[SID]' and row_id in (" + my_entries + ") and " + random_and_for_query()
                    If log_sql_statements = True Then
                        mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(26):  " + Replace(my_sqlx, "mdp_", "table_name_"))
                    End If
                    webdata_sql = my_sqlx
                    webdata.ShowDialog()
                End If

            Catch ex As Exception

            End Try




            ' This reads webdata_rowcnt as left by the most recent webdata call, which is the
            ' delete whenever one ran above. A zero leads to a new PROFILE row whose folder is the
            ' startup path.
            If webdata_rowcnt = 0 Then 'no entries for Profile...
                mdp_log(product_id + ", Save FS Config", "Profile - Insert Folder = .")
                ' The insert takes the form insert … select … where, so random_and_for_query can
                ' be added as a condition just as in the other statements.
                my_sqlx = "insert into mdp_client_folder (site_id, folder_type, computer_id, security_id, folder, client_application) "
                my_sqlx += "select "
                my_sqlx += "'[SID]',"
                my_sqlx += "'" + "PROFILE" + "', "
                my_sqlx += "'" + sql_text(Environment.MachineName) + "',"
                my_sqlx += "'" + sql_text(Environment.UserName) + "',"
                my_sqlx += "'" + sql_text(Application.StartupPath) + "', "
                my_sqlx += "'" + "FSC" + "' "
                my_sqlx += "where " + random_and_for_query()

                If log_sql_statements = True Then
                    mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(19):  " + Replace(my_sqlx, "mdp_", "table_name_"))
                End If
                webdata_sql = my_sqlx
                webdata.ShowDialog()

                ' Up to three checks that the PROFILE row with the startup path now exists,
                ' stopping at the first count above zero. Each failed check waits 5 seconds, even
                ' after the third, so at most 15 seconds pass.
                For i = 1 To 3
                    mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(20):  " + "Loop=" & i)
                    my_sqlx = "SELECT count(*) as cnt,'[" + Now() + "]' as ROWDATE,'[ROWEND]' as ROWEND "
                    my_sqlx += "from mdp_client_folder "
                    my_sqlx += "where site_id = '[SID]' "
                    my_sqlx += "and computer_id = '" + sql_text(Environment.MachineName) + "' "
                    my_sqlx += "and security_id = '" + sql_text(Environment.UserName) + "' "
                    my_sqlx += "and folder = '" + sql_text(Application.StartupPath) + "' "
                    my_sqlx += "and client_application = '" + "FSC" + "' "
                    my_sqlx += "and folder_type = 'PROFILE' "
                    my_sqlx += "and " + random_and_for_query()
                    If log_sql_statements = True Then
                        mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(20):  " + Replace(my_sqlx, "mdp_", "table_name_"))
                    End If
                    webdata_sql = my_sqlx
                    webdata.ShowDialog()
                    ' AndAlso keeps the count from being read when no row came back.
                    If webdata_rowcnt > 0 AndAlso webdata_fields(1, get_column_id("cnt")) > 0 Then Exit For
                    System.Threading.Thread.Sleep(5000)
                Next

                mdp_log(product_id + ", Count(b)", webdata_rowcnt)

                Try
                    ' Uses the count from the last check; if reading it throws, the Catch logs the
                    ' outcome as unknown instead of failed.
                    If webdata_fields(1, get_column_id("cnt")) = 0 Then
                        mdp_log(product_id + ", Save FS Config", "PROFILE - INSERT FAILED.")
                    Else
                        mdp_log(product_id + ", Save FS Config", "Profile - Insert successful.")
                    End If
                Catch ex As Exception
                    mdp_log(product_id + ", Save FS Config", "PROFILE - INSERT UNKNOWN.")
                End Try

            Else
                ' Existing PROFILE rows are not replaced; their folder is set to the current
                ' startup path.
                my_sqlx = "update mdp_client_folder set folder = '" + sql_text(Application.StartupPath) + "' "
                my_sqlx += "where site_id = '[SID]' "
                my_sqlx += "and folder_type = '" + "PROFILE" + "' "
                my_sqlx += "and computer_id = '" + sql_text(Environment.MachineName) + "' "
                my_sqlx += "and security_id = '" + sql_text(Environment.UserName) + "' "
                my_sqlx += "and client_application = '" + "FSC" + "' "
                my_sqlx += "and " + random_and_for_query()

                If log_sql_statements = True Then
                    mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(21):  " + Replace(my_sqlx, "mdp_", "table_name_"))
                End If
                webdata_sql = my_sqlx
                webdata.ShowDialog()

                ' Same bounded check as after the insert: three tries, 5 seconds apart, each
                ' matching on the new folder value.
                For i = 1 To 3
                    mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(22):  " + "Loop=" & i)
                    my_sqlx = "SELECT count(*) as cnt,'[" + Now() + "]' as ROWDATE,'[ROWEND]' as ROWEND "
                    my_sqlx += "from mdp_client_folder "
                    my_sqlx += "where site_id = '[SID]' "
                    my_sqlx += "and computer_id = '" + sql_text(Environment.MachineName) + "' "
                    my_sqlx += "and security_id = '" + sql_text(Environment.UserName) + "' "
                    my_sqlx += "and folder = '" + sql_text(Application.StartupPath) + "' "
                    my_sqlx += "and client_application = '" + "FSC" + "' "
                    my_sqlx += "and folder_type = 'PROFILE' "
                    my_sqlx += "and " + random_and_for_query()
                    If log_sql_statements = True Then
                        mdp_log(product_id + ", Save FS Config", ">>>>>QUERY(22):  " + Replace(my_sqlx, "mdp_", "table_name_"))
                    End If
                    webdata_sql = my_sqlx
                    webdata.ShowDialog()
                    If webdata_rowcnt > 0 AndAlso webdata_fields(1, get_column_id("cnt")) > 0 Then Exit For
                    System.Threading.Thread.Sleep(5000)
                Next

                mdp_log(product_id + ", Count(c)", webdata_rowcnt)

                Try
                    If webdata_fields(1, get_column_id("cnt")) = 0 Then
                        mdp_log(product_id + ", Save FS Config", "PROFILE - UPDATE FAILED.")
                    Else
                        mdp_log(product_id + ", Save FS Config", "Profile - Update successful.")
                    End If
                Catch ex As Exception
                    mdp_log(product_id + ", Save FS Config", "PROFILE - INSERT/UPDATE UNKNOWN.")
                End Try

            End If

        End If


        ' MkDir throws when the folder already exists or cannot be made; both cases are ignored,
        ' and the XML still names the folder.
        Try
            MkDir(folder_test)
        Catch ex As Exception

        End Try

        mdp_log(product_id + ", Save FS Config", "Watch Folder = " + folder_test)

        ' Declared outside the Try so the Catch can close a partly written file.
        Dim xmlWriter As XmlTextWriter = Nothing
        Try
            mdp_log(product_id + ", Save FS Config", "Output FS Config XML file begin.")
            ' XmlTextWriter creates the file in the startup folder, overwriting any earlier one,
            ' and with a Nothing encoding it writes UTF-8.
            xmlWriter = New XmlTextWriter(Application.StartupPath + "\" + "MDPFSCconfig.xml", Nothing)
            xmlWriter.Indentation = 2
            xmlWriter.Formatting = Formatting.Indented
            xmlWriter.WriteStartDocument()
            xmlWriter.WriteStartElement("Configuration")
            'do account stuft...
            xmlWriter.WriteStartElement("Account")
            xmlWriter.WriteElementString("Site_ID", i_site_id.Text)
            my_fs_user_id = i_account_id.Text
            ' The user id and the password go through the same RijndaelSimple settings, so a
            ' reader of this file needs those same settings to get the plain values back.
            my_fs_user_id = RijndaelSimple.Encrypt(my_fs_user_id, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)

            xmlWriter.WriteElementString("User_ID", my_fs_user_id)

            my_fs_user_password = i_account_password.Text
            my_fs_user_password = RijndaelSimple.Encrypt(my_fs_user_password, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)

            xmlWriter.WriteElementString("User_Password", my_fs_user_password)


            ' Upload_Folder, Enable_Category_Approval and Approval are written inside Account,
            ' which is still open here.
            xmlWriter.WriteElementString("Upload_Folder", folder_test)
            xmlWriter.WriteElementString("Enable_Category_Approval", "No")
            xmlWriter.WriteStartElement("Approval")
            ' This throws when the category list is empty. The Catch then logs the error, the
            ' rest of the file is not written and the file is closed.
            xmlWriter.WriteAttributeString("Category", i_category.Items(0))
            xmlWriter.WriteAttributeString("Required", "No")
            xmlWriter.WriteAttributeString("Email_Address", "")
            xmlWriter.WriteAttributeString("Pending_Review", "No")
            xmlWriter.WriteEndElement()

            ' This closes Account; WriteEndDocument then closes Configuration, the last open
            ' element.
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()
            xmlWriter.Close()
            mdp_log(product_id + ", Save FS Config", "Output FS Config XML file end.")
        Catch ex As Exception
            mdp_log(product_id + ", Save FS Config", "Error:  " + ex.ToString)
            ' Closing here releases the file even when writing stopped part way through.
            If xmlWriter IsNot Nothing Then xmlWriter.Close()
        End Try

        'now, check and see if this user_id exists...

        mdp_log(product_id + ", Save FS Config", "Get Client Folder Document+FSC+" + Environment.UserName + ".")
        ' The DOCUMENT row is looked up without a folder filter, so an existing row has its folder
        ' changed and no second row is added.
        Dim my_sql As String = "SELECT *,'[" + Now() + "]' as ROWDATE,'[ROWEND]' as ROWEND "
        my_sql += "from mdp_client_folder "
        my_sql += "where site_id = '[SID]' "
        my_sql += "and computer_id = '" + sql_text(Environment.MachineName) + "' "
        my_sql += "and client_application = '" + "FSC" + "' "
        my_sql += "and folder_type = 'DOCUMENT' "
        my_sql += "and security_id = '" + sql_text(Environment.UserName) + "' "
        my_sql += "and " + random_and_for_query()

        webdata_sql = my_sql
        webdata.ShowDialog()
        mdp_log(product_id + ", Count(d)", webdata_rowcnt)

        ' Unlike the PROFILE step, duplicates are not removed and no check follows the write.
        If webdata_rowcnt = 0 Then 'need to insert...no folder exists...
            mdp_log(product_id + ", Save FS Config", "Add Client Folder Document+FSC+" + Environment.UserName + ".")
            my_sql = "insert into mdp_client_folder (site_id, computer_id, security_id,folder,client_application,folder_type) "
            my_sql += "select "
            my_sql += "'[SID]',"
            my_sql += "'" + sql_text(Environment.MachineName) + "',"
            my_sql += "'" + sql_text(Environment.UserName) + "',"
            my_sql += "'" + sql_text(folder_test) + "', "
            my_sql += "'" + "FSC" + "', "
            my_sql += "'" + "DOCUMENT" + "' "
            my_sql += "where " + random_and_for_query()
            webdata_sql = my_sql
            webdata.ShowDialog()
        Else
            mdp_log(product_id + ", Save FS Config", "Update Client Folder Document+FSC+" + Environment.UserName + ".")
            my_sql = "update mdp_client_folder set folder = '" + sql_text(folder_test) + "' "
            my_sql += "where site_id = '[SID]' "
            my_sql += "and computer_id = '" + sql_text(Environment.MachineName) + "' "
            my_sql += "and security_id = '" + sql_text(Environment.UserName) + "' "
            my_sql += "and client_application = '" + "FSC" + "' "
            my_sql += "and folder_type = 'DOCUMENT' "
            my_sql += "and " + random_and_for_query()
            webdata_sql = my_sql
            webdata.ShowDialog()
        End If
        mdp_log(product_id + ", Save FS Config", "Routine End.")
    End Sub

    ''' <summary>
    ''' Writes MDPDSconfig.xml in the startup folder with only the Account part: the site id and the
    ''' two encrypted values. It touches no database rows, and any error is logged while the method
    ''' still returns normally.
    ''' </summary>
    Private Sub save_shuttle_config_xml()
        mdp_log(product_id + ", Save DS Config", "Routine Begin.")
        Dim my_ds_user_id As String = ""
        Dim my_ds_user_password As String = ""

        Try
            mdp_log(product_id + ", Save DS Config", "Output DS Config XML file begin.")
            Dim xmlWriter As XmlTextWriter = New XmlTextWriter(Application.StartupPath + "\" + "MDPDSconfig.xml", Nothing)
            xmlWriter.Indentation = 2
            xmlWriter.Formatting = Formatting.Indented
            xmlWriter.WriteStartDocument()
            xmlWriter.WriteStartElement("Configuration")

            xmlWriter.WriteStartElement("Account")
            xmlWriter.WriteElementString("Site_ID", i_site_id.Text)
            my_ds_user_id = i_account_id.Text
            my_ds_user_id = RijndaelSimple.Encrypt(my_ds_user_id, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
            xmlWriter.WriteElementString("User_ID", my_ds_user_id)

            my_ds_user_password = i_account_password.Text
            my_ds_user_password = RijndaelSimple.Encrypt(my_ds_user_password, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
            xmlWriter.WriteElementString("User_Password", my_ds_user_password)

            ' These two calls close Account and then Configuration.
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()
            xmlWriter.Close()
            mdp_log(product_id + ", Save DS Config", "Output DS Config XML file end.")
        Catch ex As Exception
            mdp_log(product_id + ", Save DS Config", "Error:  " + ex.ToString)
        End Try

        mdp_log(product_id + ", Save DS Config", "Routine End.")

    End Sub

    '################ EVENTS ################
    '################ EVENTS ################
    '################ EVENTS ################
    '################ EVENTS ################
    Private Sub t_folder_monitor_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_folder_monitor.Tick

        ' Stopping the timer first means the next wait is counted from the end of the processing,
        ' not from its start.
        t_folder_monitor.Enabled = False

        process_documents()
        i_queue.Text = count_files()
        o_status.Items.Clear()
        o_status.Items.Add("Last Document Queue Update:  " + Now())

        t_folder_monitor.Enabled = True
        Dim my_interval As String = i_monitor_interval.Text

        ' Strips the unit so "5 Minutes" becomes "5" and "1 Minute" becomes "1"; " Minutes" must
        ' go first, or removing " Minute" would leave "5s".
        my_interval = Replace(my_interval, " Minutes", "")
        my_interval = Replace(my_interval, " Minute", "")
        ' VB converts the string when multiplying: "5" gives 5 * 60000 = 300000 ms, and text that
        ' is not a number throws here.
        t_folder_monitor.Interval = my_interval * (1000 * 60)

    End Sub

    Private Sub b_refresh_count_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_refresh_count.Click

        ' Only recounts the queue; no documents are processed.
        i_queue.Text = count_files()

    End Sub


    Private Sub b_login_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_login_2.Click
        o_status.Items.Add("Login in progress...")
        ' The monitor is turned off before login, and o_login_sw stays checked until the attempt
        ' ends.
        turn_off_monitor()
        o_login_sw.Checked = True
        ' And, not AndAlso, evaluates both calls, so software_message runs and may show its
        ' messages even after user_message returned False; login runs only when both return True.
        If user_message() = True And software_message() = True Then
            login()
            ' The credentials-changed flag is cleared only after a login has been attempted.
            o_login_credentials_changed.Checked = False

        End If
        o_login_sw.Checked = False
        o_status.Items.Clear()

    End Sub

    ''' <summary>
    ''' Declared with no return type, so it returns an Object holding a Boolean; False means a
    ''' SYSTEM message has set a lockout.
    ''' </summary>
    Private Function user_message()
        Dim my_lockout As String
        Dim my_message As String
        Dim my_site As String = Nothing
        Dim my_repeating As String = Nothing
        Dim my_sql As String = "SELECT *,'[" + Now() + "]' as ROWDATE,'[ROWEND]' as ROWEND from mdp_user_message where site_id in ('SYSTEM','[SID]') and active = 'Y' and product_id = '' and " + random_and_for_query() + " order by site_id desc"
        webdata_sql = my_sql
        webdata.ShowDialog()

        ' An Integer, so True is stored as -1 and False as 0; the comparison with True at the end
        ' still matches -1.
        Dim my_admin_lockout As Integer = 0
        Dim send_user_message As String = ""
        Dim send_event_log_message As String = ""

        ' Row 0 is skipped, as in the PROFILE cleanup; when webdata_rowcnt is 0 or 1 the loop does
        ' not run and True is returned.
        For i = 1 To webdata_rowcnt - 1
            my_message = webdata_fields(i, get_column_id("message"))


            my_lockout = webdata_fields(i, get_column_id("user_lockout"))

            my_site = webdata_fields(i, get_column_id("site_id"))
            Dim my_user As String = webdata_fields(i, get_column_id("user_id"))
            my_repeating = webdata_fields(i, get_column_id("repeating"))

            ' Each SYSTEM row overwrites the lockout flag, so the last SYSTEM row read decides
            ' whether login is blocked; site rows never change it.
            If my_site = "SYSTEM" Then
                If my_lockout = "Y" Then
                    my_admin_lockout = True
                Else
                    my_admin_lockout = False
                End If
                ' Example: SYSTEM message "A" then site message "B" give box text SERVICE MESSAGE,
                ' A, a blank line, the underscore rule, a blank line, then B, and log text " - A -
                ' B".
                send_user_message += "SERVICE MESSAGE" + vbCrLf + my_message + vbCrLf + vbCrLf
                send_event_log_message += " - " + my_message
            Else
                ' The rule is added before a site message only when some text came before it.
                If send_user_message <> "" Then
                    send_user_message += "_____________" + vbCrLf + vbCrLf
                End If
                send_user_message += my_message + vbCrLf
                send_event_log_message += " - " + my_message

            End If

        Next

        If send_user_message <> "" Then
            ' The box and the log entry only appear, and the shown messages are only turned off,
            ' when the program was started with no command-line arguments.
            If Command() = "" Then
                mdp_log(product_id + ", User Message", send_event_log_message)
                MsgBox(send_user_message, MsgBoxStyle.Exclamation, "Service Alert")

                ' Rows are ordered by site_id descending, so the last row is a site row whenever
                ' one was shown. Only the shown site messages that are not repeating are turned
                ' off.
                If my_site <> "SYSTEM" Then
                    my_sql = "update mdp_user_message set active = 'N' "
                    my_sql += "where site_id = '[SID]' and active = 'Y' and product_id = '' and coalesce(repeating, 'N') <> 'Y' "
                    my_sql += "and " + random_and_for_query()

                    webdata_sql = my_sql
                    webdata.ShowDialog()

                End If
            End If
        End If

        ' A lockout blocks login even when no box was shown because the program has command-line
        ' arguments.
        If my_admin_lockout = True Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal: it's becomes
    ''' it''s. Every machine name, user name and folder placed in the statements above goes through
    ''' here.
    ''' </summary>
    Private Function sql_text(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
