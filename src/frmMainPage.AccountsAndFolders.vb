Imports System.IO
Imports System.Xml

Partial Public Class frmMainPage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The site list becomes the Site_ID of each Account in the configuration file.
    ''' </summary>
    Private Sub get_site_id_list(ByVal config_file As String)
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(config_file)
            i_site_id.Items.Clear()
            For Each site_node As XmlNode In xmlDoc.SelectNodes("/Configuration/Account/Site_ID")
                i_site_id.Items.Add(site_node.InnerText)
            Next
        Catch ex As Exception
            mdp_log(product_id & ", Site List", "Error:  " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The Account with that Site_ID gives the site name and the decrypted user id and password;
    ''' all stay empty when there is none.
    ''' </summary>
    Private Sub get_user_id_and_password(ByVal site_id As String, ByRef site_name As String, ByRef user_id As String, ByRef password As String)
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(Application.StartupPath & "\MDPFSCAconfig.xml")
            For Each account As XmlNode In xmlDoc.SelectNodes("/Configuration/Account")
                If account.SelectSingleNode("Site_ID")?.InnerText = site_id Then
                    site_name = account.SelectSingleNode("Site_Name").InnerText
                    user_id = RijndaelSimple.Decrypt(account.SelectSingleNode("User_ID").InnerText, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                    password = RijndaelSimple.Decrypt(account.SelectSingleNode("User_Password").InnerText, RijndaelSimple.passPhrase, RijndaelSimple.saltValue, RijndaelSimple.hashAlgorithm, RijndaelSimple.passwordIterations, RijndaelSimple.initVector, RijndaelSimple.keySize)
                    Exit For
                End If
            Next
        Catch ex As Exception
            mdp_log(product_id & ", Account", "Error:  " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' False when the folder is the upload or delete folder of another profile (another category).
    ''' </summary>
    Private Function validate_file_folder(ByVal folder As String) As Boolean
        If folder = "" Then Return True
        Return Not folder_used_by_profile(folder, i_category.Text)
    End Function

    ''' <summary>
    ''' True when the folder exists and is the upload or delete folder of no profile.
    ''' </summary>
    Private Function validate_folder_selection(ByVal folder As String) As Boolean
        Return Directory.Exists(folder) AndAlso Not folder_used_by_profile(folder, Nothing)
    End Function

    ''' <summary>
    ''' Whether a profile of the profile file, other than the one of except_category, uploads from
    ''' or deletes to the folder; compared without regard to case.
    ''' </summary>
    Private Function folder_used_by_profile(ByVal folder As String, ByVal except_category As String) As Boolean
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(i_profile_folder.Text & "\MDPFSCA_" & i_site_id.Text & "_" & System.Environment.UserName & ".xml")
            For Each profile As XmlNode In xmlDoc.GetElementsByTagName("Profile")
                If except_category Is Nothing OrElse profile.SelectSingleNode("Category")?.InnerText <> except_category Then
                    For Each folder_node As XmlNode In profile.SelectNodes("Upload_Folder|Delete_Folder")
                        If LCase(folder_node.InnerText) = LCase(folder) Then Return True
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

    Private Sub bb_request_my_account_Click(sender As System.Object, e As System.EventArgs) Handles bb_request_my_account.Click
        b_send_password_2_Click(sender, e)
    End Sub

End Class
