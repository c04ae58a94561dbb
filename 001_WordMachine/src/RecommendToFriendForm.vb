''' <summary>
''' Lets the user pick a webmail service with radio buttons and, on the button click, opens that
''' service's sign-in page in the browser; closing the form brings Form1 back into view.
''' </summary>
Public Class RecommendToFriendForm
    Private Sub CloudButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloudButton1.Click
        ' Each option is tested in its own If rather than ElseIf, so every checked button opens
        ' its page, and with none checked nothing is launched.
        If RadioButton1.Checked = True Then
            ' Process.Start with a URL hands it to the shell, which opens it in the system's
            ' default browser.
            System.Diagnostics.Process.Start("https://www.google.com/accounts/ServiceLogin?service=mail&passive=true&rm=false&continue=http%3A%2F%2Fmail.google.com%2Fmail%2F%3Fui%3Dhtml%26zy%3Dl&bsv=llya694le36z&scc=1&ltmpl=default&ltmplcache=2")
        End If
        If RadioButton2.Checked = True Then
            System.Diagnostics.Process.Start("https://login.yahoo.com/config/login_verify2?&.src=ym")
        End If
        If RadioButton3.Checked = True Then
            System.Diagnostics.Process.Start("https://login.live.com/login.srf?wa=wsignin1.0&rpsnv=11&ct=1301225609&rver=6.1.6206.0&wp=MBI&wreply=http:%2F%2Fmail.live.com%2Fdefault.aspx&lc=1033&id=64855&mkt=en-us&cbcxt=mai&snsc=1")
        End If
        If RadioButton4.Checked = True Then
            System.Diagnostics.Process.Start("http://www.gmx.com/")
        End If
        If RadioButton5.Checked = True Then
            System.Diagnostics.Process.Start("https://my.screenname.aol.com/_cqr/login/login.psp?seamless=novl&locale=us&offerId=newmail-en-us-v2&siteState=ver%3A4|rt%3ASTANDARD|at%3ASNS|ld%3Awebmail.aol.com|uv%3AAOL|lc%3Aen-us|mt%3AANGELIA|snt%3AScreenName|sid%3A1968da02-9783-44e8-b7bd-222a21aa1036&authLev=0&sitedomain=sns.webmail.aol.com&lang=en")
        End If
    End Sub

    Private Sub RecommendToFriendForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The shared My.Forms instance of Form1 is shown, so the main window returns as the same
        ' object, not a new one.
        My.Forms.Form1.Show()
        Me.Hide()
    End Sub

    Private Sub RecommendToFriendForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
