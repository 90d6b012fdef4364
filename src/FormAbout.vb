Public Class FormAbout

#Region "Private Parameter"

    Private webUrl As String = "http://cliptool.example/author/"
    Private webMail As String = "author@cliptool.example"

#End Region

#Region "Event Handler"

    Private Sub LinkWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkWeb.LinkClicked
        ' Process.Start with a URL opens it in the system's default handler for its scheme.
        System.Diagnostics.Process.Start(webUrl)
    End Sub

    Private Sub LinkMail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkMail.LinkClicked
        ' webMail must be a bare address, since the mailto scheme is added here.
        System.Diagnostics.Process.Start("mailto:" & webMail)
    End Sub

    Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The labels show the same fields the click handlers open, so editing those fields changes
        ' both.
        LinkWeb.Text = webUrl
        LinkMail.Text = webMail
        Copyright1.Text = My.Application.Info.Copyright
        AppVer.Text = MyApplication.GetVersion
    End Sub

#End Region

End Class
