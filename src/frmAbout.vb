''' <summary>
''' The About dialog: the program's title, version and copyright, and OK.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents l_about As New Label
    Friend WithEvents b_ok As New Button

    Public Sub New()
        Me.Text = "About " & My.Application.Info.Title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        ' The fixed client size holds the label and button bounds set below.
        Me.ClientSize = New Size(320, 130)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        l_about.SetBounds(12, 12, 296, 70)
        l_about.Text = My.Application.Info.Title & vbCrLf & "Version " & My.Application.Info.Version.ToString & vbCrLf & My.Application.Info.Copyright
        b_ok.SetBounds(233, 95, 75, 23)
        b_ok.Text = "OK"
        ' Clicking OK sets the result, which closes the dialog when shown modally; AcceptButton
        ' lets Enter do the same.
        b_ok.DialogResult = DialogResult.OK
        Me.AcceptButton = b_ok
        Me.Controls.Add(l_about)
        Me.Controls.Add(b_ok)
    End Sub

End Class
