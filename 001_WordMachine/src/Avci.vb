' Loads contact and homepage entries from config.asc beside the executable, wires the two links to
' them, and shows Form1 again on closing.
Imports System.Text
Public Class Avci
    Dim homepage As String
    Private Sub Avci_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.Show()
        Me.Hide()
    End Sub

    Private Sub Avci_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfigTextBox.Text = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\config.asc", System.Text.Encoding.ASCII)
        ' Both config lines lose their first five characters as a label prefix; a file with fewer
        ' than two lines, or a shorter line, throws here.
        LinkLabel1.Text = "Contact :" & ConfigTextBox.Lines(0).Remove(0, 5)
        homepage = ConfigTextBox.Lines(1).Remove(0, 5)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The shell opens the homepage text with its default handler.
        System.Diagnostics.Process.Start(homepage)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        RecommendToFriendForm.Show()
    End Sub
End Class
