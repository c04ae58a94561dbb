Imports Microsoft.Win32

''' <summary>
''' This window lets the user pick one of thirteen dictionary sites. On Next it writes the choice to
''' the registry and sets the label on Form1's AeroGlassButton2 through the Form1 default instance.
''' On any close it shows Form1 again.
''' </summary>
Public Class SelectDictionaryForm

    ''' <summary>
    ''' This handler is empty. The return to the main window happens in FormClosing, which WinForms
    ''' raises before FormClosed, so any code added here runs after Form1 has already been shown
    ''' again.
    ''' </summary>
    Private Sub SelectDictionaryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


    End Sub


    ''' <summary>
    ''' Form1 here is the Visual Basic default instance, the same object whose AeroGlassButton2 text
    ''' the Next handler sets. When Next ends with Me.Close, the label is already changed, so the
    ''' main window reappears showing the new site. No check of e.CloseReason is made, so a close
    ''' started by the system takes this same path and also calls Form1.Show.
    ''' </summary>
    Private Sub SelectDictionaryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close path, including the title-bar close box, not only after Next.
        ' On that path nothing is saved, and the main window returns with its previous label.
        Form1.Show()
        ' e.Cancel is left False, so the close still goes ahead once this handler returns. Hide
        ' only takes the form off screen before that happens.
        Me.Hide()

    End Sub


    ''' <summary>
    ''' The load handler reads nothing from HKEY_LOCAL_MACHINE\SOFTWARE\Wordmachine, so opening the
    ''' form never sets a radio button from the value saved by an earlier Next.
    ''' </summary>
    Private Sub SelectDictionaryForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load


    End Sub


    ''' <summary>
    ''' LicenseAgreementForm is reached through its default instance. Repeated clicks bring back
    ''' that one window instead of making a new copy each time, as long as it has not been disposed.
    ''' </summary>
    Private Sub CloudButton2_Click(sender As System.Object, e As System.EventArgs) Handles CloudButton2.Click
        ' Show is modeless, so this form stays usable while the license window is open. Next can
        ' be pressed without closing the license window first.
        LicenseAgreementForm.Show()
    End Sub

    ''' <summary>
    ''' Pressing Next saves the choice and then closes the form. Each radio button has its own
    ''' block, and that block writes all thirteen values under
    ''' HKEY_LOCAL_MACHINE\SOFTWARE\Wordmachine: "1" for the chosen site and "0" for the other
    ''' twelve. So after any single block runs, exactly one value holds "1". The checks are separate
    ''' If statements, not ElseIf. If more than one button were checked, every matching block would
    ''' run in order, and the last one would decide both the stored values and the label. If no
    ''' button is checked, nothing is written, the label stays as it was, and the form still closes.
    ''' </summary>
    Private Sub CloudButton1_Click(sender As System.Object, e As System.EventArgs) Handles CloudButton1.Click
        'Wikitionary.org
        If CloudRadioButton1.Checked = True Then

            ' CreateSubKey opens the key if it exists and creates it on the first save. Values are
            ' stored as REG_SZ strings "1" and "0", not as DWORD numbers. The key lives in the
            ' machine-wide hive, so the process needs write access to HKEY_LOCAL_MACHINE. Without
            ' that access the call throws, the handler stops on that line, values already written
            ' stay as they are, and the label is neither updated nor the form closed. Each value
            ' name must be spelled identically in all thirteen blocks; "Wikitionary.org" is stored
            ' exactly as written. To add a site, add a new block here and a "0" write for that
            ' site in every existing block, or more than one value can be left at "1". For
            ' example, choosing dicts.info leaves dicts.info = "1" and the other twelve values =
            ' "0".
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "1", RegistryValueKind.String)
            ' Registry value names are matched without regard to case, so the capital letters in
            ' Wikitionary.org and Wikipedia.org do not set them apart from lowercase spellings of
            ' the same names. Code that reads these flags back can look them up in any case.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            ' dictionary.cambridge.org and dictionary.reference.com are two separate value names
            ' that share the word dictionary. Both are written in every block, and each block
            ' gives them opposite treatment only when one of them is the chosen site.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            ' thesaurus.com is the last of the thirteen writes in every block. Once this line
            ' finishes, the key holds a full set of thirteen flags for the site this block stands
            ' for.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            ' The label gets the same string as the value just set to "1", so the main window's
            ' button names the site whose flag is on. Each block below keeps that pairing for its
            ' own site.
            Form1.AeroGlassButton2.Text = "Wikitionary.org"
            'Wikipedia.org
        End If
        ' The second block repeats the first, with the "1" moved to Wikipedia.org. If the first
        ' button and this one were both checked, the first block would leave Wikitionary.org = "1"
        ' and the label "Wikitionary.org". The write just below then sets Wikitionary.org back to
        ' "0" and Wikipedia.org to "1", and this block's label replaces the earlier one.
        If CloudRadioButton2.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            ' This is the only "1" written in this block. Each of the other twelve blocks writes
            ' this same name as "0", and that is what clears it when a different site is saved
            ' later.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            ' This text is what the user sees on the main window's button. It is not read back
            ' from the registry here, so the label and the stored flags agree only because both
            ' are set in the same block.
            Form1.AeroGlassButton2.Text = "Wikipedia.org"
            'thefreedictionary.com
        End If
        ' The third block is for thefreedictionary.com. Traced: with only this button checked, the
        ' key ends with thefreedictionary.com = "1" and Wikipedia.org = "0", even if an earlier
        ' save had left Wikipedia.org at "1".
        If CloudRadioButton3.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            ' As in every block, the chosen site's write sits at that site's own position in the
            ' fixed list of thirteen names, not at the start. So the "0" writes for the names
            ' before it run first.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            ' When several buttons are checked, this assignment can be overwritten later in the
            ' same click by any of the blocks that follow. The text seen after the close is the
            ' one from the last matching block.
            Form1.AeroGlassButton2.Text = "thefreedictionary.com"
            'www.allwords.com
        End If
        If CloudRadioButton4.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            ' The "1" for allwords.com is written fourth in the list, right after
            ' thefreedictionary.com is written as "0".
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "allwords.com"
            'www.dictionary.cambridge.org
        End If
        ' The fifth block, for dictionary.cambridge.org, is tied to CloudRadioButton5. Traced
        ' failure: without write access to the machine-wide hive, the first write below,
        ' Wikitionary.org = "0", throws. No value in this block changes, the label keeps its old
        ' text, and the form stays open.
        If CloudRadioButton5.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            ' The label takes the full dictionary.cambridge.org string, so the main window's
            ' button shows the same name that now holds "1".
            Form1.AeroGlassButton2.Text = "dictionary.cambridge.org"
            'www.dicts.info
        End If
        ' The sixth block, for dicts.info. Traced: after a save from the fifth block,
        ' dictionary.cambridge.org = "1". When this block runs, the write at its fifth line sets
        ' dictionary.cambridge.org back to "0", and the next line sets dicts.info to "1".
        If CloudRadioButton6.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            ' This is the sixth name in the fixed order, and the only value this block writes as
            ' "1".
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "dicts.info"
            'www.etymonline.com
        End If
        ' The seventh block, for etymonline.com, follows the same pattern. All twelve names other
        ' than etymonline.com receive "0", whatever they held before.
        If CloudRadioButton7.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "etymonline.com"
            'www.open-dictionary.com
        End If
        ' The eighth block, for open-dictionary.com. The hyphen is part of the value name, and any
        ' code that reads this flag must include it.
        If CloudRadioButton8.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            ' open-dictionary.com is the only name set to "1" here. The other twelve writes in
            ' this block overwrite any "1" left by an earlier save.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "open-dictionary.com"
            'www.realdictionary.com
        End If
        ' The ninth block, for realdictionary.com, is checked through CloudRadioButton9. It is the
        ' last block whose control number matches its place in the list of sites.
        If CloudRadioButton9.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            ' The ninth name in the fixed order. realdictionary.com is written as "1" only in this
            ' block.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "realdictionary.com"
            'www.wordreference.com
        End If
        If CloudRadioButton11.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "www.wordreference.com"
            'www.dictionary.reference.com
        End If
        If CloudRadioButton12.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            ' The eleventh name in the fixed order. It is written as "1" only here and as "0" in
            ' each of the other twelve blocks.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            Form1.AeroGlassButton2.Text = "dictionary.reference.com"
            'www.merriam-webster.com
        End If
        ' The block for merriam-webster.com uses CloudRadioButton13. Like the others, it rewrites
        ' all thirteen names, so its result does not depend on what the key held before the click.
        If CloudRadioButton13.Checked = True Then
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            ' The twelfth name in the fixed order, written as "1" only in this block.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "1", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "0", RegistryValueKind.String)

            ' The label text includes the hyphen and matches the value name exactly.
            Form1.AeroGlassButton2.Text = "merriam-webster.com"
            'www.thesaurus.com
        End If
        ' This is the last block. If several buttons were checked, its writes and its label are
        ' the ones that remain.
        If CloudRadioButton14.Checked = True Then
            ' The block for thesaurus.com uses CloudRadioButton14. Its twelve "0" writes run
            ' first, in the same order as in every other block.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikitionary.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("Wikipedia.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thefreedictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("allwords.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.cambridge.org", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dicts.info", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("etymonline.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("open-dictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("realdictionary.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("www.wordreference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("dictionary.reference.com", "0", RegistryValueKind.String)
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("merriam-webster.com", "0", RegistryValueKind.String)
            ' thesaurus.com is the last name written in every block, so in this block the single
            ' "1" is also the final write. If a write above it fails, this flag is never set.
            My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\Wordmachine").SetValue("thesaurus.com", "1", RegistryValueKind.String)

            ' After this assignment, control falls through to Me.Close below, so the main window
            ' comes back already showing "thesaurus.com".
            Form1.AeroGlassButton2.Text = "thesaurus.com"
        End If
        ' Close raises FormClosing, and that handler is what brings Form1 back. This line runs
        ' whether or not any radio button was checked.
        Me.Close()
    End Sub
End Class
