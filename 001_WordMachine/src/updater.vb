''' <summary>
''' Update window. Label3 holds the connection state ("ON" or "OFF") from the moment the form is
''' created, because Form1's timer reads it without ever showing this form. When shown, it compares
''' the newest version named at the update address (fourth line of config.asc) with this one.
''' </summary>
Public Class updater

    Public Sub New()
        InitializeComponent()
        ShowConnection(My.Computer.Network.IsAvailable)
        AddHandler My.Computer.Network.NetworkAvailabilityChanged, AddressOf Network_AvailabilityChanged
    End Sub

    Private Sub ShowConnection(ByVal available As Boolean)
        If available Then
            Label3.Text = "ON"
        Else
            Label3.Text = "OFF"
        End If
    End Sub

    Private Sub Network_AvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs)
        ShowConnection(e.IsNetworkAvailable)
    End Sub

    ''' <summary>
    ''' The update address is the fourth line of config.asc less "update:"; its first line is the
    ''' newest version. The homepage is the second line less "home:". The check runs each time the
    ''' window is shown, since closing the dialog only hides it.
    ''' </summary>
    Private Sub updater_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        Try
            Dim config() As String = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "config.asc"))
            Dim newest As String
            Using client As New Net.WebClient()
                newest = client.DownloadString(config(3).Remove(0, 7)).Split(New Char() {ControlChars.Cr, ControlChars.Lf})(0).Trim()
            End Using
            If New Version(newest) > My.Application.Info.Version Then
                Label2.Text = "WordMachine " & newest & " is available from " & config(1).Remove(0, 5)
            Else
                Label2.Text = "WordMachine is up to date."
            End If
        Catch ex As Exception
            Label2.Text = "Update check failed: " & ex.Message
        End Try
    End Sub

End Class
