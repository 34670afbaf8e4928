' Stand-in for the Box.com client's folder-structure program (BoxSync.GetFolderStructureApp): Box.com
' is a sign-in and storage service that can't be had here. The account is a local folder named by
' the setting FSCA_BOX_ACCOUNT; its subfolders are the account's folders.
Imports System.IO

Namespace BoxSync.GetFolderStructureApp

    Public Class Program

        Public Shared Sub Main()
            Dim account As String = Environment.GetEnvironmentVariable("FSCA_BOX_ACCOUNT")
            If frmMainPage.box_api_key = "" Or frmMainPage.box_login = "" Or frmMainPage.box_password = "" _
                    Or account = "" OrElse Not Directory.Exists(account) Then
                frmMainPage.box_account_invalid_sw = True
                Exit Sub
            End If
            frmMainPage.box_authorization_ticket = Guid.NewGuid().ToString("N")
            Dim used As Long = 0
            For Each account_file As String In Directory.GetFiles(account, "*", SearchOption.AllDirectories)
                used += New FileInfo(account_file).Length
            Next
            frmMainPage.box_account_disk_used = used.ToString
            frmMainPage.box_account_disk_available = New DriveInfo(Path.GetFullPath(account)).AvailableFreeSpace.ToString
            frmMainPage.box_mydocpublisher_folder_id = ""
            Dim folder As String = Path.Combine(account, "RalneTra")
            If Directory.Exists(folder) Then
                frmMainPage.box_mydocpublisher_folder_id = Directory.GetCreationTimeUtc(folder).Ticks.ToString
                For Each folder_file As String In Directory.GetFiles(folder)
                    frmMainPage.o_box_account_files.Items.Add(Path.GetFileName(folder_file))
                Next
            End If
        End Sub

    End Class

End Namespace
