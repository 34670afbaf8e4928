''' <summary>
''' Shown after the licence check: for the demo sites it tells the user that this is a
''' demonstration account and closes with OK; for any other site it closes at once, unseen.
''' </summary>
Public Class frmDemo
    Inherits System.Windows.Forms.Form

    Friend WithEvents l_demo As New Label
    Friend WithEvents b_ok As New Button

    Public Sub New()
        Me.Text = "Demonstration Account"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(360, 110)
        l_demo.SetBounds(12, 12, 336, 50)
        l_demo.Text = "This is a demonstration account.  Documents uploaded to it can be seen by anyone using the demonstration site."
        b_ok.SetBounds(273, 75, 75, 23)
        b_ok.Text = "OK"
        b_ok.DialogResult = DialogResult.OK
        Me.AcceptButton = b_ok
        Me.Controls.Add(l_demo)
        Me.Controls.Add(b_ok)
    End Sub

    Private Sub frmDemo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If frmMainPage.i_site_id.Text <> "802682405" And frmMainPage.i_site_id.Text <> "741291070" Then
            Me.Opacity = 0
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

End Class
