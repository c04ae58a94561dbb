<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window's own jobs, run through Form1 as the program starts it.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' A dictionary is picked by writing the site straight into the button text and the keyword
    ''' into the search box. Ticks then gives Form1's 20 ms timer time to react, and the callers'
    ''' assertions depend on that reaction having happened.
    ''' </summary>
    Private Shared Sub ChooseDictionary(ByVal main As WordMachine.Form1, ByVal site As String, ByVal keyword As String)
        main.AeroGlassButton2.Text = site
        main.SearchTextBox2.Text = keyword
        Ticks()
    End Sub

    <Fact>
    Public Sub StartShowsAddressAndAsksForADictionary()
        Run(Sub()
                Dim main = MainWindow()
                main.AeroGlassButton2.Text = "Select Dictionary"
                Ticks()
                ' The address label must show the first address that DNS gives for this machine's
                ' host name, so the test depends on that name resolving.
                Assert.Equal(Net.Dns.GetHostByName(Net.Dns.GetHostName()).AddressList(0).ToString(), main.Label5.Text)
                ' With no dictionary chosen, Panel3 is shown and the search box is disabled.
                Assert.True(main.Panel3.Visible)
                Assert.False(main.SearchTextBox2.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchHandsTheSitesAddressForTheWordToTheBrowser()
        Run(Sub()
                Dim main = MainWindow()
                ChooseDictionary(main, "allwords.com", "apple")
                ' With both a site and a keyword set, the box is enabled and Panel4, which the
                ' next test ties to an empty keyword, stays hidden.
                Assert.True(main.SearchTextBox2.Enabled)
                Assert.False(main.Panel4.Visible)
                main.AeroGlassButton3.PerformClick()
                ' Each site has its own address pattern. Here the keyword lands in the Keyword
                ' query parameter, while the second search below puts it at the end of the path.
                Assert.Equal("http://www.allwords.com/query.php?SearchType=0&Keyword=apple&goquery=Find+it!&Language=ENG&v_PageSize=25", main.WebBrowser1.Url.OriginalString)

                ChooseDictionary(main, "Wikipedia.org", "pear")
                ' A Panel has no PerformClick, so Click raises OnClick by reflection. It must
                ' start the same kind of search as AeroGlassButton3.
                Click(main.Panel7)
                Assert.Equal("http://en.wikipedia.org/wiki/pear", main.WebBrowser1.Url.OriginalString)
                ' After navigating, the timer is expected to make the browser visible.
                Ticks()
                Assert.True(main.WebBrowser1.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub EmptyKeywordShowsThePanelAndWithNoDictionaryTheSearchIconAsksForOne()
        Run(Sub()
                Dim main = MainWindow()
                ' An empty keyword shows Panel4 and disables the search button.
                ChooseDictionary(main, "Wikipedia.org", "")
                Assert.True(main.Panel4.Visible)
                Assert.False(main.AeroGlassButton3.Enabled)
                ChooseDictionary(main, "Select Dictionary", "")
                Dim message As String = Nothing
                ' The error box is modal, so Click blocks until it closes. OnDialog's timer finds
                ' the box among the open forms by its title, joins every child control's text with
                ' the title, and then closes the box so Click can return.
                OnDialog(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Error : 0xc004"),
                         Sub() Click(main.Panel7),
                         Sub(box) message = String.Join(" ", box.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & box.Text)
                Assert.Contains("Error : 0xc004", message)
                ' Once the box closes, the choice form is shown and the main window hidden, so the
                ' user is sent on to pick a dictionary.
                Assert.True(Forms.SelectDictionaryForm.Visible)
                Assert.False(main.Visible)
                Forms.SelectDictionaryForm.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenInDefaultBrowserOpensTheLastSearch()
        Run(Sub()
                ' Before any search there is nothing to open.
                Using fresh As New WordMachine.Form1()
                    Assert.Empty(Opened(Sub() Click(fresh.AeroGlassButton1), 0))
                End Using
                Dim main = MainWindow()
                ChooseDictionary(main, "thesaurus.com", "quick")
                main.AeroGlassButton3.PerformClick()
                ' The default-browser button hands over the address of the last search.
                Assert.Equal({"http://thesaurus.com/browse/quick"}, Opened(Sub() main.AeroGlassButton1.PerformClick()))
            End Sub)
    End Sub

    <Fact>
    Public Sub EachLinkMenuItemOpensItsAddress()
        Run(Sub()
                Dim main = MainWindow()
                ' This gathers every drop-down item of the three link menus, and Opened waits
                ' until the log holds as many lines as there are items.
                Dim items = {main.ToolStripButton1, main.ToolStripSplitButton1, main.ToolStripSplitButton2}.SelectMany(Function(menu) menu.DropDownItems.Cast(Of ToolStripItem)()).ToList()
                Dim addresses = Opened(Sub() items.ForEach(Sub(item) item.PerformClick()), items.Count)
                ' There must be 22 addresses, all distinct and all http, so no two items share a
                ' link.
                Assert.Equal(22, addresses.Length)
                Assert.Equal(22, addresses.Distinct().Count())
                Assert.All(addresses, Sub(a) Assert.StartsWith("http://", a))
                Assert.Contains("http://en.wiktionary.org", addresses)
                Assert.Contains("http://www.urbandictionary.com/", addresses)
                Assert.Contains("http://www.fullbooks.com", addresses)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyOpensThePurchasePageFromConfig()
        Run(Sub()
                Dim main = MainWindow()
                ' The test expects the purchase address read from config.asc, the same file
                ' UpdateTests rewrites and then restores.
                Assert.Equal({"http://www.example.com/buy"}, Opened(Sub() main.ToolStripButton5.PerformClick()))
            End Sub)
    End Sub

    <Fact>
    Public Sub FullscreenAndLeaveFullscreenSwitchTheButtons()
        Run(Sub()
                Dim main = MainWindow()
                ' Fullscreen disables its own button and makes the leave button available. Leaving
                ' restores a normal window with a FixedSingle border, which cannot be resized by
                ' dragging.
                main.ToolStripButton2.PerformClick()
                Assert.True(main.ToolStripButton6.Available)
                Assert.False(main.ToolStripButton2.Enabled)
                Assert.True(main.Visible)
                main.ToolStripButton6.PerformClick()
                Assert.False(main.ToolStripButton6.Available)
                Assert.True(main.ToolStripButton2.Enabled)
                Assert.Equal(FormWindowState.Normal, main.WindowState)
                Assert.Equal(FormBorderStyle.FixedSingle, main.FormBorderStyle)
            End Sub)
    End Sub

    <Fact>
    Public Sub RunInBackgroundAndTheTrayMenu()
        Run(Sub()
                Dim main = MainWindow()
                ' Running in the background hides the window and shows the tray icon with an icon
                ' set, and the tray's open item reverses both.
                main.ToolStripButton7.PerformClick()
                Assert.False(main.Visible)
                Assert.True(main.NotifyIcon1.Visible)
                Assert.NotNull(main.NotifyIcon1.Icon)
                main.OpenWordMachineToolStripMenuItem.PerformClick()
                Assert.True(main.Visible)
                Assert.False(main.NotifyIcon1.Visible)

                ' Each tray item opens its own window. Each window is closed before the next item
                ' is clicked, so each Visible check sees only that window.
                main.SelectDictionaryToolStripMenuItem.PerformClick()
                Assert.True(Forms.SelectDictionaryForm.Visible)
                Forms.SelectDictionaryForm.Close()
                main.RecommendToFriendToolStripMenuItem.PerformClick()
                Assert.True(Forms.RecommendToFriendForm.Visible)
                Forms.RecommendToFriendForm.Close()
                main.WordMachineToolStripMenuItem.PerformClick()
                Assert.True(Forms.AboutForm.Visible)
                Forms.AboutForm.Close()
                main.BelriDorToolStripMenuItem.PerformClick()
                Assert.True(Forms.Avci.Visible)
                Forms.Avci.Close()
                Assert.True(main.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectionStateDrivesTheOfflinePanelAndUpdate()
        Run(Sub()
                Dim main = MainWindow()
                ' Form1's timer reads the connection state from updater's Label3, so writing "OFF"
                ' simulates losing the network. The offline state shows Panel5 and disables the
                ' update and dictionary buttons.
                Forms.updater.Label3.Text = "OFF"
                Ticks()
                Assert.True(main.Panel5.Visible)
                Assert.False(main.ToolStripButton8.Enabled)
                Assert.False(main.AeroGlassButton2.Enabled)
                Forms.updater.Label3.Text = "ON"
                Ticks()
                Assert.False(main.Panel5.Visible)
                Assert.True(main.ToolStripButton8.Enabled)
                ' Going back online is not asserted to re-enable the dictionary button. It is set
                ' by hand so later tests sharing this Form1 start with it enabled.
                main.AeroGlassButton2.Enabled = True
            End Sub)
    End Sub

    <Fact>
    Public Sub ViewMessagesShowsReadOnlyText()
        Run(Sub()
                Dim main = MainWindow()
                Dim text As String = Nothing
                ' The messages window is modal, so its text is read inside OnDialog's timer. Text
                ' is kept only when the box is read-only; otherwise it stays Nothing and Contains
                ' fails.
                OnDialog(Function() Forms.MessagesForm, Sub() main.ToolStripButton9.PerformClick(),
                         Sub(f) If Forms.MessagesForm.TextBox1.ReadOnly Then text = Forms.MessagesForm.TextBox1.Text)
                Assert.Contains("WordMachine", text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClickingTheNameInTheSearchBoxShowsMyInfo()
        Run(Sub()
                Dim main = MainWindow()
                ' The name typed into the search box makes a click on the box open InfoForm
                ' modally, and its title is read before the window closes.
                ChooseDictionary(main, "Wikipedia.org", "Alex Example")
                Dim title As String = Nothing
                OnDialog(Function() Forms.InfoForm, Sub() Click(main.SearchTextBox2), Sub(f) title = f.Text)
                Assert.Equal("My info", title)
            End Sub)
    End Sub
End Class
