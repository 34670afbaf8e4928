' The Load handler readies the main form in a fixed order: it trims and writes the log, centers
' the window, creates MDPFSCAconfig.xml beside the executable if it is absent, builds the menu,
' recolors the controls, then fills the combo boxes and profile fields. get_site_id_list receives
' that config path, so the file is created before that call. Every tab page except login is stored
' in a field and removed, so the form opens on login alone. Menu clicks are routed by the clicked
' item's caption, so the handler strings must match the captions exactly.
Imports System.Xml


Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    Friend WithEvents o_box_ralnetra_folder_id As System.Windows.Forms.TextBox


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-- trim log file if it gets too big  ------------------------------------------------------------------------------------------------------------------------------
        Call trim_log_file()


        '-- initialize log file  -------------------------------------------------------------------------------------------------------------------------------------------
        Call mdp_log("FSCA,  ", "")
        Call mdp_log("FSCA, APPLICATION BEGIN", "====================================================================================================")
        ' Logging Application.ProductVersion under the begin banner lets each run's log entries be
        ' matched to the build that wrote them.
        Call mdp_log("FSCA, APPLICATION VERSION", Application.ProductVersion)


        '-- center screen  ------------------------------------------------------------------------------------------------------------------------------------------------
        Me.Left = (System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width / 2) - (Me.Width / 2)
        ' Centering uses the primary monitor only: half the screen size minus half the form size,
        ' e.g. a 1920x1080 screen and an 800x600 form give Left 560 and Top 240; "/" yields a
        ' Double that VB converts to Integer on assignment.
        Me.Top = (System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Height / 2) - (Me.Height / 2)

        '-- set form title  ------------------------------------------------------------------------------------------------------------------------------------------------
        Me.Text = My.Application.Info.Title


        '-- create application configuration file if it doesn't exist  -----------------------------------------------------------------------------------------------------
        Try

            ' Dir$ returns an empty string when the file does not exist, so an existing config is
            ' never overwritten.
            If Dir$(Application.StartupPath & "\MDPFSCAconfig.xml") = "" Then
                ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8 and leave the
                ' encoding attribute out of the XML declaration.
                Dim MyProfileAppConfigXmlTextWriter As New XmlTextWriter(Application.StartupPath & "\MDPFSCAconfig.xml", Nothing)
                MyProfileAppConfigXmlTextWriter.Indentation = 2
                MyProfileAppConfigXmlTextWriter.Formatting = Formatting.Indented

                ' Any exception while creating the file is swallowed by the empty Catch, so
                ' loading goes on even if the file could not be written.
                MyProfileAppConfigXmlTextWriter.WriteStartDocument()

                'line of xml to hold profiles
                MyProfileAppConfigXmlTextWriter.WriteStartElement("Configuration")
                ' No children are written, so the new file holds only an empty Configuration root
                ' for later settings.
                MyProfileAppConfigXmlTextWriter.WriteEndElement()

                'Write the XML to file and close the writer
                MyProfileAppConfigXmlTextWriter.WriteEndDocument()
                ' Close flushes the document and releases the file handle, so later code in this
                ' load can open the same file.
                MyProfileAppConfigXmlTextWriter.Close()

            End If

        Catch ex As Exception
        End Try

        '-- create menu  ---------------------------------------------------------------------------------------------------------------------------------------------------
        Call create_menu()

        '-- initialize objects  -------------------------------------------------------------------------------------------------------------------------------------------
        Call initialize_objects()

        '-- get web site id  ----------------------------------------------------------------------------------------------------------------------------------------------
        Call get_site_id_list(Application.StartupPath & "\MDPFSCAconfig.xml")

        '-- set file size limit combobox  ---------------------------------------------------------------------------------------------------------------------------------
        Dim file_size_increment As Integer
        ' Clearing first keeps repeated loads from duplicating entries.
        o_file_size_limit.Items.Clear()
        o_file_size_limit.Items.Add("")
        For file_size_increment = 1 To 20
            ' The list ends as 21 items: a blank entry at index 0, then "1MB" through "20MB".
            o_file_size_limit.Items.Add(CStr(file_size_increment) & "MB")
        Next
        ' Index 0 is the blank entry, so the box starts with no size shown.
        o_file_size_limit.SelectedIndex = 0

        '-- set default radio button selection  ---------------------------------------------------------------------------------------------------------------------------
        i_sync_folder.Checked = True

        '-- load approval email address  ---------------------------------------------------------------------------------------------------------------------------------
        i_approval_email_address.Text = get_profile_info("Approval_Email_Address")

        '-- load profile form categories  --------------------------------------------------------------------------------------------------------------------------------
        Call load_category_list()

        '-- load profile display dates  ----------------------------------------------------------------------------------------------------------------------------------
        i_display_start.Text = get_profile_info("Display_Start")
        i_display_start_date.Text = get_profile_info("Display_Start_Date")
        i_display_end.Text = get_profile_info("Display_End")
        i_display_end_date.Text = get_profile_info("Display_End_Date")

        '-- set change flags  ------------------------------------------------------------------------------------------------------------------------------------------------
        o_profile_changed.Checked = False
        ' Both flags are cleared only after all profile fields are filled, so the form starts in
        ' an unchanged state.
        o_setup_has_changed.Checked = False

        '-- set starting page  ----------------------------------------------------------------------------------------------------------------------------------------------
        o_tabs.SelectedTab = o_tabs_login

        '-- remove uncompleted tabs  ---------------------------------------------------------------------------------------------------------------------------------------
        profiles_tab = o_tabs.TabPages(0)
        ' Every page is captured by index before any removal, because removing a page shifts the
        ' indexes of the pages after it; this relies on the designer order, with login at index 5.
        delete_tab = o_tabs.TabPages(1)
        setup_tab = o_tabs.TabPages(2)
        process_documents_tab = o_tabs.TabPages(3)
        web_site_tab = o_tabs.TabPages(4)
        login_tab = o_tabs.TabPages(5)
        o_tabs.TabPages.Remove(profiles_tab)
        o_tabs.TabPages.Remove(delete_tab)
        o_tabs.TabPages.Remove(setup_tab)
        o_tabs.TabPages.Remove(process_documents_tab)
        ' login_tab is the one page not removed, so it is the only visible tab.
        o_tabs.TabPages.Remove(web_site_tab)

        '-- set file monitoring interval  ---------------------------------------------------------------------------------------------------------------------------------
        For file_size_increment = 15 To 60
            ' The size loop counter is reused here: 15 to 60 gives 46 entries, "15 Minutes"
            ' through "60 Minutes"; this box is not cleared first.
            i_monitor_interval.Items.Add(CStr(file_size_increment) & " Minutes")
        Next
        ' Index 0 selects "15 Minutes".
        i_monitor_interval.SelectedIndex = 0

        '-- set form background color ------------------------------------------------------------------------------------------------------------------------------------
        o_status.BackColor = panel_background_normal
        ' The status control and the form share the panel color.
        Me.BackColor = panel_background_normal

    End Sub


    ''' <summary>
    ''' Recolors exactly four levels of controls: top-level controls become LightGray, their
    ''' children get the tab body color, third-level controls named "p_" get the panel color, and
    ''' fourth-level controls named "b_" or "i_" get the button color; deeper controls are left
    ''' alone. Every third- and fourth-level control needs a name of at least two characters, or
    ''' Substring throws.
    ''' </summary>
    Private Sub initialize_objects()
        '-- set tab body background  ---------------------------------------------------------------------------------------------
        For Each tabbody As Control In Controls
            ' Debug.Print calls are compiled only into debug builds, so the name tracing does not
            ' run in release builds.
            Debug.Print(tabbody.Name)
            tabbody.BackColor = Color.LightGray
            For Each tabpanel As Control In tabbody.Controls
                Debug.Print(tabpanel.Name)
                tabpanel.BackColor = tab_body_background_normal
                For Each tabcontrol As Control In tabpanel.Controls
                    Debug.Print(tabcontrol.Name)
                    If tabcontrol.Name.Substring(0, 2) = "p_" Then
                        tabcontrol.BackColor = panel_background_normal
                    End If
                    For Each thiscontrol As Control In tabcontrol.Controls
                        Debug.Print(thiscontrol.Name)
                        If thiscontrol.Name.Substring(0, 2) = "b_" Then
                            thiscontrol.BackColor = button_background_normal
                        End If
                        If thiscontrol.Name.Substring(0, 2) = "i_" Then
                            thiscontrol.BackColor = button_background_normal
                        End If
                    Next
                Next
            Next
        Next

        '-- set box fields to not in-use color  ----------------------------------------------------------------------------------
        i_use_my_box_account.BackColor = tab_body_background_normal

    End Sub


    ''' <summary>
    ''' Builds the classic MainMenu bar with File &gt; Exit and Help &gt; Help Contents and About;
    ''' both Help items share one handler that tells them apart by caption.
    ''' </summary>
    Private Sub create_menu()
        Dim mainMn As New MainMenu     ' The main menu 
        Dim mnuFileItem As MenuItem    'File menu item
        Dim subFile As MenuItem        'Exit
        Dim mnuHelpItem As MenuItem    'Help menu item
        Dim subHelpContent As MenuItem 'Help content menu
        Dim subHelpAbout As MenuItem

        '--  Create the "File" menu  ----------------------------------------------------------------------------------------------------------------------------------------
        mnuFileItem = New MenuItem("&File")
        ' File is added to the bar first so it sits left of Help, which is only added once its two
        ' items are in place.
        mainMn.MenuItems.Add(mnuFileItem)
        subFile = New MenuItem
        mnuFileItem.MenuItems.Add(subFile)
        subFile.Text = "E&xit"
        AddHandler subFile.Click, AddressOf menuFile_Click

        '--  Create the "Help" menu  ----------------------------------------------------------------------------------------------------------------------------------------
        mnuHelpItem = New MenuItem("&Help")

        subHelpContent = New MenuItem()
        subHelpContent.Text = "&Help Contents"
        mnuHelpItem.MenuItems.Add(subHelpContent)
        AddHandler subHelpContent.Click, AddressOf menuHelp_Click

        '--  Create the "About Us" menu item  -------------------------------------------------------------------------------------------------------------------------------
        subHelpAbout = New MenuItem()
        subHelpAbout.Text = "&About"
        mnuHelpItem.MenuItems.Add(subHelpAbout)
        AddHandler subHelpAbout.Click, AddressOf menuHelp_Click

        mainMn.MenuItems.Add(mnuHelpItem)

        ' Assigning Me.Menu attaches the finished menu bar to the form.
        Me.Menu = mainMn
    End Sub

    Private Sub Item1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show("You clicked the open menu.")
    End Sub

    Private Sub menuFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '-- get menu item name     ------------------------------------------------------------------------------------------------------------------------------------------
        Dim menu_item As String = sender.text

        '-- select menu item and take action   ------------------------------------------------------------------------------------------------------------------------------
        Select Case menu_item
            ' The match includes the ampersand, so this string must change whenever the Exit
            ' caption does.
            Case "E&xit"
                End
        End Select
    End Sub

    Private Sub menuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menu_item As String = sender.text

        Select Case menu_item
            Case "&Help Contents"
                Try
                    Dim pdfshortcut As New Process
                    ' A bare file name resolves against the current working directory, not the
                    ' startup folder, and the shell opens it with the default PDF handler.
                    pdfshortcut.StartInfo.FileName = "FSCAHelp.pdf"
                    pdfshortcut.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    pdfshortcut.Start()

                Catch
                    ' Any failure to start the viewer, such as a missing file or no associated
                    ' program, lands here.
                    MsgBox("There is a problem loading the PDF help file.  This may be due to the fact that Adobe Acrobat Reader is not installed.  Please select the HTML version.", , "PDF Error")
                End Try
            Case "&About"
                ' ShowDialog opens the frmAbout default instance modally, blocking this form until
                ' it closes.
                frmAbout.ShowDialog()
        End Select

    End Sub

End Class
