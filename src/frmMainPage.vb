' Designer-generated partial of the main Windows Forms window that owns the control components and
' disposes them. It also declares the form's controls and public state fields. Controls are
' declared WithEvents, so any Handles clause in the class attaches to whatever control is
' currently stored in the field. The public fields hold tab pages, account details and progress
' switches that any code holding this form instance can read or set.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor only calls InitializeComponent, so the control fields are meant to be filled
    ''' there before any other code uses the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form disposal still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone; components can also be Nothing when no components were ever added to
            ' it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field unhooks its handlers from the old control and hooks them to the new
    ''' one whenever the field is reassigned, including being set to Nothing.
    ''' </summary>
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents b_web_site_view_list_contributor As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents b_web_site_account_status_contributor As System.Windows.Forms.Button
    Friend WithEvents b_web_site_myaccount_contributor As System.Windows.Forms.Button
    Friend WithEvents p_web_site_administrator As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents o_web_site_site_management As System.Windows.Forms.GroupBox
    Friend WithEvents b_web_site_view_list As System.Windows.Forms.Button
    Friend WithEvents o_web_site_account_web_pages As System.Windows.Forms.GroupBox
    Friend WithEvents b_web_site_account_status As System.Windows.Forms.Button
    Friend WithEvents b_web_site_my_account As System.Windows.Forms.Button
    Friend WithEvents i_sync_folder_text As System.Windows.Forms.Label
    Friend WithEvents b_box_account_validation As System.Windows.Forms.Button
    Friend WithEvents i_use_my_box_account As System.Windows.Forms.CheckBox
    Friend WithEvents o_box_account_files As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents o_box_account_disk_used As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents o_box_account_disk_available As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents o_box_mydocpublisher_folder_id As System.Windows.Forms.TextBox
    Friend WithEvents l_site_name As System.Windows.Forms.Label
    Friend WithEvents o_login_credentials_changed As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents bb_request_demo_account As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents b_web_site_document_list As System.Windows.Forms.Button
    Friend WithEvents b_web_site_billing As System.Windows.Forms.Button
    Friend WithEvents l_box_validation_status As System.Windows.Forms.Label
    Friend WithEvents l_box_validation As System.Windows.Forms.Label
    Friend WithEvents l_box_api_key As System.Windows.Forms.Label
    Friend WithEvents o_box_api_key As System.Windows.Forms.TextBox
    Friend WithEvents l_box_login As System.Windows.Forms.Label
    Friend WithEvents o_box_login As System.Windows.Forms.TextBox
    Friend WithEvents l_box_password As System.Windows.Forms.Label
    Friend WithEvents o_box_password As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents o_box_authorization_ticket As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents bb_request_my_account As System.Windows.Forms.Button

    ''' <summary>
    ''' Starts at 0 and is public, so other code can change it at run time.
    ''' </summary>
    Public log_sql_statements As Integer = 0

    'global variables on main form
    Public profiles_tab As TabPage
    ''' <summary>
    ''' These TabPage references have no initializer, so each stays Nothing until some code assigns
    ''' it.
    ''' </summary>
    Public delete_tab As TabPage
    Public setup_tab As TabPage
    Public process_documents_tab As TabPage
    Public web_site_tab As TabPage
    Public login_tab As TabPage

    ''' <summary>
    ''' String fields here default to Nothing rather than an empty string, so a check for empty text
    ''' alone will not catch an unset value.
    ''' </summary>
    Public account_id As String
    Public msgbox_cnt As Integer
    ''' <summary>
    ''' Integer fields default to 0 in Visual Basic, so every counter and switch in this class
    ''' starts at 0 without explicit setup.
    ''' </summary>
    Public box_account_invalid_sw As Integer


    Public box_api_key As String
    Public box_login As String
    Public box_email_address As String
    Public box_password As String
    Public box_account_disk_available As String
    Public box_account_disk_used As String
    Public box_authorization_ticket As String
    Public box_authentication_url As String
    ''' <summary>
    ''' The in-progress and error switches are plain Integers, so their meaning depends entirely on
    ''' the values the code that sets them agrees on.
    ''' </summary>
    Public box_authorization_in_progress As Integer
    Public box_finished_authentication_in_progress As Integer
    Public box_delete_in_progress As Integer
    Public box_mydocpublisher_folder_id As String
    Public box_repository As String
    Public box_error_sw As Integer

    ''' <summary>
    ''' Declared WithEvents like the other controls, so its handlers follow whichever picker is
    ''' assigned here.
    ''' </summary>
    Friend WithEvents mydatepicker As System.Windows.Forms.DateTimePicker

End Class
