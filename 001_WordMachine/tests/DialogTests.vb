Imports Microsoft.Win32

''' <summary>The windows the main window opens: dictionary choice, license, recommend, about.</summary>
Public Class DialogTests

    ''' <summary>
    ''' The registry value names a dictionary choice is expected to write under
    ''' SOFTWARE\Wordmachine. Where keeps this order, so the array comparisons below match only if
    ''' the same names are present in the same order.
    ''' </summary>
    Private Shared ReadOnly Sites As String() = {"Wikitionary.org", "Wikipedia.org", "thefreedictionary.com", "allwords.com", "dictionary.cambridge.org", "dicts.info", "etymonline.com", "open-dictionary.com", "realdictionary.com", "www.wordreference.com", "dictionary.reference.com", "merriam-webster.com", "thesaurus.com"}

    <Fact>
    Public Sub SelectDictionaryStoresTheChoiceAndNamesTheSiteOnTheMainWindow()
        Run(Sub()
                Dim main = MainWindow()
                ' The dictionary button is expected to hide the main window and show the shared
                ' default instance of the choice form, which Forms returns.
                main.AeroGlassButton2.PerformClick()
                Dim choice = Forms.SelectDictionaryForm
                Assert.True(choice.Visible)
                Assert.False(main.Visible)
                ' Checking the fifth radio button picks the fifth entry of Sites. Next then writes
                ' the choice to the registry.
                choice.CloudRadioButton5.Checked = True
                choice.CloudButton1.PerformClick()

                Dim key = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wordmachine")
                ' All thirteen names must have a value, so a choice writes one for every site, not
                ' only the chosen one; the next line proves exactly one of them is "1".
                Assert.Equal(Sites, Sites.Where(Function(s) key.GetValue(s) IsNot Nothing).ToArray())
                Assert.Equal({"dictionary.cambridge.org"}, Sites.Where(Function(s) CStr(key.GetValue(s)) = "1").ToArray())
                Assert.Equal("dictionary.cambridge.org", main.AeroGlassButton2.Text)
                ' Next must dispose the choice form, not just hide it, so the next read of
                ' Forms.SelectDictionaryForm builds a fresh instance.
                Assert.True(choice.IsDisposed)
                Assert.True(main.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub NextWithNoChoiceWritesNothingAndTheLinkOpensTheChoice()
        Run(Sub()
                Dim main = MainWindow()
                ' CreateSubKey opens the key for writing and creates it when absent. DeleteValue
                ' with False ignores values that are already missing, so this clears the key even
                ' on a first run.
                Dim stored = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine")
                Array.ForEach(Sites, Sub(s) stored.DeleteValue(s, False))
                ' The placeholder text plus a few timer ticks put the main window in its
                ' no-dictionary state before the link is clicked.
                main.AeroGlassButton2.Text = "Select Dictionary"
                Ticks()
                ClickLink(main.LinkLabel1)
                Assert.True(Forms.SelectDictionaryForm.Visible)
                ' The radio button that takes the focus on showing is checked, as WinForms does.
                Forms.SelectDictionaryForm.Controls.OfType(Of RadioButton)().ToList().ForEach(Sub(r) r.Checked = False)
                ' With no radio button checked, Next must add no registry value and leave the main
                ' button's placeholder text as it was.
                Forms.SelectDictionaryForm.CloudButton1.PerformClick()
                Assert.Empty(Registry.LocalMachine.OpenSubKey("SOFTWARE\Wordmachine").GetValueNames())
                Assert.Equal("Select Dictionary", main.AeroGlassButton2.Text)
                Assert.True(main.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ViewLicenseAgreementShowsItBesideTheChoice()
        Run(Sub()
                Dim choice = Forms.SelectDictionaryForm
                choice.Show()
                ' The second button opens the license while the choice form stays visible beside
                ' it.
                choice.CloudButton2.PerformClick()
                Assert.True(Forms.LicenseAgreementForm.Visible)
                Assert.True(Forms.LicenseAgreementForm.TextBox1.ReadOnly)
                Assert.Contains("License Agreement", Forms.LicenseAgreementForm.TextBox1.Text)
                Assert.True(choice.Visible)
                Forms.LicenseAgreementForm.Close()
                ' Both windows are closed so that later tests get fresh default instances.
                choice.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub RecommendOpensTheChosenServiceOnly()
        Run(Sub()
                Dim main = MainWindow()
                main.ToolStripButton3.PerformClick()
                Dim recommend = Forms.RecommendToFriendForm
                Assert.True(recommend.Visible)
                Dim choices = {recommend.RadioButton1, recommend.RadioButton2, recommend.RadioButton3, recommend.RadioButton4, recommend.RadioButton5}
                ' With all five buttons cleared, Next must open nothing. Passing 0 makes Opened
                ' wait only 500 ms before reading the log.
                Array.ForEach(choices, Sub(r) r.Checked = False)
                Assert.Empty(Opened(Sub() recommend.CloudButton1.PerformClick(), 0))
                ' Each button is checked in turn and must open exactly one address, since Single
                ' throws on zero or several. Five distinct addresses prove each service has its
                ' own page, and the fourth is pinned to a known address.
                Dim pages = choices.Select(Function(r) Opened(Sub()
                                                                  r.Checked = True
                                                                  recommend.CloudButton1.PerformClick()
                                                              End Sub).Single()).ToArray()
                Assert.Equal(5, pages.Distinct().Count())
                Assert.Equal("http://www.gmx.com/", pages(3))
                recommend.Close()
                ' Closing the recommend form must bring the main window back.
                Assert.True(main.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutAndCompanyInfo()
        Run(Sub()
                Dim main = MainWindow()
                main.AboutProductToolStripMenuItem.PerformClick()
                Assert.True(Forms.AboutForm.Visible)
                Assert.False(main.Visible)
                ' The about label is expected to read 1.0.4, which is also the version the update
                ' tests treat as up to date.
                Assert.Equal("1.0.4", Forms.AboutForm.GlassLabel2.Text)
                Assert.NotEmpty(Forms.AboutForm.TextBox1.Text)
                Forms.AboutForm.Close()
                Assert.True(main.Visible)

                main.CompanyInfoToolStripMenuItem.PerformClick()
                ' The company-info menu item is expected to show the form Forms.Avci.
                Dim company = Forms.Avci
                Assert.True(company.Visible)
                Assert.Equal("Contact :contact@example.com", company.LinkLabel1.Text)
                ' The second link opens one address in the browser. The first link opens the
                ' recommend form instead, as the following lines check.
                Assert.Equal({"http://www.example.com/"}, Opened(Sub() ClickLink(company.LinkLabel2)))
                ClickLink(company.LinkLabel1)
                Assert.True(Forms.RecommendToFriendForm.Visible)
                Forms.RecommendToFriendForm.Close()
                company.Close()
                Assert.True(main.Visible)
            End Sub)
    End Sub
End Class
