Imports NUnit.Framework
Imports MailBeat.MailBeatShared

''' <summary>
''' One test for each of the page's jobs, run as the host runs the page.
''' </summary>
Public Class PageTests
    Inherits PageHarness

    <Test>
    Public Sub OpeningShowsSavedSettingsAndMissives()
        StoreMissives(2)
        SaveSetting("Elneto", "MailBeat", "TimerGranularity", "45")
        OpenPage()

        Dim grid = PageControl(Of C1.Win.C1FlexGrid.C1FlexGrid)("grdMissives")
        ' The row count includes the header row, so two stored missives give three rows. Row 2,
        ' column 2 holds the second missive's subject, and the saved granularity of 45 shows on
        ' the settings tab.
        Assert.AreEqual(3, grid.Rows.Count)
        Assert.AreEqual("MailBeat Missive2", grid.Item(2, 2))
        Assert.AreEqual("45", PageControl(Of TextBox)("txtTimerGranularity").Text)
        ' Filling the controls from stored values must not count as a user change, and hot help
        ' must already have reached the host once.
        Assert.IsFalse(CType(Page, ElnetoInterfaceEngine.IModulePropAPI).Dirty)
        Assert.Greater(Host.HotHelps, 0)
    End Sub

    <Test>
    Public Sub AddSavesTheMissiveAndCancelAddsNothing()
        StoreMissives(2)
        OpenPage()

        ' With missives 1 and 2 stored, the editor proposes the next missive's defaults: a subject
        ' ending in 3 and a frequency of 30, which matches how StoreMissives numbers them (10 ×
        ' 3).
        Click("cmdAdd")
        Assert.AreEqual("MailBeat Missive3", Find(Of TextBox)(Editor(), "txtMissiveSubject").Text)
        Assert.AreEqual("30", Find(Of TextBox)(Editor(), "txtMissiveFrequency").Text)
        Find(Of TextBox)(Editor(), "txtMissiveTo").Text = "someone"
        Find(Of Button)(Editor(), "cmdOK").PerformClick()
        ' DoEvents lets the editor finish closing before Editor() looks for it.
        Application.DoEvents()

        Assert.IsNull(Editor())
        Assert.AreEqual("someone", Stored().Find(3).MissiveTo)
        ' Three missives plus the header row make four rows.
        Assert.AreEqual(4, PageControl(Of C1.Win.C1FlexGrid.C1FlexGrid)("grdMissives").Rows.Count)

        Click("cmdAdd")
        ' Cancel must leave the store holding only the three missives saved so far.
        Find(Of Button)(Editor(), "cmdCancel").PerformClick()
        Application.DoEvents()
        Assert.AreEqual(3, Stored().Count)

        Click("cmdAdd")
        Dim box = Find(Of TextBox)(Editor(), "txtMissiveTo")
        box.Text = "pressed enter"
        box.Focus()
        ' Enter is passed through ProcessDialogKey, the route by which a form's default button
        ' receives it, so the editor must save the fourth missive just as OK does.
        GetType(Control).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {Keys.Enter})
        Application.DoEvents()
        Assert.AreEqual("pressed enter", Stored().Find(4).MissiveTo)
    End Sub

    <Test>
    Public Sub ApplyAfterPickingAFolderSavesItAndAsksForARestart()
        OpenPage()
        ShowSettingsTab()
        Dim restartAsked = False
        ' The answer is armed before the click because the folder dialog is modal and Click does
        ' not return until it closes.
        Answer("Select Folder", Sub(dialog) Choose(dialog, "\\support@mailbox.example\Inbox\MailBeat"))
        Click("cmdOutlookFolder")
        Assert.AreEqual("\\support@mailbox.example\Inbox\MailBeat", PageControl(Of TextBox)("txtMonitorOutlookFolder").Text)
        ' Closing the dialog without a choice must keep the folder picked before.
        Answer("Select Folder", Sub(dialog) dialog.Close())
        Click("cmdOutlookFolder")
        Assert.AreEqual("\\support@mailbox.example\Inbox\MailBeat", PageControl(Of TextBox)("txtMonitorOutlookFolder").Text)

        ' Apply shows a message titled MailBeat that asks for a restart, and the reply closes it
        ' so that Apply can return.
        Answer("MailBeat", Sub(dialog)
                               restartAsked = True
                               dialog.Close()
                           End Sub)
        CType(Page, ElnetoInterfaceEngine.IModulePropAPI).Apply()
        Assert.IsTrue(restartAsked)
        ' The setting holds the picked folder's entry id, not the path shown in the box.
        Assert.AreEqual("0000FOLDER02", GetSetting("Elneto", "MailBeat", "MissiveFolderEntryId"))
    End Sub

    <Test>
    Public Sub EditSavesTheChangeToTheSelectedMissive()
        StoreMissives(2)
        OpenPage()
        ' Selecting the second item makes Edit open missive 2, whose recipient StoreMissives set
        ' to "to2".
        PageControl(Of ListView)("grdMissives").Items(1).Selected = True

        Click("cmdEdit")
        Assert.AreEqual("to2", Find(Of TextBox)(Editor(), "txtMissiveTo").Text)
        Find(Of TextBox)(Editor(), "txtMissiveFrequency").Text = "90"
        Find(Of Button)(Editor(), "cmdOK").PerformClick()

        ' Only the edited missive changes; missive 1 keeps its frequency of 10 × 1.
        Assert.AreEqual(90, Stored().Find(2).MissiveFrequency)
        Assert.AreEqual(10, Stored().Find(1).MissiveFrequency)
    End Sub

    <Test>
    Public Sub DeleteRemovesTheSelectedMissiveAtOnce()
        StoreMissives(2)
        OpenPage()
        PageControl(Of ListView)("grdMissives").Items(1).Selected = True

        ' Delete writes to the store at once, with no confirmation and no Apply.
        Click("cmdDelete")
        Assert.IsNull(Stored().Find(2))
        Assert.IsNotNull(Stored().Find(1))

        ' The second click deletes the remaining missive, and with none listed both Edit and
        ' Delete are disabled.
        Click("cmdDelete")
        Assert.AreEqual(0, Stored().Count)
        Assert.IsFalse(PageControl(Of Button)("cmdEdit").Enabled)
        Assert.IsFalse(PageControl(Of Button)("cmdDelete").Enabled)
    End Sub

    <Test>
    Public Sub EditorRecipientKeepsTheTypedAddressAndTakesThePick()
        OpenPage()
        Click("cmdAdd")
        ' The typed name matches no entry but its address does, so the book opens with that entry
        ' selected. Picking another entry then puts only that entry's display name in the box.
        Assert.AreEqual({"Bob Baker <bob@example.org>"}, ChosenInBookAfterTyping(Editor(), "txtMissiveTo", "Bob <bob@example.org>", "Carol"))
        Assert.AreEqual("Carol Chen", Find(Of TextBox)(Editor(), "txtMissiveTo").Text)
    End Sub

    <Test>
    Public Sub SettingsRecipientTakesThePickAndOffersItAgain()
        OpenPage()
        ShowSettingsTab()
        Answer("Select Where to Send The Missive:", Sub(book) Choose(book, "Alice"))
        Click("cmdChooseTo")
        ' After a pick the box shows the display name without the address.
        Assert.AreEqual("Alice Archer", PageControl(Of TextBox)("txtEmailTo").Text)

        ' Opening the book again preselects the entry picked before; ChosenInBook without a pick
        ' then cancels the book.
        Assert.AreEqual({"Alice Archer <alice@example.com>"}, ChosenInBook(Sub() Click("cmdChooseTo")))
    End Sub

    <Test>
    Public Sub ChosenWavFileIsSavedAndAMissingOneDoesNotPlay()
        ' The file is never created, so Play must later treat it as missing.
        Dim wavFile = IO.Path.Combine(IO.Path.GetTempPath(), "MailBeatChime.wav")
        OpenPage()
        ShowSettingsTab()
        Answer("Choose Wav File:", Sub(dialog)
                                       ' The filter takes the dialog's plain, editable combo box,
                                       ' which is where the file name is typed.
                                       dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = wavFile
                                       dialog.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open").PerformClick()
                                   End Sub)
        Click("cmdFind")
        Assert.AreEqual(wavFile, PageControl(Of TextBox)("txtWavFile").Text)
        ' Choosing a file marks the page dirty, so the host knows there is something to apply.
        Assert.IsTrue(CType(Page, ElnetoInterfaceEngine.IModulePropAPI).Dirty)

        CType(Page, ElnetoInterfaceEngine.IModulePropAPI).Apply()
        Assert.AreEqual(wavFile, GetSetting("Elneto", "MailBeat", "ActionPlaySoundFile"))

        Click("cmdPlay")
        ' Only the test's own window stays open, so playing a missing file opens no message or
        ' other window.
        Assert.AreEqual(1, Application.OpenForms.Count)
    End Sub

    <Test>
    Public Sub ChangesMarkDirtyAndApplySavesThemForTheNextOpening()
        OpenPage()
        Dim api As ElnetoInterfaceEngine.IModulePropAPI = Page
        ' A single text change marks the page dirty and calls the host's OnStatusChange exactly
        ' once.
        PageControl(Of TextBox)("txtTimerGranularity").Text = "12"
        Assert.IsTrue(api.Dirty)
        Assert.AreEqual(1, Host.StatusChanges)
        PageControl(Of CheckBox)("chkPlaySound").Checked = True
        api.Apply()
        ' Apply saves the values and clears Dirty.
        Assert.IsFalse(api.Dirty)

        ' Resizing a grid column also marks the page dirty, and Apply saves the width.
        PageControl(Of ListView)("grdMissives").Columns(2).Width = 140
        Assert.IsTrue(api.Dirty)
        api.Apply()

        ' CloseAll disposes the page's window, so the next OpenPage builds a fresh page that can
        ' only show what was saved.
        CloseAll()
        OpenPage()
        Assert.AreEqual("12", PageControl(Of TextBox)("txtTimerGranularity").Text)
        Assert.IsTrue(PageControl(Of CheckBox)("chkPlaySound").Checked)
        Assert.AreEqual(140, PageControl(Of C1.Win.C1FlexGrid.C1FlexGrid)("grdMissives").Cols(2).Width)
    End Sub

    <Test>
    Public Sub HostCallsSwitchAnswerAndReload()
        OpenPage()
        Dim api As ElnetoInterfaceEngine.IModulePropAPI = Page
        ' The host's Enabled switches the tabs, and switching them back on must not enable Edit
        ' while no missive is listed.
        api.Enabled = False
        Assert.IsFalse(PageControl(Of TabControl)("C1DockingTab1").Enabled)
        api.Enabled = True
        Assert.IsTrue(PageControl(Of TabControl)("C1DockingTab1").Enabled)
        Assert.IsFalse(PageControl(Of Button)("cmdEdit").Enabled)

        ' The ResetHelpText message answers "ok".
        Assert.AreEqual("ok", api.SendPropMessage("ResetHelpText", ""))

        PageControl(Of TextBox)("txtTimerGranularity").Text = "99"
        ' LoadValues discards the unsaved 99 and reloads; with nothing saved the box shows 30.
        api.LoadValues()
        Assert.AreEqual("30", PageControl(Of TextBox)("txtTimerGranularity").Text)
    End Sub

    <Test>
    Public Sub MouseOverAControlSendsItsHelpOnceUntilReset()
        OpenPage()
        ' The first move over Delete sends that button's help text to the host.
        MoveMouseOver("cmdDelete")
        Assert.AreEqual("Delete the selected missive.", Host.HotHelp)
        Dim sent = Host.HotHelps
        ' A second move over the same control sends nothing more.
        MoveMouseOver("cmdDelete")
        Assert.AreEqual(sent, Host.HotHelps)

        ' After ResetHelpText, the same control's help is sent again.
        CType(Page, ElnetoInterfaceEngine.IModulePropAPI).SendPropMessage("ResetHelpText", "")
        MoveMouseOver("cmdDelete")
        Assert.AreEqual(sent + 1, Host.HotHelps)
    End Sub

    <Test>
    Public Sub HostLanguageStringReplacesThatControlsText()
        ' A value saved under a control's name in the language section replaces that control's
        ' caption; controls without such a value keep their own.
        SaveSetting("Elneto", "MailBeat Language", "cmdAdd", "&New")
        OpenPage()
        Assert.AreEqual("&New", PageControl(Of Button)("cmdAdd").Text)
        Assert.AreEqual("&Edit", PageControl(Of Button)("cmdEdit").Text)
    End Sub

    <Test>
    Public Sub ShowingThePageAgainReloadsTheStoredList()
        StoreMissives(1)
        OpenPage()
        ' These are stored after opening, so the page still lists only one missive until it is
        ' shown again.
        StoreMissives(3)

        ' Hiding and showing the page reloads from the store: three missives plus the header row
        ' make four rows.
        Page.Visible = False
        Page.Visible = True
        Assert.AreEqual(4, PageControl(Of C1.Win.C1FlexGrid.C1FlexGrid)("grdMissives").Rows.Count)
    End Sub
End Class
