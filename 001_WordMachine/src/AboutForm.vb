''' <summary>
''' About window that shows the Form1 default instance again whenever this window closes.
''' </summary>
Public Class AboutForm

    Private Sub AboutForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Form1 is reached through its default instance.
        Form1.Show()
        Me.Hide()
    End Sub

    Private Sub AboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
