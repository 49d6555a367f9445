Public Class About

    Dim mail, hp As String

    ''' <summary>
    ''' The program's version and copyright, and its mail address and homepage as links; f scales
    ''' the dialog as it scales Form1.
    ''' </summary>
    Public Sub New(ByVal version As String, ByVal copyright As String, ByVal mail As String, ByVal hp As String, ByVal f As Single)
        InitializeComponent()
        Me.mail = mail
        Me.hp = hp
        VersionLabel.Text = "Version " & version
        CopyrightLabel.Text = copyright
        MailLinkLabel.Text = mail.Replace("mailto:", "")
        HomepageLinkLabel.Text = hp
        Me.Scale(New SizeF(f, f))
    End Sub

    Private Sub MailLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles MailLinkLabel.LinkClicked
        Process.Start(mail)
    End Sub

    Private Sub HomepageLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HomepageLinkLabel.LinkClicked
        Process.Start(hp)
    End Sub
End Class
