Imports NUnit.Framework
Imports MailBeat.MailBeatShared

''' <summary>
''' The rules and error paths that the page's jobs rest on.
''' </summary>
Public Class RuleTests
    Inherits PageHarness

    <Test>
    Public Sub NonNumericFrequencyKeepsTheEditorOpenAndAddsNothing()
        OpenPage()
        Click("cmdAdd")
        Find(Of TextBox)(Editor(), "txtMissiveFrequency").Text = "often"
        Dim errorShown = False
        ' A frequency that is not a number brings up an error message with this title, and the
        ' reply closes it.
        Answer("MailBeat.EditStaleEmailRule.Load", Sub(message)
                                                       errorShown = True
                                                       message.Close()
                                                   End Sub)
        Find(Of Button)(Editor(), "cmdOK").PerformClick()
        Application.DoEvents()

        ' The editor stays open with nothing saved, and Add stays disabled while the editor is
        ' open.
        Assert.IsTrue(errorShown)
        Assert.IsNotNull(Editor())
        Assert.AreEqual(0, Stored().Count)
        Assert.IsFalse(PageControl(Of Button)("cmdAdd").Enabled)
    End Sub

    <Test>
    Public Sub RecipientResolvesByNameThenAddressElseOpensTheBookEmpty()
        OpenPage()
        Click("cmdAdd")
        ' The whole text matches an entry's display name regardless of case, so that entry is
        ' preselected.
        Assert.AreEqual({"Carol Chen <carol@example.net>"}, ChosenInBookAfterTyping(Editor(), "txtMissiveTo", "CAROL CHEN"))
        ' The name part matches nothing, so the address, compared regardless of case, finds the
        ' entry.
        Assert.AreEqual({"Alice Archer <alice@example.com>"}, ChosenInBookAfterTyping(Editor(), "txtMissiveTo", "Al <ALICE@EXAMPLE.COM>"))
        ' Neither the name nor the address matches, so the book opens with nothing selected.
        Assert.IsEmpty(ChosenInBookAfterTyping(Editor(), "txtMissiveTo", "Nobody <nobody@nowhere.example>"))
    End Sub

    <Test>
    Public Sub PathParsingSplitsAtTheLastSeparatorPastTheFirstCharacter()
        Dim page As New UC1
        Dim folder = "kept", name = "kept"
        ' The split falls after the last separator, and the folder keeps that separator.
        page.PathParsing("/home/user/Documents", folder, name)
        Assert.AreEqual({"/home/user/", "Documents"}, {folder, name})
        ' A trailing separator leaves an empty name.
        page.PathParsing("C:\Users\Docs\", folder, name)
        Assert.AreEqual({"C:\Users\Docs\", ""}, {folder, name})
        folder = "kept" : name = "kept"
        ' The only separator is the first character, so both outputs stay as they were.
        page.PathParsing("/Documents", folder, name)
        Assert.AreEqual({"kept", "kept"}, {folder, name})
    End Sub

    <Test>
    Public Sub NewMissiveAfterADeleteTakesAnIdThatNoListedMissiveHas()
        StoreMissives(2)
        OpenPage()
        ' After missive 1 is deleted only missive 2 is listed, so the new missive must take id 3
        ' rather than 2.
        PageControl(Of ListView)("grdMissives").Items(0).Selected = True
        Click("cmdDelete")
        Click("cmdAdd")
        Assert.AreEqual("MailBeat Missive3", Find(Of TextBox)(Editor(), "txtMissiveSubject").Text)
        Find(Of Button)(Editor(), "cmdOK").PerformClick()
        Assert.AreEqual("MailBeat Missive3", Stored().Find(3).MissiveSubject)

        ' The second listed item is the new missive 3.
        PageControl(Of ListView)("grdMissives").Items(1).Selected = True
        Click("cmdEdit")
        Assert.AreEqual("MailBeat Missive3", Find(Of TextBox)(Editor(), "txtMissiveSubject").Text)
    End Sub

    <Test>
    Public Sub EditAndDeleteComeBackAfterTheEditorOnlyWhenAMissiveIsListed()
        OpenPage()
        Click("cmdAdd")
        ' Cancelling with nothing listed brings back Add but not Edit.
        Find(Of Button)(Editor(), "cmdCancel").PerformClick()
        Assert.IsTrue(PageControl(Of Button)("cmdAdd").Enabled)
        Assert.IsFalse(PageControl(Of Button)("cmdEdit").Enabled)

        Click("cmdAdd")
        Find(Of Button)(Editor(), "cmdOK").PerformClick()
        Click("cmdEdit")
        ' While the editor is open for Edit, Delete is disabled. Cancel brings back both Edit and
        ' Delete because a missive is listed.
        Assert.IsFalse(PageControl(Of Button)("cmdDelete").Enabled)
        Find(Of Button)(Editor(), "cmdCancel").PerformClick()
        Assert.IsTrue(PageControl(Of Button)("cmdEdit").Enabled)
        Assert.IsTrue(PageControl(Of Button)("cmdDelete").Enabled)
    End Sub

    <Test>
    Public Sub ClosingTheEditorFromItsTitleBarIsACancel()
        OpenPage()
        Click("cmdAdd")
        ' Closing the editor from its title bar acts as Cancel: Add comes back and nothing is
        ' stored.
        Editor().Close()
        Application.DoEvents()
        Assert.IsTrue(PageControl(Of Button)("cmdAdd").Enabled)
        Assert.AreEqual(0, Stored().Count)
    End Sub

    <Test>
    Public Sub UnreadableStoreReadsAsFalseAndIsLogged()
        StoreMissives(1)
        Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MailBeat")
        ' The store file is overwritten with text that is not a list.
        IO.File.WriteAllText(IO.Path.Combine(folder, "Missives.xml"), "not a list")

        ' Load returns false instead of throwing, and it writes an error line to MailBeat.log.
        Assert.IsFalse(New CMissives().Load())
        StringAssert.Contains("ERROR CMissives.Load", IO.File.ReadAllText(IO.Path.Combine(folder, "MailBeat.log")))
    End Sub
End Class
