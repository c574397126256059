Imports NUnit.Framework
Imports MailBeat.MailBeatShared

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' What the authoring environment hands the page: Outlook, and the two calls the page makes back.
''' </summary>
Public Class TestHost
    Public ReadOnly OutlookApplication As New Microsoft.Office.Interop.Outlook.Application
    Public StatusChanges As Integer
    Public HotHelps As Integer
    Public HotHelp As String

    Public Sub OnStatusChange()
        StatusChanges += 1
    End Sub

    Public Sub SetHotHelp(ByVal helpText As String, ByVal errorState As String)
        HotHelps += 1
        HotHelp = helpText
    End Sub
End Class

''' <summary>
''' Each test starts from an empty store and no settings, and opens the real page in a form.
''' </summary>
Public MustInherit Class PageHarness
    Protected Host As TestHost
    Protected Page As UC1

    <SetUp>
    Public Sub StartEmpty()
        Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MailBeat")
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        Try
            DeleteSetting("Elneto")
        Catch nothingSaved As ArgumentException
        End Try
    End Sub

    <TearDown>
    Public Sub CloseAll()
        For Each openForm In Application.OpenForms.Cast(Of Form).ToList()
            openForm.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Stores missives with ids 1 to count, as the page itself saves them.
    ''' </summary>
    Protected Shared Sub StoreMissives(ByVal count As Integer)
        Dim missives As New CMissives
        For i = 1 To count
            missives.Add(New CMissive With {.MissiveId = i, .MissiveTo = "to" & i, .MissiveSubject = "MailBeat Missive" & i, .MissiveFrequency = 10 * i})
        Next
        missives.Save()
    End Sub

    Protected Shared Function Stored() As CMissives
        Dim missives As New CMissives
        Assert.IsTrue(missives.Load())
        Return missives
    End Function

    Protected Sub OpenPage()
        Host = New TestHost
        Page = New UC1
        CType(Page, ElnetoInterfaceEngine.IModulePropAPI).SetHost(Host)
        Dim window As New Form With {.ClientSize = New Size(490, 410)}
        window.Controls.Add(Page)
        window.Show()
        Application.DoEvents()
    End Sub

    Protected Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    Protected Function PageControl(Of T As Control)(ByVal name As String) As T
        Return Find(Of T)(Page, name)
    End Function

    Protected Sub ShowSettingsTab()
        PageControl(Of TabControl)("C1DockingTab1").SelectedIndex = 1
        Application.DoEvents()
    End Sub

    Protected Sub Click(ByVal name As String)
        PageControl(Of Button)(name).PerformClick()
        Application.DoEvents()
    End Sub

    Protected Shared Function Editor() As frmModify
        Return Application.OpenForms.OfType(Of frmModify).SingleOrDefault()
    End Function

    ''' <summary>
    ''' Answers the next window with that title, as a user would, once it is open. A modal window
    ''' blocks the click that opens it, so the answer runs from a timer inside its message loop.
    ''' </summary>
    Protected Shared Sub Answer(ByVal title As String, ByVal reply As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = title AndAlso f.Visible)
                                   If dialog Is Nothing Then Exit Sub
                                   timer.Dispose()
                                   reply(dialog)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Chooses the listed item that starts with the given text in a stand-in's list dialog.
    ''' </summary>
    Protected Shared Sub Choose(ByVal dialog As Form, ByVal startOfItem As String)
        Dim list = Find(Of ListBox)(dialog, "lstChoices")
        list.ClearSelected()
        list.SelectedIndex = list.Items.Cast(Of String).ToList().FindIndex(Function(i) i.StartsWith(startOfItem))
        Find(Of Button)(dialog, "cmdOK").PerformClick()
    End Sub

    ''' <summary>
    ''' Runs what opens the address book and gives the entries chosen in it on opening; the book
    ''' is then cancelled, or answered with the entry starting with pick.
    ''' </summary>
    Protected Shared Function ChosenInBook(ByVal openBook As Action, Optional ByVal pick As String = Nothing) As String()
        Dim chosen As String() = Nothing
        Answer("Select Where to Send The Missive:", Sub(book)
                                                        chosen = Find(Of ListBox)(book, "lstChoices").SelectedItems.Cast(Of String).ToArray()
                                                        If pick Is Nothing Then book.Close() Else Choose(book, pick)
                                                    End Sub)
        openBook()
        Return chosen
    End Function

    ''' <summary>
    ''' Moves the mouse over a control of the page, raising its MouseMove as the control does.
    ''' </summary>
    Protected Sub MoveMouseOver(ByVal name As String)
        Dim onMouseMove = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onMouseMove.Invoke(PageControl(Of Control)(name), {New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)})
    End Sub

    ''' <summary>
    ''' Types text into a recipient box as a user does, leaves the box, and opens the address book
    ''' from the To... beside it.
    ''' </summary>
    Protected Shared Function ChosenInBookAfterTyping(ByVal form As Control, ByVal boxName As String, ByVal text As String, Optional ByVal pick As String = Nothing) As String()
        Dim box = Find(Of TextBox)(form, boxName)
        ' Mono's SendKeys reaches no window without a window manager, so each key press is raised
        ' as the box raises it, and the box then holds the text typed.
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each character In text
            onKeyPress.Invoke(box, {New KeyPressEventArgs(character)})
        Next
        box.Text = text
        box.FindForm().ValidateChildren()
        Return ChosenInBook(Sub() Find(Of Button)(box.Parent, "cmdChooseTo").PerformClick(), pick)
    End Function
End Class
