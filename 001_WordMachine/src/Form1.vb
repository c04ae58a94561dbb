' Runs a dictionary lookup window. The user picks a site on another form, and that choice shows up
' as AeroGlassButton2's caption; the user then types a keyword, and AeroGlassButton3 builds a
' lookup address from both and loads it into the embedded browser. Timer1 starts on load and, on
' each tick, works out most panel and button states from those captions, the keyword text, the
' browser's busy flag and the updater form's Label3. Because of that, most event handlers only
' change text or focus and leave the display to the next tick. The form also reads a store address
' from config.asc at load, can hide to the tray icon, toggles a maximized view, and opens other
' forms and fixed sites in the default browser.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System
Imports Microsoft.Win32
Public Class Form1
    ''' <summary>
    ''' Address opened by ToolStripButton5. It is filled from the third line of config.asc when the
    ''' form loads.
    ''' </summary>
    Dim storePage As String
    ''' <summary>
    ''' Local host name and its first address, both set in Form1_Load; the address is shown in
    ''' Label5.
    ''' </summary>
    Dim strHostName As String
    Dim strIPAddress As String
    ''' <summary>
    ''' Last lookup address built by AeroGlassButton3 and opened outside the form by
    ''' AeroGlassButton1. It stays Nothing until a caption matches one of the known site names.
    ''' </summary>
    Dim url As String
    Private Sub AeroGlassButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        

    End Sub
    ''' <summary>
    ''' Compares AeroGlassButton2's caption exactly against thirteen site names. On a match it
    ''' stores the address in url and navigates WebBrowser1 there; an unmatched caption such as
    ''' "Select Dictionary" leaves url and the page unchanged. The keyword is appended exactly as
    ''' typed, so the keyword "cat" becomes the site's fixed prefix followed by "cat"; some sites
    ''' add fixed query text after the keyword and one adds "_1".
    ''' </summary>
    Private Sub AeroGlassButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AeroGlassButton3.Click
        ' Keeps script error dialogs from loaded pages from popping up. Panel2 is shown at once as
        ' a loading cover, and Timer1 hides it again once the browser is no longer busy.
        WebBrowser1.ScriptErrorsSuppressed = True
        Panel2.Visible = True
        If AeroGlassButton2.Text = "Wikitionary.org" Then
            url = "http://en.wiktionary.org/wiki/" + SearchTextBox2.Text
            ' Assigning Url starts the navigation; the same two lines repeat for each site below.
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "Wikipedia.org" Then
            url = "http://en.wikipedia.org/wiki/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "thefreedictionary.com" Then
            url = "http://www.thefreedictionary.com/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "allwords.com" Then
            url = "http://www.allwords.com/query.php?SearchType=0&Keyword=" + SearchTextBox2.Text + "&goquery=Find+it!&Language=ENG&v_PageSize=25"
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "dictionary.cambridge.org" Then
            url = "http://dictionary.cambridge.org/dictionary/british/" + SearchTextBox2.Text + "_1"
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "dicts.info" Then
            url = "http://www.dicts.info/define.php?word=" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "etymonline.com" Then
            url = "http://www.etymonline.com/index.php?search=" + SearchTextBox2.Text + "&searchmode=none"
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "open-dictionary.com" Then
            url = "http://open-dictionary.com/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "realdictionary.com" Then
            url = "http://www.realdictionary.com/?q=" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "www.wordreference.com" Then
            url = "http://www.wordreference.com/definition/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "dictionary.reference.com" Then
            url = "http://dictionary.reference.com/browse/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "merriam-webster.com" Then
            url = "http://www.merriam-webster.com/dictionary/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
        If AeroGlassButton2.Text = "thesaurus.com" Then
            url = "http://thesaurus.com/browse/" + SearchTextBox2.Text
            WebBrowser1.Url = New System.Uri(url)
        End If
    End Sub

    ''' <summary>
    ''' Hides the tray icon so it does not stay in the notification area after the window is gone.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        NotifyIcon1.Visible = False

    End Sub

    ''' <summary>
    ''' Closing the main window ends the whole program: End stops the process at once, with whatever
    ''' other forms are open. The tray icon is hidden first so it is not left behind.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Hide()
        NotifyIcon1.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Shows the machine's address, starts the polling timer, and loads config.asc into ConfigBox
    ''' so storePage can be cut from it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strHostName = System.Net.Dns.GetHostName()
        ' Takes the first entry of the host's address list. When the machine has several
        ' addresses, the list order decides which one is shown, and an empty list would throw
        ' here.
        strIPAddress = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString

        Label5.Text = strIPAddress
        ' Timer1 must be started here because the shown code sets most panel and button states
        ' only in its Tick handler.
        Timer1.Enabled = True

        'read .asc file
        ConfigBox.Text = My.Computer.FileSystem.ReadAllText(Application.StartupPath + "\config.asc", System.Text.Encoding.ASCII)

            ' This drops the first six characters of the third line of config.asc. A 20-character
            ' line leaves its last 14 characters. It throws if the file has fewer than three lines
            ' or that line is shorter than six characters.
            storePage = ConfigBox.Lines(2).Remove(0, 6)
    End Sub

    Private Sub AeroGlassButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Polls the form's state and sets the dependent panels and buttons. Each block below reads
    ''' current values, so a change made anywhere takes effect within one tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' updater is another form's default instance. A Label3 caption of "ON" hides Panel5 and
        ' enables the updater button; any other text shows Panel5 and disables both
        ' ToolStripButton8 and the dictionary selector button.
        If updater.Label3.Text = "ON" Then
            Panel5.Visible = False
            ToolStripButton8.Enabled = True
        Else
            Panel5.Visible = True
            ToolStripButton8.Enabled = False
            AeroGlassButton2.Enabled = False
        End If
        ' An empty box or the placeholder "Enter Keyword" disables both the search button and the
        ' open-outside button. Any other text enables them.
        If SearchTextBox2.Text = "" Or SearchTextBox2.Text = "Enter Keyword" Then
            AeroGlassButton3.Enabled = False
            AeroGlassButton1.Enabled = False
        Else
            AeroGlassButton3.Enabled = True
            AeroGlassButton1.Enabled = True
        End If
        ' Reset on every tick. Opacity values above 1 are treated as fully opaque, and this also
        ' undoes the 0 that the fullscreen toggles set.
        Me.Opacity = 99

        ' Until a site is chosen, the caption stays "Select Dictionary": the keyword box is
        ' disabled and Panel3 covers the middle of the form.
        If AeroGlassButton2.Text = "Select Dictionary" Then
            SearchTextBox2.Enabled = False
            Panel3.Visible = True
        Else
            SearchTextBox2.Enabled = True
            Panel3.Visible = False
        End If
        ' Reads the Enabled value set a few lines above in the same tick, so this check must stay
        ' below the keyword test to show Panel4 without a one-tick lag.
        If AeroGlassButton3.Enabled = False Then


            Panel4.Visible = True
        Else
            Panel4.Visible = False
            
        End If

        ' Mirrors the browser's own status text in the status strip on every tick.
        ToolStripStatusLabel1.Text = WebBrowser1.StatusText

        ' While a page loads, the browser is hidden behind Panel2. Once it is idle, it is shown
        ' again, even after TextChanged or GotFocus hid it, so their hiding lasts only until the
        ' next tick.
        If WebBrowser1.IsBusy = False Then
            WebBrowser1.Visible = True
            Panel2.Visible = False
        Else
            WebBrowser1.Visible = False
            Panel2.Visible = True
        End If

    End Sub

    Private Sub SearchTextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Opens url with the shell. Before any search has run, url is Nothing and nothing is opened.
    ''' </summary>
    Private Sub AeroGlassButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AeroGlassButton1.Click
        If url IsNot Nothing Then System.Diagnostics.Process.Start(url)
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub WebBrowser2_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub

    Private Sub WebBrowser2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' Hides the main form while RecommendToFriendForm is open; the same pair of calls appears
        ' in RecommendToFriendToolStripMenuItem_Click.
        Me.Hide()
        RecommendToFriendForm.Show()
    End Sub

    Private Sub SearchTextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox2.Click

        ' Clicking the box while it holds this exact keyword opens InfoForm as a modal dialog.
        If SearchTextBox2.Text = "Alex Example" Then
            InfoForm.ShowDialog()
        End If
        

    End Sub

    ''' <summary>
    ''' Entering the box runs a search right away when the search button is enabled. PerformClick
    ''' goes through AeroGlassButton3_Click, so url is built the same way as on a direct click.
    ''' </summary>
    Private Sub SearchTextBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox2.Enter
        If AeroGlassButton3.Enabled = True Then
            AeroGlassButton3.PerformClick()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub GlassTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchTextBox2.GotFocus
        ' Clearing the text also raises TextChanged, which runs GlassTextBox1_TextChanged below
        ' and resets the browser.
        SearchTextBox2.Text = ""
        WebBrowser1.Visible = False
    End Sub

    Private Sub SearchTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SearchTextBox2.KeyPress

    End Sub

    Private Sub SearchTextBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchTextBox2.KeyUp

    End Sub

    ''' <summary>
    ''' Any edit blanks the browser page and status text, so an old page is never shown beside a new
    ''' keyword. Timer1 makes the empty browser visible again on its next tick.
    ''' </summary>
    Private Sub GlassTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchTextBox2.TextChanged
        WebBrowser1.Visible = False
        WebBrowser1.Url = Nothing
        ToolStripStatusLabel1.Text = ""
    End Sub

    Private Sub LinkLabel1_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the dictionary selector and hides this form; AeroGlassButton2 and
        ' SelectDictionaryToolStripMenuItem do the same.
        SelectDictionaryForm.Show()
        Me.Hide()

    End Sub

    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Moving focus into the box raises Enter and GotFocus, so this can run a search through
        ' SearchTextBox2_Enter and then clear the box.
        SearchTextBox2.Focus()


    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub
    ''' <summary>
    ''' Centers the four overlay panels in the form. For a width of 801 and a panel width of 200,
    ''' (801-200)/2 is 300.5; assigning that Double to Left rounds to the even integer 300.
    ''' </summary>
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Panel2.Left = (Me.Width - Panel2.Size.Width) / 2
        Panel2.Top = ((Me.Height - Panel2.Size.Height) / 2)

        Panel3.Left = (Me.Width - Panel3.Size.Width) / 2
        Panel3.Top = ((Me.Height - Panel3.Size.Height) / 2)

        Panel4.Left = (Me.Width - Panel4.Size.Width) / 2
        Panel4.Top = ((Me.Height - Panel4.Size.Height) / 2)

        Panel5.Left = (Me.Width - Panel5.Size.Width) / 2
        Panel5.Top = ((Me.Height - Panel5.Size.Height) / 2)

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ToolStripButton2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Acts only while the caption is "Fullscreen". Opacity 0 hides the window while it
        ' maximizes, and Timer1 would restore opacity anyway.
        If ToolStripButton2.Text = "Fullscreen" Then
            Me.Opacity = 0
            Me.WindowState = FormWindowState.Maximized
            Me.Show()
            ' Disabling this button and showing ToolStripButton6 leaves the restore button as the
            ' only way back to normal size.
            ToolStripButton6.Visible = True
            ToolStripButton2.Enabled = False
            Me.Opacity = 99
        End If

    End Sub

    ''' <summary>
    ''' Restores the normal size with a fixed single border, re-enables the fullscreen button and
    ''' hides itself, reversing ToolStripButton2_Click_1.
    ''' </summary>
    Private Sub ToolStripButton6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Me.Opacity = 0
        Me.WindowState = FormWindowState.Normal
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.Opacity = 99
        ToolStripButton2.Enabled = True
        ToolStripButton6.Visible = False
        Me.Show()

    End Sub

    Private Sub AeroGlassButton2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AeroGlassButton2.Click
        SelectDictionaryForm.Show()
        Me.Hide()
    End Sub

    Private Sub AboutProductToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutProductToolStripMenuItem.Click
        Me.Hide()
        AboutForm.Show()
    End Sub

    Private Sub CompanyInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyInfoToolStripMenuItem.Click
        Me.Hide()
        Avci.Show()
    End Sub

    ''' <summary>
    ''' Clicking the main part of the split button opens its drop-down list, just as its arrow does;
    ''' the two split buttons below work the same way.
    ''' </summary>
    Private Sub ToolStripButton1_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.ButtonClick
        ToolStripButton1.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Each menu handler from here down opens a fixed home page through the shell's default handler
    ''' for the address, not in WebBrowser1, and without using the keyword.
    ''' </summary>
    Private Sub WikitionaryorgToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WikitionaryorgToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://en.wiktionary.org")
    End Sub

    Private Sub ThefreedictionarycomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThefreedictionarycomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.thefreedictionary.com")
    End Sub

    Private Sub AllwordscomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllwordscomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.allwords.com/")
    End Sub

    Private Sub DictionarycambridgeorgToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DictionarycambridgeorgToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://dictionary.cambridge.org")
    End Sub

    Private Sub DictsinfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DictsinfoToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.dicts.info")
    End Sub

    Private Sub EtymonlinecomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EtymonlinecomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.etymonline.com")
    End Sub

    Private Sub OpendictionarycomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpendictionarycomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://open-dictionary.com")
    End Sub

    Private Sub RealdictionarycomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealdictionarycomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.realdictionary.com")
    End Sub

    Private Sub WwwwordreferencecomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WwwwordreferencecomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.wordreference.com")
    End Sub

    Private Sub DictionaryreferencecomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DictionaryreferencecomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://dictionary.reference.com")
    End Sub

    Private Sub MerriamwebstercomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MerriamwebstercomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.merriam-webster.com")
    End Sub

    Private Sub ThesauruscomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThesauruscomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://thesaurus.com")
    End Sub

    Private Sub ProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.gutenberg.org")
    End Sub

    Private Sub BartlebycomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BartlebycomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.bartleby.com")
    End Sub

    Private Sub LibrivoxorgToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LibrivoxorgToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://librivox.org")
    End Sub

    Private Sub BibliomaniacomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BibliomaniacomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.bibliomania.com")
    End Sub

    Private Sub ReadprintcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadprintcomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.readprint.com")
    End Sub

    Private Sub WwwmanybooksnetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WwwmanybooksnetToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.manybooks.net")
    End Sub

    Private Sub FullbookscomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullbookscomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.fullbooks.com")
    End Sub

    Private Sub HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://encarta.msn.com/encnet/features/dictionary/dictionaryhome.aspx")
    End Sub

    Private Sub WwwsynonymcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WwwsynonymcomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.synonym.com/synonyms/")
    End Sub

    Private Sub UrbandictionarycomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UrbandictionarycomToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.urbandictionary.com/")

    End Sub

    Private Sub RealdictionarycomToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        
    End Sub

    Private Sub ToolStripSplitButton2_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton2.ButtonClick
        ToolStripSplitButton2.ShowDropDown()
    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton1.ButtonClick
        ToolStripSplitButton1.ShowDropDown()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        ' Sends the app to the tray: the window is hidden and the tray icon appears.
        ' OpenWordMachineToolStripMenuItem reverses this.
        Me.Hide()
        NotifyIcon1.Visible = True
    End Sub

    Private Sub OpenWordMachineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenWordMachineToolStripMenuItem.Click
        ' Brings the window back from the tray and hides the icon, undoing ToolStripButton7_Click.
        Me.Show()
        NotifyIcon1.Visible = False
    End Sub

    Private Sub SelectDictionaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectDictionaryToolStripMenuItem.Click
        Me.Hide()
        SelectDictionaryForm.Show()
    End Sub

    Private Sub RecommendToFriendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecommendToFriendToolStripMenuItem.Click
        Me.Hide()
        RecommendToFriendForm.Show()
    End Sub

    Private Sub WordMachineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WordMachineToolStripMenuItem.Click
        Me.Hide()
        AboutForm.Show()
    End Sub

    Private Sub BelriDorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BelriDorToolStripMenuItem.Click
        Me.Hide()
        Avci.Show()
    End Sub

    ''' <summary>
    ''' End stops the whole process at once, whichever forms are open.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    ''' <summary>
    ''' Panel7 lies over the right end of the search box and acts as its button. With a dictionary
    ''' chosen and the keyword empty, AeroGlassButton3 is disabled and the click does nothing.
    ''' </summary>
    Private Sub Panel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel7.Click
        ' With no site chosen, shows an error box, then hides this form and opens the selector in
        ' its place.
        If AeroGlassButton2.Text = "Select Dictionary" Then
            MsgBox("Select dictionary to proceed.", MsgBoxStyle.Critical, "Error : 0xc004")
            Me.Hide()
            SelectDictionaryForm.Show()
        Else
            ' Otherwise it hands over to the search button, so one handler builds every lookup
            ' address.
            AeroGlassButton3.PerformClick()

        End If
    End Sub

    Private Sub Panel7_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel7.Paint

    End Sub

    Private Sub StatusStrip1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusStrip1.Click

    End Sub

    Private Sub StatusStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ' Minimizes the main window and shows the updater as a topmost modal dialog. The call
        ' returns only after that dialog closes, and the next tick then reads its Label3 again.
        Me.WindowState = FormWindowState.Minimized
        updater.TopMost = True
        updater.ShowDialog()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        

    End Sub

    Private Sub IPBOX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IPBOX.TextChanged

    End Sub

    Private Sub ToolStripButton5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Opens the address read from config.asc in Form1_Load. The shell picks the program that
        ' opens it.
        System.Diagnostics.Process.Start(storePage)

    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Shows MessagesForm modally, so the main form waits until it closes.
        MessagesForm.ShowDialog()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        
    End Sub

    Private Sub ToolStripButton4_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.ButtonClick



    End Sub
End Class
