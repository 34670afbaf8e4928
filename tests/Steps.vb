Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' The steps the tests share: a site of their own, the steps behind the licence check, and the
''' traps that catch what the program hands to the shell. All run on the form's thread.
''' </summary>
Public Module Steps

    Public ReadOnly Property config_file As String
        Get
            Return Path.Combine(Application.StartupPath, "MDPFSCAconfig.xml")
        End Get
    End Property

    Public Function encrypt(ByVal text As String) As String
        Return RijndaelSimple.Encrypt(text, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
    End Function

    Public Function decrypt(ByVal text As String) As String
        Return RijndaelSimple.Decrypt(text, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
    End Function

    Public Function load_xml(ByVal file As String) As XmlDocument
        Dim document As New XmlDocument
        document.Load(file)
        Return document
    End Function

    ''' <summary>
    ''' A new site on the web service stand-in, with its account and an administrator
    ''' (user@example.com, password "secret"); the configuration remembers it with the profile
    ''' folder work_folder/profiles, and the form holds its credentials.
    ''' </summary>
    Public Function new_site(Optional ByVal max_view_count As Integer = 10) As String
        Dim site_id As String = CStr(New Random().Next(100000, 999999))
        run_sql("insert into mdp_account values ('A" & site_id & "', 'Account', " & max_view_count & ")")
        run_sql("insert into mdp_site values ('" & site_id & "', 'A" & site_id & "', 'Site " & site_id & "')")
        run_sql("insert into mdp_user values ('" & site_id & "', 'user@example.com', 'secret', 'First', 'Last', '1234', 'Administrator')")
        Directory.CreateDirectory(profile_folder)
        File.WriteAllText(config_file, "<?xml version=""1.0""?><Configuration><Account><Site_ID>" & site_id & "</Site_ID><Site_Name>Site " & site_id &
            "</Site_Name><User_ID>" & encrypt("user@example.com") & "</User_ID><User_Password>" & encrypt("secret") &
            "</User_Password><Profile_Folder>" & profile_folder & "</Profile_Folder></Account></Configuration>")
        form.i_site_id.Text = site_id
        form.i_account_id.Text = "user@example.com"
        form.i_account_password.Text = "secret"
        Return site_id
    End Function

    Public Function profile_folder() As String
        Return Path.Combine(work_folder, "profiles")
    End Function

    Public Function profile_file(Optional ByVal suffix As String = "") As String
        Return Path.Combine(form.i_profile_folder.Text, "MDPFSCA_" & form.i_site_id.Text & "_" & Environment.UserName & suffix & ".xml")
    End Function

    ''' <summary>
    ''' The steps that login runs once get_license_info has said "OK", with o_login_sw set as
    ''' b_login_2_Click sets it.
    ''' </summary>
    Public Sub behind_licence()
        form.o_login_sw.Checked = True
        Global.FSCollectorAdmin.My.MyProject.Forms.frmDemo.ShowDialog()
        call_form("read_configuration")
        call_form("read_fs_configuration")
        call_form("load_category_list")
        call_form("load_history")
        call_form("get_site_id_list", config_file)
        For Each page As TabPage In {form.profiles_tab, form.delete_tab, form.setup_tab, form.process_documents_tab, form.web_site_tab, form.login_tab}
            form.o_tabs.TabPages.Remove(page)
        Next
        Dim pages As New List(Of TabPage) From {form.profiles_tab, form.delete_tab, form.setup_tab, form.web_site_tab, form.login_tab}
        If form.all_exe_in_one_folder() Then pages.Insert(2, form.process_documents_tab)
        For Each page As TabPage In pages
            form.o_tabs.TabPages.Add(page)
        Next
        form.i_display_start.Items.Clear()
        form.i_display_start.Items.AddRange({"Immediately", "As Selected"})
        form.i_display_end.Items.Clear()
        form.i_display_end.Items.AddRange({"Does Not Expire", "As Selected"})
        form.o_tabs.SelectedTab = form.profiles_tab
        form.o_login_sw.Checked = False
    End Sub

    ''' <summary>The profile file with one profile for each (category, upload folder, delete folder).</summary>
    Public Sub write_profiles(ParamArray profiles As String()())
        Dim xml As String = "<?xml version=""1.0""?><Library>"
        For Each profile As String() In profiles
            xml &= "<Profile><Site_ID>" & form.i_site_id.Text & "</Site_ID><Category>" & profile(0) & "</Category><Upload_Folder>" & profile(1) &
                "</Upload_Folder><Sync_Folder>" & If(profile(2) = "", "Y", "N") & "</Sync_Folder><File_Type_Filter /><Delete_Folder>" & profile(2) &
                "</Delete_Folder><Approval_Email_Address /><Display_Start>Immediately</Display_Start><Display_Start_Date /><Display_End>Does Not Expire</Display_End><Display_End_Date /><Security_ID>" &
                Environment.UserName & "</Security_ID></Profile>"
        Next
        File.WriteAllText(Path.Combine(profile_folder, "MDPFSCA_" & form.i_site_id.Text & "_" & Environment.UserName & ".xml"), xml & "</Library>")
    End Sub

    ''' <summary>The history file with one uploaded file for each (uploaded name, category).</summary>
    Public Sub write_history(ParamArray files As String()())
        Dim xml As String = "<?xml version=""1.0""?><History>"
        For Each uploaded As String() In files
            xml &= "<File Original_Name=""original " & uploaded(0) & """ MDP_Name=""" & uploaded(0) & """ Category=""" & uploaded(1) &
                """ Size=""1024"" Date=""2026-12-01"" Owner=""" & Environment.UserName & """ Source=""/source"" />"
        Next
        File.WriteAllText(Path.Combine(profile_folder, "MDPFSCA_" & form.i_site_id.Text & "_" & Environment.UserName & "_history.xml"), xml & "</History>")
    End Sub

    Public Function new_folder(ByVal name As String) As String
        Dim folder As String = Path.Combine(work_folder, name)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>The rows a query gives on the web service stand-in.</summary>
    Public Function count(ByVal from_where As String) As Integer
        run_sql("select count(*) as cnt from " & from_where)
        Return CInt(webdata_functions.webdata_fields(1, 0))
    End Function

    ''' <summary>Bundle mode: the FSCollector.exe and DShuttle.exe stand-ins in the working folder.</summary>
    Public Sub bundle_mode()
        For Each program As String In {"FSCollector.exe", "DShuttle.exe"}
            File.Copy(Path.Combine(Application.StartupPath, program), Path.Combine(work_folder, program))
            Process.Start("chmod", "+x " & program).WaitForExit()
        Next
    End Sub

    ''' <summary>
    ''' An executable at the path that Mono looks up first for what the program hands to the shell
    ''' (relative to the working folder); run, it writes its path to shell.log.
    ''' </summary>
    Public Sub trap_shell(ByVal target As String)
        Dim trap As String = work_folder & "/" & target
        Directory.CreateDirectory(Path.GetDirectoryName(trap))
        File.WriteAllText(trap, "#!/bin/sh" & vbLf & "echo ""$0"" >> '" & work_folder & "/shell.log'" & vbLf)
        Process.Start("chmod", "+x '" & trap & "'").WaitForExit()
    End Sub

    ''' <summary>What the traps caught, as paths relative to the working folder, once they are expected.</summary>
    Public Function shell_log(Optional ByVal expected As Integer = 1) As String()
        Dim log As String = Path.Combine(work_folder, "shell.log")
        Dim caught As String() = {}
        For wait As Integer = 1 To 50
            If File.Exists(log) Then caught = File.ReadAllLines(log)
            If caught.Length >= expected Then Exit For
            Thread.Sleep(100)
        Next
        Return caught.Select(Function(line) line.Substring(work_folder.Length + 1)).ToArray()
    End Function

End Module
