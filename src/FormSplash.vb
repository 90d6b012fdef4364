Public Class FormSplash

	Private Sub FormSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Copyright1.Text = My.Application.Info.Copyright
		Me.AppVer.Text = MyApplication.GetVersion()
		Location = GetDefaultLocation(Screen.PrimaryScreen)
	End Sub

	Private Function GetDefaultLocation(ByVal aScreen As Screen) As Point
		' Bottom-right of the working area: a 1280x984 area and a 250x100 form give (1030, 884).
		Return New Point(aScreen.WorkingArea.Right - Width, aScreen.WorkingArea.Bottom - Height)
	End Function

	Public Sub SetMessage(ByVal text As String)
		Me.Message.Text = text
		' Paints at once so the new text shows while startup blocks.
		Refresh()
	End Sub
End Class
