Partial Class frmMainPage
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainPage))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.o_source_info = New System.Windows.Forms.ListView()
        Me.Folder = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Category = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Filter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RequireApproval = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ApprovalEmail = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileSizeLimit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DisplayStart = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DisplayEnd = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.i_src_folder = New System.Windows.Forms.TextBox()
        Me.b_select_upload_folder = New System.Windows.Forms.Button()
        Me.i_category = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.o_file_filter = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.b_profile_update = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.o_file_size_limit = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.i_display_start = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.i_display_end = New System.Windows.Forms.ComboBox()
        Me.i_display_start_date = New System.Windows.Forms.DateTimePicker()
        Me.l_display_start_date = New System.Windows.Forms.Label()
        Me.l_display_end_date = New System.Windows.Forms.Label()
        Me.i_display_end_date = New System.Windows.Forms.DateTimePicker()
        Me.b_duplicate_category = New System.Windows.Forms.Button()
        Me.b_profile_folder = New System.Windows.Forms.Button()
        Me.i_profile_folder = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.b_profile_delete = New System.Windows.Forms.Button()
        Me.o_tabs = New System.Windows.Forms.TabControl()
        Me.o_tabs_profiles = New System.Windows.Forms.TabPage()
        Me.p_profiles = New System.Windows.Forms.Panel()
        Me.i_sync_folder_text = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.i_file_type_filter = New System.Windows.Forms.TextBox()
        Me.o_category_select = New System.Windows.Forms.CheckBox()
        Me.i_sync_folder = New System.Windows.Forms.CheckBox()
        Me.b_profile_delete_2 = New System.Windows.Forms.PictureBox()
        Me.b_profile_update_normal = New System.Windows.Forms.PictureBox()
        Me.b_profile_update_changed = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.l_approval_email_address = New System.Windows.Forms.Label()
        Me.i_approval_email_address = New System.Windows.Forms.TextBox()
        Me.l_profile_delete_folder = New System.Windows.Forms.Label()
        Me.i_delete_folder = New System.Windows.Forms.TextBox()
        Me.b_select_delete_folder = New System.Windows.Forms.Button()
        Me.o_tabs_delete = New System.Windows.Forms.TabPage()
        Me.p_delete = New System.Windows.Forms.Panel()
        Me.b_delete_document_2 = New System.Windows.Forms.PictureBox()
        Me.l_delete_folder = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.l_original_source = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.l_owner = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.l_date_time_stamp = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.l_file_size = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.l_original_file_name = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.i_category_delete = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.b_refresh_uploaded_file_list = New System.Windows.Forms.Button()
        Me.i_uploaded_file_list = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.b_delete_document = New System.Windows.Forms.Button()
        Me.o_tabs_setup = New System.Windows.Forms.TabPage()
        Me.p_setup = New System.Windows.Forms.Panel()
        Me.b_setup_update_normal = New System.Windows.Forms.PictureBox()
        Me.b_setup_update_changed = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.b_save_setup = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.o_process = New System.Windows.Forms.TabPage()
        Me.p_process = New System.Windows.Forms.Panel()
        Me.p_process_manual = New System.Windows.Forms.Panel()
        Me.b_process_manual_2 = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.b_process_manual = New System.Windows.Forms.Button()
        Me.p_process_auto = New System.Windows.Forms.Panel()
        Me.b_folder_monitor_on_2 = New System.Windows.Forms.PictureBox()
        Me.l_turn_folder_monitoring_on = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.i_monitor_interval = New System.Windows.Forms.ComboBox()
        Me.b_folder_monitor_off_2 = New System.Windows.Forms.PictureBox()
        Me.b_folder_monitor = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.o_tabs_web_site = New System.Windows.Forms.TabPage()
        Me.p_web_site_contributor = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.b_web_site_view_list_contributor = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.b_web_site_account_status_contributor = New System.Windows.Forms.Button()
        Me.b_web_site_myaccount_contributor = New System.Windows.Forms.Button()
        Me.p_web_site_administrator = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.o_web_site_site_management = New System.Windows.Forms.GroupBox()
        Me.b_web_site_document_list = New System.Windows.Forms.Button()
        Me.b_web_site_view_list = New System.Windows.Forms.Button()
        Me.o_web_site_account_web_pages = New System.Windows.Forms.GroupBox()
        Me.b_web_site_billing = New System.Windows.Forms.Button()
        Me.b_web_site_account_status = New System.Windows.Forms.Button()
        Me.b_web_site_my_account = New System.Windows.Forms.Button()
        Me.o_tabs_login = New System.Windows.Forms.TabPage()
        Me.p_login = New System.Windows.Forms.Panel()
        Me.bb_request_my_account = New System.Windows.Forms.Button()
        Me.bb_request_demo_account = New System.Windows.Forms.Button()
        Me.l_site_name = New System.Windows.Forms.Label()
        Me.i_security_code = New System.Windows.Forms.TextBox()
        Me.b_deactivate_2_disabled = New System.Windows.Forms.PictureBox()
        Me.b_send_password_2 = New System.Windows.Forms.PictureBox()
        Me.b_send_password = New System.Windows.Forms.Button()
        Me.b_deactivate_2 = New System.Windows.Forms.PictureBox()
        Me.b_login_2 = New System.Windows.Forms.PictureBox()
        Me.l_license_error = New System.Windows.Forms.Label()
        Me.b_deactivate = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.l_account_info = New System.Windows.Forms.Label()
        Me.b_login = New System.Windows.Forms.Button()
        Me.i_account_id = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.i_name = New System.Windows.Forms.TextBox()
        Me.i_account_password = New System.Windows.Forms.TextBox()
        Me.l_name = New System.Windows.Forms.Label()
        Me.i_site_id = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.l_box_validation_status = New System.Windows.Forms.Label()
        Me.l_box_validation = New System.Windows.Forms.Label()
        Me.l_box_api_key = New System.Windows.Forms.Label()
        Me.o_box_api_key = New System.Windows.Forms.TextBox()
        Me.l_box_login = New System.Windows.Forms.Label()
        Me.o_box_login = New System.Windows.Forms.TextBox()
        Me.l_box_password = New System.Windows.Forms.Label()
        Me.o_box_password = New System.Windows.Forms.TextBox()
        Me.b_box_account_validation = New System.Windows.Forms.Button()
        Me.i_use_my_box_account = New System.Windows.Forms.CheckBox()
        Me.o_previous_profile_folder = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.o_box_mydocpublisher_folder_id = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.o_box_account_disk_used = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.o_box_account_disk_available = New System.Windows.Forms.TextBox()
        Me.o_box_account_files = New System.Windows.Forms.ComboBox()
        Me.b_refresh_count = New System.Windows.Forms.Button()
        Me.i_queue = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.o_profile_changed = New System.Windows.Forms.CheckBox()
        Me.o_setup_has_changed = New System.Windows.Forms.CheckBox()
        Me.o_status = New System.Windows.Forms.StatusStrip()
        Me.t_folder_monitor = New System.Windows.Forms.Timer(Me.components)
        Me.i_category_approval_list = New System.Windows.Forms.DataGridView()
        Me.requires_approval = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.approver = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pending_review = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.o_login_sw = New System.Windows.Forms.CheckBox()
        Me.o_login_credentials_changed = New System.Windows.Forms.CheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.o_box_authorization_ticket = New System.Windows.Forms.TextBox()
        Me.o_tabs.SuspendLayout()
        Me.o_tabs_profiles.SuspendLayout()
        Me.p_profiles.SuspendLayout()
        CType(Me.b_profile_delete_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_profile_update_normal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_profile_update_changed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.o_tabs_delete.SuspendLayout()
        Me.p_delete.SuspendLayout()
        CType(Me.b_delete_document_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.o_tabs_setup.SuspendLayout()
        Me.p_setup.SuspendLayout()
        CType(Me.b_setup_update_normal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_setup_update_changed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.o_process.SuspendLayout()
        Me.p_process.SuspendLayout()
        Me.p_process_manual.SuspendLayout()
        CType(Me.b_process_manual_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.p_process_auto.SuspendLayout()
        CType(Me.b_folder_monitor_on_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_folder_monitor_off_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.o_tabs_web_site.SuspendLayout()
        Me.p_web_site_contributor.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.p_web_site_administrator.SuspendLayout()
        Me.o_web_site_site_management.SuspendLayout()
        Me.o_web_site_account_web_pages.SuspendLayout()
        Me.o_tabs_login.SuspendLayout()
        Me.p_login.SuspendLayout()
        CType(Me.b_deactivate_2_disabled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_send_password_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_deactivate_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b_login_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.i_category_approval_list, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'o_source_info
        '
        Me.o_source_info.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Folder, Me.Category, Me.Filter, Me.RequireApproval, Me.ApprovalEmail, Me.FileSizeLimit, Me.DisplayStart, Me.DisplayEnd})
        Me.o_source_info.FullRowSelect = True
        Me.o_source_info.GridLines = True
        Me.o_source_info.Location = New System.Drawing.Point(25, 610)
        Me.o_source_info.Name = "o_source_info"
        Me.o_source_info.Size = New System.Drawing.Size(631, 106)
        Me.o_source_info.TabIndex = 0
        Me.o_source_info.UseCompatibleStateImageBehavior = False
        Me.o_source_info.View = System.Windows.Forms.View.Details
        Me.o_source_info.Visible = False
        '
        'Folder
        '
        Me.Folder.Text = "Folder"
        '
        'Category
        '
        Me.Category.Text = "Category"
        Me.Category.Width = 82
        '
        'Filter
        '
        Me.Filter.Text = "Filter"
        Me.Filter.Width = 125
        '
        'RequireApproval
        '
        Me.RequireApproval.Text = "Require Approval"
        Me.RequireApproval.Width = 94
        '
        'ApprovalEmail
        '
        Me.ApprovalEmail.Text = "ApprovalEmail"
        Me.ApprovalEmail.Width = 66
        '
        'FileSizeLimit
        '
        Me.FileSizeLimit.Text = "File Size Limit"
        '
        'DisplayStart
        '
        Me.DisplayStart.Text = "Display Start"
        '
        'DisplayEnd
        '
        Me.DisplayEnd.Text = "Display End"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(68, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Source Folder"
        '
        'i_src_folder
        '
        Me.i_src_folder.Location = New System.Drawing.Point(144, 67)
        Me.i_src_folder.Name = "i_src_folder"
        Me.i_src_folder.ReadOnly = True
        Me.i_src_folder.Size = New System.Drawing.Size(342, 20)
        Me.i_src_folder.TabIndex = 4
        '
        'b_select_upload_folder
        '
        Me.b_select_upload_folder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_select_upload_folder.Location = New System.Drawing.Point(492, 66)
        Me.b_select_upload_folder.Name = "b_select_upload_folder"
        Me.b_select_upload_folder.Size = New System.Drawing.Size(27, 23)
        Me.b_select_upload_folder.TabIndex = 5
        Me.b_select_upload_folder.Text = "..."
        Me.b_select_upload_folder.UseVisualStyleBackColor = True
        '
        'i_category
        '
        Me.i_category.FormattingEnabled = True
        Me.i_category.Location = New System.Drawing.Point(144, 40)
        Me.i_category.Name = "i_category"
        Me.i_category.Size = New System.Drawing.Size(234, 21)
        Me.i_category.Sorted = True
        Me.i_category.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(93, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Category"
        '
        'o_file_filter
        '
        Me.o_file_filter.Location = New System.Drawing.Point(97, 504)
        Me.o_file_filter.Name = "o_file_filter"
        Me.o_file_filter.Size = New System.Drawing.Size(342, 20)
        Me.o_file_filter.TabIndex = 6
        Me.o_file_filter.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 507)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "File Name Filter"
        Me.Label3.Visible = False
        '
        'b_profile_update
        '
        Me.b_profile_update.Location = New System.Drawing.Point(147, 248)
        Me.b_profile_update.Name = "b_profile_update"
        Me.b_profile_update.Size = New System.Drawing.Size(223, 58)
        Me.b_profile_update.TabIndex = 15
        Me.b_profile_update.Text = "Add/Update This Profile"
        Me.b_profile_update.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 586)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "File Size Limit"
        Me.Label6.Visible = False
        '
        'o_file_size_limit
        '
        Me.o_file_size_limit.FormattingEnabled = True
        Me.o_file_size_limit.Location = New System.Drawing.Point(97, 583)
        Me.o_file_size_limit.Name = "o_file_size_limit"
        Me.o_file_size_limit.Size = New System.Drawing.Size(64, 21)
        Me.o_file_size_limit.TabIndex = 13
        Me.o_file_size_limit.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(76, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Start Display"
        '
        'i_display_start
        '
        Me.i_display_start.FormattingEnabled = True
        Me.i_display_start.Location = New System.Drawing.Point(144, 136)
        Me.i_display_start.Name = "i_display_start"
        Me.i_display_start.Size = New System.Drawing.Size(234, 21)
        Me.i_display_start.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(76, 167)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Stop Display"
        '
        'i_display_end
        '
        Me.i_display_end.FormattingEnabled = True
        Me.i_display_end.Location = New System.Drawing.Point(144, 163)
        Me.i_display_end.Name = "i_display_end"
        Me.i_display_end.Size = New System.Drawing.Size(234, 21)
        Me.i_display_end.TabIndex = 10
        '
        'i_display_start_date
        '
        Me.i_display_start_date.Location = New System.Drawing.Point(527, 139)
        Me.i_display_start_date.Name = "i_display_start_date"
        Me.i_display_start_date.Size = New System.Drawing.Size(200, 20)
        Me.i_display_start_date.TabIndex = 9
        Me.i_display_start_date.Visible = False
        '
        'l_display_start_date
        '
        Me.l_display_start_date.AutoSize = True
        Me.l_display_start_date.Location = New System.Drawing.Point(424, 143)
        Me.l_display_start_date.Name = "l_display_start_date"
        Me.l_display_start_date.Size = New System.Drawing.Size(100, 13)
        Me.l_display_start_date.TabIndex = 20
        Me.l_display_start_date.Text = "Select a Start Date:"
        Me.l_display_start_date.Visible = False
        '
        'l_display_end_date
        '
        Me.l_display_end_date.AutoSize = True
        Me.l_display_end_date.Location = New System.Drawing.Point(421, 166)
        Me.l_display_end_date.Name = "l_display_end_date"
        Me.l_display_end_date.Size = New System.Drawing.Size(103, 13)
        Me.l_display_end_date.TabIndex = 22
        Me.l_display_end_date.Text = "Select an End Date:"
        Me.l_display_end_date.Visible = False
        '
        'i_display_end_date
        '
        Me.i_display_end_date.Location = New System.Drawing.Point(527, 163)
        Me.i_display_end_date.Name = "i_display_end_date"
        Me.i_display_end_date.Size = New System.Drawing.Size(200, 20)
        Me.i_display_end_date.TabIndex = 11
        Me.i_display_end_date.Visible = False
        '
        'b_duplicate_category
        '
        Me.b_duplicate_category.Location = New System.Drawing.Point(294, 581)
        Me.b_duplicate_category.Name = "b_duplicate_category"
        Me.b_duplicate_category.Size = New System.Drawing.Size(145, 23)
        Me.b_duplicate_category.TabIndex = 23
        Me.b_duplicate_category.Text = "Duplicate This Category"
        Me.b_duplicate_category.UseVisualStyleBackColor = True
        Me.b_duplicate_category.Visible = False
        '
        'b_profile_folder
        '
        Me.b_profile_folder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_profile_folder.Location = New System.Drawing.Point(661, 86)
        Me.b_profile_folder.Name = "b_profile_folder"
        Me.b_profile_folder.Size = New System.Drawing.Size(27, 23)
        Me.b_profile_folder.TabIndex = 26
        Me.b_profile_folder.Text = "..."
        Me.b_profile_folder.UseVisualStyleBackColor = True
        '
        'i_profile_folder
        '
        Me.i_profile_folder.Location = New System.Drawing.Point(155, 87)
        Me.i_profile_folder.Name = "i_profile_folder"
        Me.i_profile_folder.ReadOnly = True
        Me.i_profile_folder.Size = New System.Drawing.Size(500, 20)
        Me.i_profile_folder.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(84, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Profile Folder"
        '
        'b_profile_delete
        '
        Me.b_profile_delete.Enabled = False
        Me.b_profile_delete.Location = New System.Drawing.Point(376, 248)
        Me.b_profile_delete.Name = "b_profile_delete"
        Me.b_profile_delete.Size = New System.Drawing.Size(247, 58)
        Me.b_profile_delete.TabIndex = 16
        Me.b_profile_delete.Text = "Delete This Profile"
        Me.b_profile_delete.UseVisualStyleBackColor = True
        '
        'o_tabs
        '
        Me.o_tabs.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.o_tabs.Controls.Add(Me.o_tabs_profiles)
        Me.o_tabs.Controls.Add(Me.o_tabs_delete)
        Me.o_tabs.Controls.Add(Me.o_tabs_setup)
        Me.o_tabs.Controls.Add(Me.o_process)
        Me.o_tabs.Controls.Add(Me.o_tabs_web_site)
        Me.o_tabs.Controls.Add(Me.o_tabs_login)
        Me.o_tabs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.o_tabs.Location = New System.Drawing.Point(0, 0)
        Me.o_tabs.Name = "o_tabs"
        Me.o_tabs.SelectedIndex = 0
        Me.o_tabs.Size = New System.Drawing.Size(775, 390)
        Me.o_tabs.TabIndex = 35
        '
        'o_tabs_profiles
        '
        Me.o_tabs_profiles.Controls.Add(Me.p_profiles)
        Me.o_tabs_profiles.Location = New System.Drawing.Point(4, 25)
        Me.o_tabs_profiles.Name = "o_tabs_profiles"
        Me.o_tabs_profiles.Padding = New System.Windows.Forms.Padding(3)
        Me.o_tabs_profiles.Size = New System.Drawing.Size(767, 361)
        Me.o_tabs_profiles.TabIndex = 0
        Me.o_tabs_profiles.Text = "Profiles"
        Me.o_tabs_profiles.UseVisualStyleBackColor = True
        '
        'p_profiles
        '
        Me.p_profiles.Controls.Add(Me.i_sync_folder_text)
        Me.p_profiles.Controls.Add(Me.Label29)
        Me.p_profiles.Controls.Add(Me.i_file_type_filter)
        Me.p_profiles.Controls.Add(Me.o_category_select)
        Me.p_profiles.Controls.Add(Me.i_sync_folder)
        Me.p_profiles.Controls.Add(Me.b_profile_delete_2)
        Me.p_profiles.Controls.Add(Me.b_profile_update_normal)
        Me.p_profiles.Controls.Add(Me.b_profile_update_changed)
        Me.p_profiles.Controls.Add(Me.Label10)
        Me.p_profiles.Controls.Add(Me.l_approval_email_address)
        Me.p_profiles.Controls.Add(Me.i_approval_email_address)
        Me.p_profiles.Controls.Add(Me.l_profile_delete_folder)
        Me.p_profiles.Controls.Add(Me.i_delete_folder)
        Me.p_profiles.Controls.Add(Me.b_select_delete_folder)
        Me.p_profiles.Controls.Add(Me.b_profile_update)
        Me.p_profiles.Controls.Add(Me.i_category)
        Me.p_profiles.Controls.Add(Me.b_profile_delete)
        Me.p_profiles.Controls.Add(Me.Label1)
        Me.p_profiles.Controls.Add(Me.i_src_folder)
        Me.p_profiles.Controls.Add(Me.Label8)
        Me.p_profiles.Controls.Add(Me.b_select_upload_folder)
        Me.p_profiles.Controls.Add(Me.l_display_start_date)
        Me.p_profiles.Controls.Add(Me.Label2)
        Me.p_profiles.Controls.Add(Me.i_display_end)
        Me.p_profiles.Controls.Add(Me.i_display_start_date)
        Me.p_profiles.Controls.Add(Me.i_display_end_date)
        Me.p_profiles.Controls.Add(Me.i_display_start)
        Me.p_profiles.Controls.Add(Me.Label7)
        Me.p_profiles.Controls.Add(Me.l_display_end_date)
        Me.p_profiles.Enabled = False
        Me.p_profiles.Location = New System.Drawing.Point(10, 10)
        Me.p_profiles.Name = "p_profiles"
        Me.p_profiles.Size = New System.Drawing.Size(747, 341)
        Me.p_profiles.TabIndex = 28
        '
        'i_sync_folder_text
        '
        Me.i_sync_folder_text.AutoSize = True
        Me.i_sync_folder_text.Location = New System.Drawing.Point(163, 92)
        Me.i_sync_folder_text.Name = "i_sync_folder_text"
        Me.i_sync_folder_text.Size = New System.Drawing.Size(73, 13)
        Me.i_sync_folder_text.TabIndex = 6
        Me.i_sync_folder_text.Text = "Source Folder"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(67, 113)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(75, 13)
        Me.Label29.TabIndex = 71
        Me.Label29.Text = "File Type Filter"
        '
        'i_file_type_filter
        '
        Me.i_file_type_filter.Location = New System.Drawing.Point(144, 110)
        Me.i_file_type_filter.Name = "i_file_type_filter"
        Me.i_file_type_filter.Size = New System.Drawing.Size(342, 20)
        Me.i_file_type_filter.TabIndex = 7
        '
        'o_category_select
        '
        Me.o_category_select.AutoSize = True
        Me.o_category_select.Location = New System.Drawing.Point(384, 42)
        Me.o_category_select.Name = "o_category_select"
        Me.o_category_select.Size = New System.Drawing.Size(82, 17)
        Me.o_category_select.TabIndex = 69
        Me.o_category_select.Text = "Sync Folder"
        Me.o_category_select.UseVisualStyleBackColor = True
        Me.o_category_select.Visible = False
        '
        'i_sync_folder
        '
        Me.i_sync_folder.AutoSize = True
        Me.i_sync_folder.Location = New System.Drawing.Point(146, 91)
        Me.i_sync_folder.Name = "i_sync_folder"
        Me.i_sync_folder.Size = New System.Drawing.Size(15, 14)
        Me.i_sync_folder.TabIndex = 6
        Me.i_sync_folder.UseVisualStyleBackColor = True
        '
        'b_profile_delete_2
        '
        Me.b_profile_delete_2.BackColor = System.Drawing.SystemColors.Control
        Me.b_profile_delete_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_profile_delete_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_profile_delete_2.Image = CType(resources.GetObject("b_profile_delete_2.Image"), System.Drawing.Image)
        Me.b_profile_delete_2.Location = New System.Drawing.Point(381, 253)
        Me.b_profile_delete_2.Name = "b_profile_delete_2"
        Me.b_profile_delete_2.Size = New System.Drawing.Size(237, 48)
        Me.b_profile_delete_2.TabIndex = 67
        Me.b_profile_delete_2.TabStop = False
        '
        'b_profile_update_normal
        '
        Me.b_profile_update_normal.BackColor = System.Drawing.SystemColors.Control
        Me.b_profile_update_normal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_profile_update_normal.Cursor = System.Windows.Forms.Cursors.No
        Me.b_profile_update_normal.Image = CType(resources.GetObject("b_profile_update_normal.Image"), System.Drawing.Image)
        Me.b_profile_update_normal.Location = New System.Drawing.Point(152, 253)
        Me.b_profile_update_normal.Name = "b_profile_update_normal"
        Me.b_profile_update_normal.Size = New System.Drawing.Size(213, 48)
        Me.b_profile_update_normal.TabIndex = 65
        Me.b_profile_update_normal.TabStop = False
        '
        'b_profile_update_changed
        '
        Me.b_profile_update_changed.BackColor = System.Drawing.SystemColors.Control
        Me.b_profile_update_changed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_profile_update_changed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_profile_update_changed.Image = CType(resources.GetObject("b_profile_update_changed.Image"), System.Drawing.Image)
        Me.b_profile_update_changed.Location = New System.Drawing.Point(152, 253)
        Me.b_profile_update_changed.Name = "b_profile_update_changed"
        Me.b_profile_update_changed.Size = New System.Drawing.Size(213, 48)
        Me.b_profile_update_changed.TabIndex = 66
        Me.b_profile_update_changed.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(307, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 13)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "File Share Profile Configuration"
        '
        'l_approval_email_address
        '
        Me.l_approval_email_address.AutoSize = True
        Me.l_approval_email_address.Location = New System.Drawing.Point(64, 193)
        Me.l_approval_email_address.Name = "l_approval_email_address"
        Me.l_approval_email_address.Size = New System.Drawing.Size(77, 13)
        Me.l_approval_email_address.TabIndex = 32
        Me.l_approval_email_address.Text = "Approval Email"
        '
        'i_approval_email_address
        '
        Me.i_approval_email_address.Location = New System.Drawing.Point(144, 190)
        Me.i_approval_email_address.Name = "i_approval_email_address"
        Me.i_approval_email_address.Size = New System.Drawing.Size(342, 20)
        Me.i_approval_email_address.TabIndex = 12
        '
        'l_profile_delete_folder
        '
        Me.l_profile_delete_folder.AutoSize = True
        Me.l_profile_delete_folder.Location = New System.Drawing.Point(71, 220)
        Me.l_profile_delete_folder.Name = "l_profile_delete_folder"
        Me.l_profile_delete_folder.Size = New System.Drawing.Size(70, 13)
        Me.l_profile_delete_folder.TabIndex = 28
        Me.l_profile_delete_folder.Text = "Delete Folder"
        '
        'i_delete_folder
        '
        Me.i_delete_folder.Location = New System.Drawing.Point(144, 216)
        Me.i_delete_folder.Name = "i_delete_folder"
        Me.i_delete_folder.ReadOnly = True
        Me.i_delete_folder.Size = New System.Drawing.Size(342, 20)
        Me.i_delete_folder.TabIndex = 13
        '
        'b_select_delete_folder
        '
        Me.b_select_delete_folder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_select_delete_folder.Location = New System.Drawing.Point(492, 215)
        Me.b_select_delete_folder.Name = "b_select_delete_folder"
        Me.b_select_delete_folder.Size = New System.Drawing.Size(27, 23)
        Me.b_select_delete_folder.TabIndex = 14
        Me.b_select_delete_folder.Text = "..."
        Me.b_select_delete_folder.UseVisualStyleBackColor = True
        '
        'o_tabs_delete
        '
        Me.o_tabs_delete.Controls.Add(Me.p_delete)
        Me.o_tabs_delete.Location = New System.Drawing.Point(4, 25)
        Me.o_tabs_delete.Name = "o_tabs_delete"
        Me.o_tabs_delete.Size = New System.Drawing.Size(767, 361)
        Me.o_tabs_delete.TabIndex = 3
        Me.o_tabs_delete.Text = "Delete"
        Me.o_tabs_delete.UseVisualStyleBackColor = True
        '
        'p_delete
        '
        Me.p_delete.Controls.Add(Me.b_delete_document_2)
        Me.p_delete.Controls.Add(Me.l_delete_folder)
        Me.p_delete.Controls.Add(Me.Label31)
        Me.p_delete.Controls.Add(Me.l_original_source)
        Me.p_delete.Controls.Add(Me.Label36)
        Me.p_delete.Controls.Add(Me.l_owner)
        Me.p_delete.Controls.Add(Me.Label34)
        Me.p_delete.Controls.Add(Me.l_date_time_stamp)
        Me.p_delete.Controls.Add(Me.Label32)
        Me.p_delete.Controls.Add(Me.l_file_size)
        Me.p_delete.Controls.Add(Me.Label30)
        Me.p_delete.Controls.Add(Me.l_original_file_name)
        Me.p_delete.Controls.Add(Me.Label28)
        Me.p_delete.Controls.Add(Me.i_category_delete)
        Me.p_delete.Controls.Add(Me.Label27)
        Me.p_delete.Controls.Add(Me.Label13)
        Me.p_delete.Controls.Add(Me.Label12)
        Me.p_delete.Controls.Add(Me.b_refresh_uploaded_file_list)
        Me.p_delete.Controls.Add(Me.i_uploaded_file_list)
        Me.p_delete.Controls.Add(Me.Label4)
        Me.p_delete.Controls.Add(Me.b_delete_document)
        Me.p_delete.Enabled = False
        Me.p_delete.Location = New System.Drawing.Point(10, 10)
        Me.p_delete.Name = "p_delete"
        Me.p_delete.Size = New System.Drawing.Size(747, 341)
        Me.p_delete.TabIndex = 31
        '
        'b_delete_document_2
        '
        Me.b_delete_document_2.BackColor = System.Drawing.SystemColors.Control
        Me.b_delete_document_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_delete_document_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_delete_document_2.Image = CType(resources.GetObject("b_delete_document_2.Image"), System.Drawing.Image)
        Me.b_delete_document_2.Location = New System.Drawing.Point(171, 250)
        Me.b_delete_document_2.Name = "b_delete_document_2"
        Me.b_delete_document_2.Size = New System.Drawing.Size(404, 48)
        Me.b_delete_document_2.TabIndex = 72
        Me.b_delete_document_2.TabStop = False
        '
        'l_delete_folder
        '
        Me.l_delete_folder.AutoSize = True
        Me.l_delete_folder.Location = New System.Drawing.Point(166, 315)
        Me.l_delete_folder.Name = "l_delete_folder"
        Me.l_delete_folder.Size = New System.Drawing.Size(27, 13)
        Me.l_delete_folder.TabIndex = 71
        Me.l_delete_folder.Text = "N/A"
        Me.l_delete_folder.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(90, 315)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 13)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "Delete Folder"
        Me.Label31.Visible = False
        '
        'l_original_source
        '
        Me.l_original_source.AutoSize = True
        Me.l_original_source.Location = New System.Drawing.Point(166, 221)
        Me.l_original_source.Name = "l_original_source"
        Me.l_original_source.Size = New System.Drawing.Size(27, 13)
        Me.l_original_source.TabIndex = 69
        Me.l_original_source.Text = "N/A"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(81, 221)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(79, 13)
        Me.Label36.TabIndex = 68
        Me.Label36.Text = "Original Source"
        '
        'l_owner
        '
        Me.l_owner.AutoSize = True
        Me.l_owner.Location = New System.Drawing.Point(167, 198)
        Me.l_owner.Name = "l_owner"
        Me.l_owner.Size = New System.Drawing.Size(27, 13)
        Me.l_owner.TabIndex = 67
        Me.l_owner.Text = "N/A"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(123, 198)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(38, 13)
        Me.Label34.TabIndex = 66
        Me.Label34.Text = "Owner"
        '
        'l_date_time_stamp
        '
        Me.l_date_time_stamp.AutoSize = True
        Me.l_date_time_stamp.Location = New System.Drawing.Point(166, 175)
        Me.l_date_time_stamp.Name = "l_date_time_stamp"
        Me.l_date_time_stamp.Size = New System.Drawing.Size(27, 13)
        Me.l_date_time_stamp.TabIndex = 65
        Me.l_date_time_stamp.Text = "N/A"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(69, 175)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(91, 13)
        Me.Label32.TabIndex = 64
        Me.Label32.Text = "Date/Time Stamp"
        '
        'l_file_size
        '
        Me.l_file_size.AutoSize = True
        Me.l_file_size.Location = New System.Drawing.Point(166, 153)
        Me.l_file_size.Name = "l_file_size"
        Me.l_file_size.Size = New System.Drawing.Size(27, 13)
        Me.l_file_size.TabIndex = 63
        Me.l_file_size.Text = "N/A"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(87, 153)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 13)
        Me.Label30.TabIndex = 62
        Me.Label30.Text = "MDP File Size"
        '
        'l_original_file_name
        '
        Me.l_original_file_name.AutoSize = True
        Me.l_original_file_name.Location = New System.Drawing.Point(166, 130)
        Me.l_original_file_name.Name = "l_original_file_name"
        Me.l_original_file_name.Size = New System.Drawing.Size(27, 13)
        Me.l_original_file_name.TabIndex = 61
        Me.l_original_file_name.Text = "N/A"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(68, 130)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(92, 13)
        Me.Label28.TabIndex = 60
        Me.Label28.Text = "Original File Name"
        '
        'i_category_delete
        '
        Me.i_category_delete.FormattingEnabled = True
        Me.i_category_delete.Location = New System.Drawing.Point(163, 71)
        Me.i_category_delete.Name = "i_category_delete"
        Me.i_category_delete.Size = New System.Drawing.Size(234, 21)
        Me.i_category_delete.TabIndex = 58
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(112, 75)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 13)
        Me.Label27.TabIndex = 59
        Me.Label27.Text = "Category"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(302, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(148, 13)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "File Share Document Deletion"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(197, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(352, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "To Delete a document, select from one of the previously uploaded entries"
        '
        'b_refresh_uploaded_file_list
        '
        Me.b_refresh_uploaded_file_list.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_refresh_uploaded_file_list.Location = New System.Drawing.Point(542, 125)
        Me.b_refresh_uploaded_file_list.Name = "b_refresh_uploaded_file_list"
        Me.b_refresh_uploaded_file_list.Size = New System.Drawing.Size(101, 23)
        Me.b_refresh_uploaded_file_list.TabIndex = 37
        Me.b_refresh_uploaded_file_list.Text = "Refresh File List"
        Me.b_refresh_uploaded_file_list.UseVisualStyleBackColor = True
        '
        'i_uploaded_file_list
        '
        Me.i_uploaded_file_list.FormattingEnabled = True
        Me.i_uploaded_file_list.Location = New System.Drawing.Point(163, 98)
        Me.i_uploaded_file_list.Name = "i_uploaded_file_list"
        Me.i_uploaded_file_list.Size = New System.Drawing.Size(480, 21)
        Me.i_uploaded_file_list.TabIndex = 35
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(83, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "Uploaded Files"
        '
        'b_delete_document
        '
        Me.b_delete_document.Location = New System.Drawing.Point(166, 245)
        Me.b_delete_document.Name = "b_delete_document"
        Me.b_delete_document.Size = New System.Drawing.Size(414, 58)
        Me.b_delete_document.TabIndex = 27
        Me.b_delete_document.Text = "Delete This Document"
        Me.b_delete_document.UseVisualStyleBackColor = True
        '
        'o_tabs_setup
        '
        Me.o_tabs_setup.Controls.Add(Me.p_setup)
        Me.o_tabs_setup.Controls.Add(Me.Label16)
        Me.o_tabs_setup.Location = New System.Drawing.Point(4, 25)
        Me.o_tabs_setup.Name = "o_tabs_setup"
        Me.o_tabs_setup.Padding = New System.Windows.Forms.Padding(3)
        Me.o_tabs_setup.Size = New System.Drawing.Size(767, 361)
        Me.o_tabs_setup.TabIndex = 1
        Me.o_tabs_setup.Text = "Setup"
        Me.o_tabs_setup.UseVisualStyleBackColor = True
        '
        'p_setup
        '
        Me.p_setup.Controls.Add(Me.b_setup_update_normal)
        Me.p_setup.Controls.Add(Me.b_setup_update_changed)
        Me.p_setup.Controls.Add(Me.Label14)
        Me.p_setup.Controls.Add(Me.i_profile_folder)
        Me.p_setup.Controls.Add(Me.b_profile_folder)
        Me.p_setup.Controls.Add(Me.Label11)
        Me.p_setup.Controls.Add(Me.b_save_setup)
        Me.p_setup.Enabled = False
        Me.p_setup.Location = New System.Drawing.Point(10, 10)
        Me.p_setup.Name = "p_setup"
        Me.p_setup.Size = New System.Drawing.Size(747, 341)
        Me.p_setup.TabIndex = 30
        '
        'b_setup_update_normal
        '
        Me.b_setup_update_normal.BackColor = System.Drawing.SystemColors.Control
        Me.b_setup_update_normal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_setup_update_normal.Cursor = System.Windows.Forms.Cursors.No
        Me.b_setup_update_normal.Image = CType(resources.GetObject("b_setup_update_normal.Image"), System.Drawing.Image)
        Me.b_setup_update_normal.Location = New System.Drawing.Point(269, 213)
        Me.b_setup_update_normal.Name = "b_setup_update_normal"
        Me.b_setup_update_normal.Size = New System.Drawing.Size(220, 48)
        Me.b_setup_update_normal.TabIndex = 65
        Me.b_setup_update_normal.TabStop = False
        '
        'b_setup_update_changed
        '
        Me.b_setup_update_changed.BackColor = System.Drawing.SystemColors.Control
        Me.b_setup_update_changed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_setup_update_changed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_setup_update_changed.Image = CType(resources.GetObject("b_setup_update_changed.Image"), System.Drawing.Image)
        Me.b_setup_update_changed.Location = New System.Drawing.Point(269, 213)
        Me.b_setup_update_changed.Name = "b_setup_update_changed"
        Me.b_setup_update_changed.Size = New System.Drawing.Size(220, 48)
        Me.b_setup_update_changed.TabIndex = 66
        Me.b_setup_update_changed.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(317, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 13)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "Setup Configuration"
        '
        'b_save_setup
        '
        Me.b_save_setup.Location = New System.Drawing.Point(264, 208)
        Me.b_save_setup.Name = "b_save_setup"
        Me.b_save_setup.Size = New System.Drawing.Size(230, 58)
        Me.b_save_setup.TabIndex = 31
        Me.b_save_setup.Text = "Save Setup"
        Me.b_save_setup.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(40, 280)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 13)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "Previous Profile Folder"
        '
        'o_process
        '
        Me.o_process.Controls.Add(Me.p_process)
        Me.o_process.Location = New System.Drawing.Point(4, 25)
        Me.o_process.Name = "o_process"
        Me.o_process.Padding = New System.Windows.Forms.Padding(3)
        Me.o_process.Size = New System.Drawing.Size(767, 361)
        Me.o_process.TabIndex = 4
        Me.o_process.Text = "Process Documents"
        Me.o_process.UseVisualStyleBackColor = True
        '
        'p_process
        '
        Me.p_process.Controls.Add(Me.p_process_manual)
        Me.p_process.Controls.Add(Me.p_process_auto)
        Me.p_process.Controls.Add(Me.Label18)
        Me.p_process.Controls.Add(Me.Label15)
        Me.p_process.Location = New System.Drawing.Point(0, 10)
        Me.p_process.Name = "p_process"
        Me.p_process.Size = New System.Drawing.Size(767, 341)
        Me.p_process.TabIndex = 54
        '
        'p_process_manual
        '
        Me.p_process_manual.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.p_process_manual.Controls.Add(Me.b_process_manual_2)
        Me.p_process_manual.Controls.Add(Me.Label22)
        Me.p_process_manual.Controls.Add(Me.Label24)
        Me.p_process_manual.Controls.Add(Me.b_process_manual)
        Me.p_process_manual.Location = New System.Drawing.Point(386, 65)
        Me.p_process_manual.Name = "p_process_manual"
        Me.p_process_manual.Size = New System.Drawing.Size(375, 271)
        Me.p_process_manual.TabIndex = 66
        '
        'b_process_manual_2
        '
        Me.b_process_manual_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_process_manual_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_process_manual_2.Image = CType(resources.GetObject("b_process_manual_2.Image"), System.Drawing.Image)
        Me.b_process_manual_2.Location = New System.Drawing.Point(71, 128)
        Me.b_process_manual_2.Name = "b_process_manual_2"
        Me.b_process_manual_2.Size = New System.Drawing.Size(239, 48)
        Me.b_process_manual_2.TabIndex = 78
        Me.b_process_manual_2.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(52, 49)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(272, 13)
        Me.Label22.TabIndex = 69
        Me.Label22.Text = "To process documents manually, click the button below."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(80, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(175, 13)
        Me.Label24.TabIndex = 68
        Me.Label24.Text = "Manual Document Processing"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'b_process_manual
        '
        Me.b_process_manual.Location = New System.Drawing.Point(66, 123)
        Me.b_process_manual.Name = "b_process_manual"
        Me.b_process_manual.Size = New System.Drawing.Size(249, 58)
        Me.b_process_manual.TabIndex = 51
        Me.b_process_manual.Text = "Process && Upload Documents Now"
        Me.b_process_manual.UseVisualStyleBackColor = True
        '
        'p_process_auto
        '
        Me.p_process_auto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.p_process_auto.Controls.Add(Me.b_folder_monitor_on_2)
        Me.p_process_auto.Controls.Add(Me.l_turn_folder_monitoring_on)
        Me.p_process_auto.Controls.Add(Me.Label20)
        Me.p_process_auto.Controls.Add(Me.Label19)
        Me.p_process_auto.Controls.Add(Me.i_monitor_interval)
        Me.p_process_auto.Controls.Add(Me.b_folder_monitor_off_2)
        Me.p_process_auto.Controls.Add(Me.b_folder_monitor)
        Me.p_process_auto.Location = New System.Drawing.Point(6, 65)
        Me.p_process_auto.Name = "p_process_auto"
        Me.p_process_auto.Size = New System.Drawing.Size(375, 271)
        Me.p_process_auto.TabIndex = 65
        '
        'b_folder_monitor_on_2
        '
        Me.b_folder_monitor_on_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_folder_monitor_on_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_folder_monitor_on_2.Image = CType(resources.GetObject("b_folder_monitor_on_2.Image"), System.Drawing.Image)
        Me.b_folder_monitor_on_2.Location = New System.Drawing.Point(32, 129)
        Me.b_folder_monitor_on_2.Name = "b_folder_monitor_on_2"
        Me.b_folder_monitor_on_2.Size = New System.Drawing.Size(308, 48)
        Me.b_folder_monitor_on_2.TabIndex = 77
        Me.b_folder_monitor_on_2.TabStop = False
        '
        'l_turn_folder_monitoring_on
        '
        Me.l_turn_folder_monitoring_on.AutoSize = True
        Me.l_turn_folder_monitoring_on.Location = New System.Drawing.Point(39, 49)
        Me.l_turn_folder_monitoring_on.Name = "l_turn_folder_monitoring_on"
        Me.l_turn_folder_monitoring_on.Size = New System.Drawing.Size(291, 13)
        Me.l_turn_folder_monitoring_on.TabIndex = 66
        Me.l_turn_folder_monitoring_on.Text = "Select the interval and click the button to turn monitoring on."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(107, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(165, 13)
        Me.Label20.TabIndex = 66
        Me.Label20.Text = "Automatic Folder Monitoring"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(103, 199)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(42, 13)
        Me.Label19.TabIndex = 64
        Me.Label19.Text = "Interval"
        '
        'i_monitor_interval
        '
        Me.i_monitor_interval.FormattingEnabled = True
        Me.i_monitor_interval.Location = New System.Drawing.Point(148, 195)
        Me.i_monitor_interval.Name = "i_monitor_interval"
        Me.i_monitor_interval.Size = New System.Drawing.Size(80, 21)
        Me.i_monitor_interval.TabIndex = 63
        '
        'b_folder_monitor_off_2
        '
        Me.b_folder_monitor_off_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_folder_monitor_off_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_folder_monitor_off_2.Image = CType(resources.GetObject("b_folder_monitor_off_2.Image"), System.Drawing.Image)
        Me.b_folder_monitor_off_2.Location = New System.Drawing.Point(32, 129)
        Me.b_folder_monitor_off_2.Name = "b_folder_monitor_off_2"
        Me.b_folder_monitor_off_2.Size = New System.Drawing.Size(308, 48)
        Me.b_folder_monitor_off_2.TabIndex = 78
        Me.b_folder_monitor_off_2.TabStop = False
        '
        'b_folder_monitor
        '
        Me.b_folder_monitor.Location = New System.Drawing.Point(27, 124)
        Me.b_folder_monitor.Name = "b_folder_monitor"
        Me.b_folder_monitor.Size = New System.Drawing.Size(318, 58)
        Me.b_folder_monitor.TabIndex = 61
        Me.b_folder_monitor.Text = "Turn Folder Monitor ON"
        Me.b_folder_monitor.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(291, 34)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(172, 13)
        Me.Label18.TabIndex = 60
        Me.Label18.Text = "(upload documents to the web site)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(321, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(119, 13)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "Process Documents"
        '
        'o_tabs_web_site
        '
        Me.o_tabs_web_site.Controls.Add(Me.p_web_site_contributor)
        Me.o_tabs_web_site.Controls.Add(Me.p_web_site_administrator)
        Me.o_tabs_web_site.Location = New System.Drawing.Point(4, 25)
        Me.o_tabs_web_site.Name = "o_tabs_web_site"
        Me.o_tabs_web_site.Size = New System.Drawing.Size(767, 361)
        Me.o_tabs_web_site.TabIndex = 5
        Me.o_tabs_web_site.Text = "Web Site"
        Me.o_tabs_web_site.UseVisualStyleBackColor = True
        '
        'p_web_site_contributor
        '
        Me.p_web_site_contributor.Controls.Add(Me.Label33)
        Me.p_web_site_contributor.Controls.Add(Me.GroupBox1)
        Me.p_web_site_contributor.Controls.Add(Me.GroupBox2)
        Me.p_web_site_contributor.Location = New System.Drawing.Point(10, 10)
        Me.p_web_site_contributor.Name = "p_web_site_contributor"
        Me.p_web_site_contributor.Size = New System.Drawing.Size(747, 341)
        Me.p_web_site_contributor.TabIndex = 56
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(141, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(451, 13)
        Me.Label33.TabIndex = 53
        Me.Label33.Text = "The following buttons will launch and display the various web pages for your web s" & _
    "ite account."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.b_web_site_view_list_contributor)
        Me.GroupBox1.Location = New System.Drawing.Point(375, 61)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(198, 111)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Site Management Web Pages"
        '
        'b_web_site_view_list_contributor
        '
        Me.b_web_site_view_list_contributor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_web_site_view_list_contributor.Location = New System.Drawing.Point(6, 19)
        Me.b_web_site_view_list_contributor.Name = "b_web_site_view_list_contributor"
        Me.b_web_site_view_list_contributor.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_view_list_contributor.TabIndex = 3
        Me.b_web_site_view_list_contributor.Text = "View List"
        Me.b_web_site_view_list_contributor.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.b_web_site_account_status_contributor)
        Me.GroupBox2.Controls.Add(Me.b_web_site_myaccount_contributor)
        Me.GroupBox2.Location = New System.Drawing.Point(156, 61)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(198, 111)
        Me.GroupBox2.TabIndex = 51
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Account Web Pages"
        '
        'b_web_site_account_status_contributor
        '
        Me.b_web_site_account_status_contributor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_web_site_account_status_contributor.Location = New System.Drawing.Point(6, 48)
        Me.b_web_site_account_status_contributor.Name = "b_web_site_account_status_contributor"
        Me.b_web_site_account_status_contributor.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_account_status_contributor.TabIndex = 2
        Me.b_web_site_account_status_contributor.Text = "Account Status"
        Me.b_web_site_account_status_contributor.UseVisualStyleBackColor = True
        '
        'b_web_site_myaccount_contributor
        '
        Me.b_web_site_myaccount_contributor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_web_site_myaccount_contributor.Location = New System.Drawing.Point(6, 19)
        Me.b_web_site_myaccount_contributor.Name = "b_web_site_myaccount_contributor"
        Me.b_web_site_myaccount_contributor.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_myaccount_contributor.TabIndex = 1
        Me.b_web_site_myaccount_contributor.Text = "My Account"
        Me.b_web_site_myaccount_contributor.UseVisualStyleBackColor = True
        '
        'p_web_site_administrator
        '
        Me.p_web_site_administrator.Controls.Add(Me.Label35)
        Me.p_web_site_administrator.Controls.Add(Me.o_web_site_site_management)
        Me.p_web_site_administrator.Controls.Add(Me.o_web_site_account_web_pages)
        Me.p_web_site_administrator.Location = New System.Drawing.Point(10, 10)
        Me.p_web_site_administrator.Name = "p_web_site_administrator"
        Me.p_web_site_administrator.Size = New System.Drawing.Size(747, 341)
        Me.p_web_site_administrator.TabIndex = 55
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(141, 17)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(451, 13)
        Me.Label35.TabIndex = 53
        Me.Label35.Text = "The following buttons will launch and display the various web pages for your web s" & _
    "ite account."
        '
        'o_web_site_site_management
        '
        Me.o_web_site_site_management.Controls.Add(Me.b_web_site_document_list)
        Me.o_web_site_site_management.Controls.Add(Me.b_web_site_view_list)
        Me.o_web_site_site_management.Location = New System.Drawing.Point(375, 61)
        Me.o_web_site_site_management.Name = "o_web_site_site_management"
        Me.o_web_site_site_management.Size = New System.Drawing.Size(198, 110)
        Me.o_web_site_site_management.TabIndex = 52
        Me.o_web_site_site_management.TabStop = False
        Me.o_web_site_site_management.Text = "Site Management Web Pages"
        '
        'b_web_site_document_list
        '
        Me.b_web_site_document_list.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_web_site_document_list.Location = New System.Drawing.Point(6, 48)
        Me.b_web_site_document_list.Name = "b_web_site_document_list"
        Me.b_web_site_document_list.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_document_list.TabIndex = 5
        Me.b_web_site_document_list.Text = "Document List"
        Me.b_web_site_document_list.UseVisualStyleBackColor = True
        '
        'b_web_site_view_list
        '
        Me.b_web_site_view_list.Location = New System.Drawing.Point(6, 19)
        Me.b_web_site_view_list.Name = "b_web_site_view_list"
        Me.b_web_site_view_list.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_view_list.TabIndex = 4
        Me.b_web_site_view_list.Text = "View List"
        Me.b_web_site_view_list.UseVisualStyleBackColor = True
        '
        'o_web_site_account_web_pages
        '
        Me.o_web_site_account_web_pages.Controls.Add(Me.b_web_site_billing)
        Me.o_web_site_account_web_pages.Controls.Add(Me.b_web_site_account_status)
        Me.o_web_site_account_web_pages.Controls.Add(Me.b_web_site_my_account)
        Me.o_web_site_account_web_pages.Location = New System.Drawing.Point(156, 61)
        Me.o_web_site_account_web_pages.Name = "o_web_site_account_web_pages"
        Me.o_web_site_account_web_pages.Size = New System.Drawing.Size(198, 110)
        Me.o_web_site_account_web_pages.TabIndex = 51
        Me.o_web_site_account_web_pages.TabStop = False
        Me.o_web_site_account_web_pages.Text = "Account Web Pages"
        '
        'b_web_site_billing
        '
        Me.b_web_site_billing.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_web_site_billing.Location = New System.Drawing.Point(6, 77)
        Me.b_web_site_billing.Name = "b_web_site_billing"
        Me.b_web_site_billing.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_billing.TabIndex = 3
        Me.b_web_site_billing.Text = "Billing"
        Me.b_web_site_billing.UseVisualStyleBackColor = True
        '
        'b_web_site_account_status
        '
        Me.b_web_site_account_status.Location = New System.Drawing.Point(6, 48)
        Me.b_web_site_account_status.Name = "b_web_site_account_status"
        Me.b_web_site_account_status.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_account_status.TabIndex = 2
        Me.b_web_site_account_status.Text = "Account Status"
        Me.b_web_site_account_status.UseVisualStyleBackColor = True
        '
        'b_web_site_my_account
        '
        Me.b_web_site_my_account.Location = New System.Drawing.Point(6, 19)
        Me.b_web_site_my_account.Name = "b_web_site_my_account"
        Me.b_web_site_my_account.Size = New System.Drawing.Size(183, 23)
        Me.b_web_site_my_account.TabIndex = 1
        Me.b_web_site_my_account.Text = "My Account"
        Me.b_web_site_my_account.UseVisualStyleBackColor = True
        '
        'o_tabs_login
        '
        Me.o_tabs_login.Controls.Add(Me.p_login)
        Me.o_tabs_login.Location = New System.Drawing.Point(4, 25)
        Me.o_tabs_login.Name = "o_tabs_login"
        Me.o_tabs_login.Padding = New System.Windows.Forms.Padding(3)
        Me.o_tabs_login.Size = New System.Drawing.Size(767, 361)
        Me.o_tabs_login.TabIndex = 2
        Me.o_tabs_login.Text = "Login"
        Me.o_tabs_login.UseVisualStyleBackColor = True
        '
        'p_login
        '
        Me.p_login.Controls.Add(Me.bb_request_my_account)
        Me.p_login.Controls.Add(Me.bb_request_demo_account)
        Me.p_login.Controls.Add(Me.l_site_name)
        Me.p_login.Controls.Add(Me.i_security_code)
        Me.p_login.Controls.Add(Me.b_deactivate_2_disabled)
        Me.p_login.Controls.Add(Me.b_send_password_2)
        Me.p_login.Controls.Add(Me.b_send_password)
        Me.p_login.Controls.Add(Me.b_deactivate_2)
        Me.p_login.Controls.Add(Me.b_login_2)
        Me.p_login.Controls.Add(Me.l_license_error)
        Me.p_login.Controls.Add(Me.b_deactivate)
        Me.p_login.Controls.Add(Me.Label9)
        Me.p_login.Controls.Add(Me.l_account_info)
        Me.p_login.Controls.Add(Me.b_login)
        Me.p_login.Controls.Add(Me.i_account_id)
        Me.p_login.Controls.Add(Me.Label25)
        Me.p_login.Controls.Add(Me.i_name)
        Me.p_login.Controls.Add(Me.i_account_password)
        Me.p_login.Controls.Add(Me.l_name)
        Me.p_login.Controls.Add(Me.i_site_id)
        Me.p_login.Controls.Add(Me.Label21)
        Me.p_login.Controls.Add(Me.Label23)
        Me.p_login.Location = New System.Drawing.Point(10, 10)
        Me.p_login.Name = "p_login"
        Me.p_login.Size = New System.Drawing.Size(747, 341)
        Me.p_login.TabIndex = 53
        '
        'bb_request_my_account
        '
        Me.bb_request_my_account.BackColor = System.Drawing.Color.Black
        Me.bb_request_my_account.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bb_request_my_account.ForeColor = System.Drawing.Color.White
        Me.bb_request_my_account.Location = New System.Drawing.Point(185, 204)
        Me.bb_request_my_account.Name = "bb_request_my_account"
        Me.bb_request_my_account.Size = New System.Drawing.Size(201, 23)
        Me.bb_request_my_account.TabIndex = 67
        Me.bb_request_my_account.Text = "Request My Account Information"
        Me.bb_request_my_account.UseVisualStyleBackColor = False
        '
        'bb_request_demo_account
        '
        Me.bb_request_demo_account.BackColor = System.Drawing.Color.Black
        Me.bb_request_demo_account.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bb_request_demo_account.ForeColor = System.Drawing.Color.White
        Me.bb_request_demo_account.Location = New System.Drawing.Point(392, 204)
        Me.bb_request_demo_account.Name = "bb_request_demo_account"
        Me.bb_request_demo_account.Size = New System.Drawing.Size(201, 23)
        Me.bb_request_demo_account.TabIndex = 68
        Me.bb_request_demo_account.Text = "Request Demo Account Information"
        Me.bb_request_demo_account.UseVisualStyleBackColor = False
        '
        'l_site_name
        '
        Me.l_site_name.AutoSize = True
        Me.l_site_name.Location = New System.Drawing.Point(380, 61)
        Me.l_site_name.Name = "l_site_name"
        Me.l_site_name.Size = New System.Drawing.Size(232, 13)
        Me.l_site_name.TabIndex = 80
        Me.l_site_name.Text = "                                                                           "
        '
        'i_security_code
        '
        Me.i_security_code.Location = New System.Drawing.Point(724, 307)
        Me.i_security_code.Name = "i_security_code"
        Me.i_security_code.Size = New System.Drawing.Size(10, 20)
        Me.i_security_code.TabIndex = 79
        Me.i_security_code.Visible = False
        '
        'b_deactivate_2_disabled
        '
        Me.b_deactivate_2_disabled.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_deactivate_2_disabled.Cursor = System.Windows.Forms.Cursors.No
        Me.b_deactivate_2_disabled.Image = CType(resources.GetObject("b_deactivate_2_disabled.Image"), System.Drawing.Image)
        Me.b_deactivate_2_disabled.Location = New System.Drawing.Point(466, 145)
        Me.b_deactivate_2_disabled.Name = "b_deactivate_2_disabled"
        Me.b_deactivate_2_disabled.Size = New System.Drawing.Size(169, 48)
        Me.b_deactivate_2_disabled.TabIndex = 78
        Me.b_deactivate_2_disabled.TabStop = False
        '
        'b_send_password_2
        '
        Me.b_send_password_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_send_password_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_send_password_2.Image = CType(resources.GetObject("b_send_password_2.Image"), System.Drawing.Image)
        Me.b_send_password_2.Location = New System.Drawing.Point(280, 145)
        Me.b_send_password_2.Name = "b_send_password_2"
        Me.b_send_password_2.Size = New System.Drawing.Size(169, 48)
        Me.b_send_password_2.TabIndex = 77
        Me.b_send_password_2.TabStop = False
        '
        'b_send_password
        '
        Me.b_send_password.Location = New System.Drawing.Point(275, 140)
        Me.b_send_password.Name = "b_send_password"
        Me.b_send_password.Size = New System.Drawing.Size(179, 58)
        Me.b_send_password.TabIndex = 65
        Me.b_send_password.Text = "Login"
        Me.b_send_password.UseVisualStyleBackColor = True
        '
        'b_deactivate_2
        '
        Me.b_deactivate_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_deactivate_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_deactivate_2.Image = CType(resources.GetObject("b_deactivate_2.Image"), System.Drawing.Image)
        Me.b_deactivate_2.Location = New System.Drawing.Point(466, 145)
        Me.b_deactivate_2.Name = "b_deactivate_2"
        Me.b_deactivate_2.Size = New System.Drawing.Size(169, 48)
        Me.b_deactivate_2.TabIndex = 70
        Me.b_deactivate_2.TabStop = False
        '
        'b_login_2
        '
        Me.b_login_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.b_login_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_login_2.Image = CType(resources.GetObject("b_login_2.Image"), System.Drawing.Image)
        Me.b_login_2.Location = New System.Drawing.Point(138, 145)
        Me.b_login_2.Name = "b_login_2"
        Me.b_login_2.Size = New System.Drawing.Size(125, 48)
        Me.b_login_2.TabIndex = 69
        Me.b_login_2.TabStop = False
        '
        'l_license_error
        '
        Me.l_license_error.AutoSize = True
        Me.l_license_error.ForeColor = System.Drawing.Color.Red
        Me.l_license_error.Location = New System.Drawing.Point(252, 23)
        Me.l_license_error.Name = "l_license_error"
        Me.l_license_error.Size = New System.Drawing.Size(283, 13)
        Me.l_license_error.TabIndex = 68
        Me.l_license_error.Text = "The Installed License Count Exceeds The Maximum Count"
        Me.l_license_error.Visible = False
        '
        'b_deactivate
        '
        Me.b_deactivate.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.b_deactivate.Location = New System.Drawing.Point(461, 140)
        Me.b_deactivate.Name = "b_deactivate"
        Me.b_deactivate.Size = New System.Drawing.Size(179, 58)
        Me.b_deactivate.TabIndex = 66
        Me.b_deactivate.Text = "Deactivate This Installed Version"
        Me.b_deactivate.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(236, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(314, 13)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "If you don't have your account information, see your Administrator"
        '
        'l_account_info
        '
        Me.l_account_info.AutoSize = True
        Me.l_account_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_account_info.Location = New System.Drawing.Point(174, 238)
        Me.l_account_info.Name = "l_account_info"
        Me.l_account_info.Size = New System.Drawing.Size(121, 13)
        Me.l_account_info.TabIndex = 53
        Me.l_account_info.Text = "Account Information"
        Me.l_account_info.Visible = False
        '
        'b_login
        '
        Me.b_login.Location = New System.Drawing.Point(133, 140)
        Me.b_login.Name = "b_login"
        Me.b_login.Size = New System.Drawing.Size(135, 58)
        Me.b_login.TabIndex = 64
        Me.b_login.Text = "6"
        Me.b_login.UseVisualStyleBackColor = True
        '
        'i_account_id
        '
        Me.i_account_id.Location = New System.Drawing.Point(234, 85)
        Me.i_account_id.MaximumSize = New System.Drawing.Size(350, 20)
        Me.i_account_id.Name = "i_account_id"
        Me.i_account_id.Size = New System.Drawing.Size(350, 20)
        Me.i_account_id.TabIndex = 61
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(162, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 13)
        Me.Label25.TabIndex = 47
        Me.Label25.Text = "Email Address"
        '
        'i_name
        '
        Me.i_name.Location = New System.Drawing.Point(234, 263)
        Me.i_name.Name = "i_name"
        Me.i_name.ReadOnly = True
        Me.i_name.Size = New System.Drawing.Size(350, 20)
        Me.i_name.TabIndex = 43
        Me.i_name.Visible = False
        '
        'i_account_password
        '
        Me.i_account_password.Location = New System.Drawing.Point(234, 110)
        Me.i_account_password.Name = "i_account_password"
        Me.i_account_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.i_account_password.Size = New System.Drawing.Size(140, 20)
        Me.i_account_password.TabIndex = 62
        '
        'l_name
        '
        Me.l_name.AutoSize = True
        Me.l_name.Location = New System.Drawing.Point(196, 266)
        Me.l_name.Name = "l_name"
        Me.l_name.Size = New System.Drawing.Size(35, 13)
        Me.l_name.TabIndex = 45
        Me.l_name.Text = "Name"
        Me.l_name.Visible = False
        '
        'i_site_id
        '
        Me.i_site_id.FormattingEnabled = True
        Me.i_site_id.Location = New System.Drawing.Point(234, 58)
        Me.i_site_id.Name = "i_site_id"
        Me.i_site_id.Size = New System.Drawing.Size(140, 21)
        Me.i_site_id.Sorted = True
        Me.i_site_id.TabIndex = 60
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(196, 61)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "Site ID"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(178, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 13)
        Me.Label23.TabIndex = 48
        Me.Label23.Text = "Password"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(699, 494)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 96
        Me.Label5.Text = "Box.com Account"
        '
        'l_box_validation_status
        '
        Me.l_box_validation_status.AutoSize = True
        Me.l_box_validation_status.Enabled = False
        Me.l_box_validation_status.Location = New System.Drawing.Point(904, 606)
        Me.l_box_validation_status.Name = "l_box_validation_status"
        Me.l_box_validation_status.Size = New System.Drawing.Size(91, 13)
        Me.l_box_validation_status.TabIndex = 95
        Me.l_box_validation_status.Text = "                            "
        '
        'l_box_validation
        '
        Me.l_box_validation.AutoSize = True
        Me.l_box_validation.Enabled = False
        Me.l_box_validation.Location = New System.Drawing.Point(796, 606)
        Me.l_box_validation.Name = "l_box_validation"
        Me.l_box_validation.Size = New System.Drawing.Size(110, 13)
        Me.l_box_validation.TabIndex = 94
        Me.l_box_validation.Text = "Box Validation Status:"
        '
        'l_box_api_key
        '
        Me.l_box_api_key.AutoSize = True
        Me.l_box_api_key.Enabled = False
        Me.l_box_api_key.Location = New System.Drawing.Point(837, 581)
        Me.l_box_api_key.Name = "l_box_api_key"
        Me.l_box_api_key.Size = New System.Drawing.Size(66, 13)
        Me.l_box_api_key.TabIndex = 93
        Me.l_box_api_key.Text = "Box API Key"
        '
        'o_box_api_key
        '
        Me.o_box_api_key.Enabled = False
        Me.o_box_api_key.Location = New System.Drawing.Point(907, 578)
        Me.o_box_api_key.Name = "o_box_api_key"
        Me.o_box_api_key.Size = New System.Drawing.Size(196, 20)
        Me.o_box_api_key.TabIndex = 30
        '
        'l_box_login
        '
        Me.l_box_login.AutoSize = True
        Me.l_box_login.Enabled = False
        Me.l_box_login.Location = New System.Drawing.Point(806, 529)
        Me.l_box_login.Name = "l_box_login"
        Me.l_box_login.Size = New System.Drawing.Size(97, 13)
        Me.l_box_login.TabIndex = 91
        Me.l_box_login.Text = "Box Account Login"
        '
        'o_box_login
        '
        Me.o_box_login.Enabled = False
        Me.o_box_login.Location = New System.Drawing.Point(907, 526)
        Me.o_box_login.Name = "o_box_login"
        Me.o_box_login.Size = New System.Drawing.Size(196, 20)
        Me.o_box_login.TabIndex = 28
        '
        'l_box_password
        '
        Me.l_box_password.AutoSize = True
        Me.l_box_password.Enabled = False
        Me.l_box_password.Location = New System.Drawing.Point(786, 555)
        Me.l_box_password.Name = "l_box_password"
        Me.l_box_password.Size = New System.Drawing.Size(117, 13)
        Me.l_box_password.TabIndex = 89
        Me.l_box_password.Text = "Box Account Password"
        '
        'o_box_password
        '
        Me.o_box_password.Enabled = False
        Me.o_box_password.Location = New System.Drawing.Point(907, 552)
        Me.o_box_password.Name = "o_box_password"
        Me.o_box_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.o_box_password.Size = New System.Drawing.Size(196, 20)
        Me.o_box_password.TabIndex = 29
        '
        'b_box_account_validation
        '
        Me.b_box_account_validation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.b_box_account_validation.Enabled = False
        Me.b_box_account_validation.Location = New System.Drawing.Point(1133, 526)
        Me.b_box_account_validation.Name = "b_box_account_validation"
        Me.b_box_account_validation.Size = New System.Drawing.Size(160, 23)
        Me.b_box_account_validation.TabIndex = 76
        Me.b_box_account_validation.Text = "Validate Box.com Account"
        Me.b_box_account_validation.UseVisualStyleBackColor = True
        '
        'i_use_my_box_account
        '
        Me.i_use_my_box_account.AutoSize = True
        Me.i_use_my_box_account.Location = New System.Drawing.Point(793, 493)
        Me.i_use_my_box_account.Name = "i_use_my_box_account"
        Me.i_use_my_box_account.Size = New System.Drawing.Size(277, 17)
        Me.i_use_my_box_account.TabIndex = 27
        Me.i_use_my_box_account.Text = "Use My Box.com Account as my document repository"
        Me.i_use_my_box_account.UseVisualStyleBackColor = True
        '
        'o_previous_profile_folder
        '
        Me.o_previous_profile_folder.Location = New System.Drawing.Point(994, 382)
        Me.o_previous_profile_folder.Name = "o_previous_profile_folder"
        Me.o_previous_profile_folder.ReadOnly = True
        Me.o_previous_profile_folder.Size = New System.Drawing.Size(233, 20)
        Me.o_previous_profile_folder.TabIndex = 29
        Me.o_previous_profile_folder.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Enabled = False
        Me.Label41.Location = New System.Drawing.Point(924, 140)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(84, 13)
        Me.Label41.TabIndex = 83
        Me.Label41.Text = "Box MDP Folder"
        Me.Label41.Visible = False
        '
        'o_box_mydocpublisher_folder_id
        '
        Me.o_box_mydocpublisher_folder_id.Enabled = False
        Me.o_box_mydocpublisher_folder_id.Location = New System.Drawing.Point(1010, 137)
        Me.o_box_mydocpublisher_folder_id.Name = "o_box_mydocpublisher_folder_id"
        Me.o_box_mydocpublisher_folder_id.Size = New System.Drawing.Size(78, 20)
        Me.o_box_mydocpublisher_folder_id.TabIndex = 82
        Me.o_box_mydocpublisher_folder_id.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Enabled = False
        Me.Label39.Location = New System.Drawing.Point(892, 114)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(120, 13)
        Me.Label39.TabIndex = 81
        Me.Label39.Text = "Box Account Disk Used"
        Me.Label39.Visible = False
        '
        'o_box_account_disk_used
        '
        Me.o_box_account_disk_used.Enabled = False
        Me.o_box_account_disk_used.Location = New System.Drawing.Point(1015, 111)
        Me.o_box_account_disk_used.Name = "o_box_account_disk_used"
        Me.o_box_account_disk_used.Size = New System.Drawing.Size(73, 20)
        Me.o_box_account_disk_used.TabIndex = 80
        Me.o_box_account_disk_used.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Enabled = False
        Me.Label40.Location = New System.Drawing.Point(855, 88)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(138, 13)
        Me.Label40.TabIndex = 79
        Me.Label40.Text = "Box Account Disk Available"
        Me.Label40.Visible = False
        '
        'o_box_account_disk_available
        '
        Me.o_box_account_disk_available.Enabled = False
        Me.o_box_account_disk_available.Location = New System.Drawing.Point(996, 85)
        Me.o_box_account_disk_available.Name = "o_box_account_disk_available"
        Me.o_box_account_disk_available.Size = New System.Drawing.Size(92, 20)
        Me.o_box_account_disk_available.TabIndex = 78
        Me.o_box_account_disk_available.Visible = False
        '
        'o_box_account_files
        '
        Me.o_box_account_files.Enabled = False
        Me.o_box_account_files.FormattingEnabled = True
        Me.o_box_account_files.Location = New System.Drawing.Point(938, 58)
        Me.o_box_account_files.Name = "o_box_account_files"
        Me.o_box_account_files.Size = New System.Drawing.Size(150, 21)
        Me.o_box_account_files.TabIndex = 77
        Me.o_box_account_files.Visible = False
        '
        'b_refresh_count
        '
        Me.b_refresh_count.Location = New System.Drawing.Point(1060, 353)
        Me.b_refresh_count.Name = "b_refresh_count"
        Me.b_refresh_count.Size = New System.Drawing.Size(85, 23)
        Me.b_refresh_count.TabIndex = 74
        Me.b_refresh_count.Text = "Refresh Count"
        Me.b_refresh_count.UseVisualStyleBackColor = True
        Me.b_refresh_count.Visible = False
        '
        'i_queue
        '
        Me.i_queue.Location = New System.Drawing.Point(1017, 355)
        Me.i_queue.Name = "i_queue"
        Me.i_queue.ReadOnly = True
        Me.i_queue.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.i_queue.Size = New System.Drawing.Size(34, 20)
        Me.i_queue.TabIndex = 73
        Me.i_queue.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(883, 358)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(130, 13)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "Documents In The Queue"
        Me.Label26.Visible = False
        '
        'o_profile_changed
        '
        Me.o_profile_changed.AutoSize = True
        Me.o_profile_changed.Location = New System.Drawing.Point(1121, 82)
        Me.o_profile_changed.Name = "o_profile_changed"
        Me.o_profile_changed.Size = New System.Drawing.Size(146, 17)
        Me.o_profile_changed.TabIndex = 28
        Me.o_profile_changed.Text = "This Profile Has Changed"
        Me.o_profile_changed.UseVisualStyleBackColor = True
        Me.o_profile_changed.Visible = False
        '
        'o_setup_has_changed
        '
        Me.o_setup_has_changed.AutoSize = True
        Me.o_setup_has_changed.Location = New System.Drawing.Point(1121, 109)
        Me.o_setup_has_changed.Name = "o_setup_has_changed"
        Me.o_setup_has_changed.Size = New System.Drawing.Size(122, 17)
        Me.o_setup_has_changed.TabIndex = 36
        Me.o_setup_has_changed.Text = "Setup Has Changed"
        Me.o_setup_has_changed.UseVisualStyleBackColor = True
        Me.o_setup_has_changed.Visible = False
        '
        'o_status
        '
        Me.o_status.Location = New System.Drawing.Point(0, 406)
        Me.o_status.Name = "o_status"
        Me.o_status.Size = New System.Drawing.Size(775, 22)
        Me.o_status.TabIndex = 37
        Me.o_status.Text = "StatusStrip1"
        '
        'i_category_approval_list
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.i_category_approval_list.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.i_category_approval_list.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.i_category_approval_list.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.requires_approval, Me.DataGridViewTextBoxColumn1, Me.approver, Me.pending_review})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.i_category_approval_list.DefaultCellStyle = DataGridViewCellStyle2
        Me.i_category_approval_list.Enabled = False
        Me.i_category_approval_list.Location = New System.Drawing.Point(895, 196)
        Me.i_category_approval_list.Name = "i_category_approval_list"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.i_category_approval_list.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.i_category_approval_list.Size = New System.Drawing.Size(352, 126)
        Me.i_category_approval_list.TabIndex = 38
        Me.i_category_approval_list.Visible = False
        '
        'requires_approval
        '
        Me.requires_approval.HeaderText = "Requires Approval"
        Me.requires_approval.Name = "requires_approval"
        Me.requires_approval.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.requires_approval.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.requires_approval.Width = 60
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Category"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'approver
        '
        Me.approver.HeaderText = "Approver's Email Address"
        Me.approver.Name = "approver"
        Me.approver.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'pending_review
        '
        Me.pending_review.HeaderText = "Pending Review"
        Me.pending_review.Name = "pending_review"
        Me.pending_review.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.pending_review.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.pending_review.Width = 50
        '
        'o_login_sw
        '
        Me.o_login_sw.AutoSize = True
        Me.o_login_sw.Location = New System.Drawing.Point(1121, 54)
        Me.o_login_sw.Name = "o_login_sw"
        Me.o_login_sw.Size = New System.Drawing.Size(68, 17)
        Me.o_login_sw.TabIndex = 75
        Me.o_login_sw.Text = "Login sw"
        Me.o_login_sw.UseVisualStyleBackColor = True
        Me.o_login_sw.Visible = False
        '
        'o_login_credentials_changed
        '
        Me.o_login_credentials_changed.AutoSize = True
        Me.o_login_credentials_changed.Location = New System.Drawing.Point(1121, 132)
        Me.o_login_credentials_changed.Name = "o_login_credentials_changed"
        Me.o_login_credentials_changed.Size = New System.Drawing.Size(151, 17)
        Me.o_login_credentials_changed.TabIndex = 76
        Me.o_login_credentials_changed.Text = "Login credentials changed"
        Me.o_login_credentials_changed.UseVisualStyleBackColor = True
        Me.o_login_credentials_changed.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Enabled = False
        Me.Label42.Location = New System.Drawing.Point(886, 62)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(49, 13)
        Me.Label42.TabIndex = 84
        Me.Label42.Text = "Box Files"
        Me.Label42.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Enabled = False
        Me.Label43.Location = New System.Drawing.Point(917, 385)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(74, 13)
        Me.Label43.TabIndex = 85
        Me.Label43.Text = "Prev file folder"
        Me.Label43.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Enabled = False
        Me.Label50.Location = New System.Drawing.Point(879, 411)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(115, 13)
        Me.Label50.TabIndex = 97
        Me.Label50.Text = "Box account validation"
        Me.Label50.Visible = False
        '
        'o_box_authorization_ticket
        '
        Me.o_box_authorization_ticket.Enabled = False
        Me.o_box_authorization_ticket.Location = New System.Drawing.Point(997, 408)
        Me.o_box_authorization_ticket.Name = "o_box_authorization_ticket"
        Me.o_box_authorization_ticket.Size = New System.Drawing.Size(230, 20)
        Me.o_box_authorization_ticket.TabIndex = 96
        Me.o_box_authorization_ticket.Visible = False
        '
        'frmMainPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 428)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.l_box_validation_status)
        Me.Controls.Add(Me.o_box_authorization_ticket)
        Me.Controls.Add(Me.l_box_validation)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.l_box_api_key)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.o_box_api_key)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.l_box_login)
        Me.Controls.Add(Me.o_previous_profile_folder)
        Me.Controls.Add(Me.o_box_login)
        Me.Controls.Add(Me.o_box_mydocpublisher_folder_id)
        Me.Controls.Add(Me.l_box_password)
        Me.Controls.Add(Me.o_login_credentials_changed)
        Me.Controls.Add(Me.o_box_password)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.b_box_account_validation)
        Me.Controls.Add(Me.o_login_sw)
        Me.Controls.Add(Me.i_use_my_box_account)
        Me.Controls.Add(Me.o_box_account_disk_used)
        Me.Controls.Add(Me.b_refresh_count)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.i_queue)
        Me.Controls.Add(Me.o_box_account_disk_available)
        Me.Controls.Add(Me.i_category_approval_list)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.o_box_account_files)
        Me.Controls.Add(Me.o_status)
        Me.Controls.Add(Me.o_setup_has_changed)
        Me.Controls.Add(Me.o_profile_changed)
        Me.Controls.Add(Me.o_tabs)
        Me.Controls.Add(Me.b_duplicate_category)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.o_file_size_limit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.o_file_filter)
        Me.Controls.Add(Me.o_source_info)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(791, 466)
        Me.MinimumSize = New System.Drawing.Size(791, 466)
        Me.Name = "frmMainPage"
        Me.Text = "Form1"
        Me.o_tabs.ResumeLayout(False)
        Me.o_tabs_profiles.ResumeLayout(False)
        Me.p_profiles.ResumeLayout(False)
        Me.p_profiles.PerformLayout()
        CType(Me.b_profile_delete_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_profile_update_normal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_profile_update_changed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.o_tabs_delete.ResumeLayout(False)
        Me.p_delete.ResumeLayout(False)
        Me.p_delete.PerformLayout()
        CType(Me.b_delete_document_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.o_tabs_setup.ResumeLayout(False)
        Me.o_tabs_setup.PerformLayout()
        Me.p_setup.ResumeLayout(False)
        Me.p_setup.PerformLayout()
        CType(Me.b_setup_update_normal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_setup_update_changed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.o_process.ResumeLayout(False)
        Me.p_process.ResumeLayout(False)
        Me.p_process.PerformLayout()
        Me.p_process_manual.ResumeLayout(False)
        Me.p_process_manual.PerformLayout()
        CType(Me.b_process_manual_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.p_process_auto.ResumeLayout(False)
        Me.p_process_auto.PerformLayout()
        CType(Me.b_folder_monitor_on_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_folder_monitor_off_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.o_tabs_web_site.ResumeLayout(False)
        Me.p_web_site_contributor.ResumeLayout(False)
        Me.p_web_site_contributor.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.p_web_site_administrator.ResumeLayout(False)
        Me.p_web_site_administrator.PerformLayout()
        Me.o_web_site_site_management.ResumeLayout(False)
        Me.o_web_site_account_web_pages.ResumeLayout(False)
        Me.o_tabs_login.ResumeLayout(False)
        Me.p_login.ResumeLayout(False)
        Me.p_login.PerformLayout()
        CType(Me.b_deactivate_2_disabled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_send_password_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_deactivate_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b_login_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.i_category_approval_list, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
