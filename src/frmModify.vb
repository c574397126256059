Imports Microsoft.Office.Interop

''' <summary>
''' This dialog edits one CMissive. The recipient is picked from the address book or typed, the
''' subject is read-only, and the delay is in minutes.
''' </summary>
Public Class frmModify

    Public Event AllDone(ByRef results As MsgBoxResult)

    '******************************************************************************
    'Private
    Private m_olNamespace As Outlook.NameSpace
    Private m_rdoSession As Redemption.RDOSession
    Private m_initializing As Boolean
    Private m_senderName As String
    Private m_senderAddressType As String
    Private m_senderEmailAddress As String
    Private m_senderEntryId As String
    Private m_missive As MailBeat.MailBeatShared.CMissive

    Private m_result As MsgBoxResult
    Private m_userGenerated As Boolean
    Private m_langStrings As Generic.Dictionary(Of String, String)

    '******************************************************************************
    'Public properties
    Friend Property LangStrings() As Generic.Dictionary(Of String, String)
        Get
            LangStrings = m_langStrings
        End Get
        Set(ByVal value As Generic.Dictionary(Of String, String))
            m_langStrings = value
        End Set
    End Property

    ''' <summary>
    ''' Handles activity when user types entry.
    ''' </summary>
    ''' <param name="sender">The text box.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtMissiveTo_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMissiveTo.KeyPress, txtMissiveTo.TextChanged
        ' This flag marks the text as typed, deleted or pasted, so Validated knows to replace the
        ' stored sender details.
        m_userGenerated = True
    End Sub

    ''' <summary>
    ''' Handles activity when user selects entry.
    ''' </summary>
    ''' <param name="sender">The text box.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtMissiveTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMissiveTo.Validated
        ' Typed text is always treated as SMTP. Its entry ID is cleared, so a later address book
        ' lookup resolves by name or address instead.
        If m_userGenerated Then
            m_senderName = txtMissiveTo.Text
            m_senderAddressType = "SMTP"
            ' Only the first address-shaped substring is kept, and any display text around it is
            ' dropped. Text with no match gives "".
            m_senderEmailAddress = ExtractEmailAddress(txtMissiveTo.Text)
            m_senderEntryId = ""
        End If
        m_userGenerated = False
    End Sub

    Public Property olNamespace() As Outlook.NameSpace
        Get
            olNamespace = m_olNamespace
        End Get
        Set(ByVal value As Outlook.NameSpace)
            m_olNamespace = value
        End Set
    End Property

    Public Property Missive() As MailBeat.MailBeatShared.CMissive
        Get
            Missive = m_missive
        End Get
        Set(ByVal value As MailBeat.MailBeatShared.CMissive)
            m_missive = value
        End Set
    End Property

    ''' <summary>
    ''' Allows user to look up address contact.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdChooseTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseTo.Click
        Dim initialEntry As Boolean = False
        On Error GoTo Error_Handler
        Dim myFolder As Redemption.RDOFolder
        Dim myItems As Redemption.RDOItems
        Dim mySourceMessage As Redemption.RDOMail
        Dim myAddressBook As Redemption.RDOAddressBook
        Dim myAddressEntry As Redemption.RDOAddressEntry
        Dim myChosenRecipients As Redemption.RDORecipients = Nothing
        Dim myRecipient As Redemption.RDORecipient
        Dim showAll As Boolean

        ' With no current name, no temporary message is made and myChosenRecipients stays Nothing.
        If m_senderName <> "" Then
            '*****************************************************************
            'When the entry is set with data, names in the address book are
            'resolved by creating a dummy recipient and resolving. 
            'Therefore, need to create a dummy message for the purpose.
            '*****************************************************************
            'Create temp mail item.
            showAll = False
            myFolder = m_rdoSession.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderInbox)
            myItems = myFolder.Items

            ' The message exists only to own a Recipients collection that ResolveAll can act on.
            ' It is deleted once that collection has been taken.
            mySourceMessage = myItems.Add
            mySourceMessage.Subject = "Test"
            '*****************************************************************
            'Resolve the recipient.
            'Recipients can be specified by name or email address.
            'However, exchange users who configured their mail clients using
            'the Simple Mail Transfer Protocol (SMTP), MS Mail (PC), or
            'CompuServe Mail (PC) do not have an Exchange alias and 
            'therefore the Exchange client cannot resolve their name in the
            'address book by name. In this case, the alias must be resolved
            'using the email address.
            '*****************************************************************
            If m_senderEntryId <> "" Then
                '*************************************************************
                'Firstly, attempt to resolve assuming the user is an exchange 
                'user by attempting to resolve using specific address entry.
                '*************************************************************
                myAddressEntry = m_rdoSession.GetAddressEntryFromID(m_senderEntryId)
                myRecipient = mySourceMessage.Recipients.Add(myAddressEntry)
                ' Resolution tries the stored entry ID first, then the display name, then the
                ' e-mail address. Each later step runs only while initialEntry is still False.
                initialEntry = mySourceMessage.Recipients.ResolveAll(showAll)
            End If
            ' This also runs when there is no entry ID, as for a typed address, so such entries go
            ' straight to name and address resolution.
            If Not initialEntry Then
                '*************************************************************
                'Secondly, attempt to resolve assuming the user is an exchange 
                'user by attempting to resolve using name.
                '*************************************************************
                mySourceMessage.CC = m_senderName
                initialEntry = mySourceMessage.Recipients.ResolveAll(showAll)
                If Not initialEntry Then
                    '*********************************************************
                    'Thirdly, attempt to resolve assuming the user is a non-
                    'exchange user by attempting to resolve using email address.
                    '*********************************************************
                    mySourceMessage.CC = m_senderEmailAddress
                    initialEntry = mySourceMessage.Recipients.ResolveAll(showAll)
                End If
                If Not initialEntry Then
                    '*********************************************************
                    'Unable to resolve, clear recipients.
                    '*********************************************************
                    mySourceMessage.Recipients.Clear()
                End If
            End If
            '*****************************************************************
            'When the InitialAddressList is an empty collection of 
            'recipients the entry is setup to select from all entries in the
            'address book.
            '*****************************************************************
            myChosenRecipients = mySourceMessage.Recipients
            '*****************************************************************
            'Cleanup temp mail item.
            '*****************************************************************
            mySourceMessage.Delete()
        End If
        '*********************************************************************
        'Whether or not an intial entry in empty.
        'Create address book object and show address book.
        '*********************************************************************
        myAddressBook = m_rdoSession.AddressBook
        ' The recipients passed in become the dialog's initial list. Nothing (no current name) or
        ' an empty collection (nothing resolved) opens it to choose from all entries.
        myChosenRecipients = myAddressBook.ShowAddressBook(myChosenRecipients, "Select Where to Send The Missive:", False, True, 1, "To")
        If Not myChosenRecipients Is Nothing Then
            GlobalShared.WriteToLog("SelectTo", "ChosenRecipients is valid", False)
            myRecipient = Nothing
            ' Only the first chosen recipient is kept, even if the dialog returns several.
            If myChosenRecipients.Count >= 1 Then
                GlobalShared.WriteToLog("SelectTo", "ChosenRecipients.Count: " & myChosenRecipients.Count, False)
                myRecipient = myChosenRecipients.Item(1)
                If Not myRecipient Is Nothing Then
                    GlobalShared.WriteToLog("SelectTo", "MyRecipient is valid", False)
                    myAddressEntry = myRecipient.AddressEntry
                    ' A recipient without an address entry is stored as SMTP from its own name and
                    ' address, with no entry ID.
                    If myAddressEntry Is Nothing Then
                        GlobalShared.WriteToLog("SelectTo", "MyAddressEntry is Nothing", False)
                        m_senderName = myRecipient.Name
                        m_senderAddressType = "SMTP"
                        m_senderEmailAddress = myRecipient.Address
                        m_senderEntryId = ""

                        ' The flag that setting Text raises is cleared below, so the Validated
                        ' handler keeps these address book values, including the entry ID.
                        txtMissiveTo.Text = m_senderName
                    Else
                        GlobalShared.WriteToLog("SelectTo", "MyAddressEntry is valid", False)
                        m_senderName = myAddressEntry.Name
                        m_senderAddressType = myAddressEntry.Type
                        m_senderEmailAddress = myAddressEntry.Address
                        m_senderEntryId = myAddressEntry.EntryID

                        txtMissiveTo.Text = m_senderName
                    End If
                    m_userGenerated = False
                End If
            End If
        End If
        GlobalShared.WriteToLog("SelectTo", "Leaving", False)
        mySourceMessage = Nothing
        myItems = Nothing
        myFolder = Nothing
        myAddressBook = Nothing
        myAddressEntry = Nothing
        myRecipient = Nothing
        myChosenRecipients = Nothing
        Exit Sub

Error_Handler:
        ' On any error the cleanup assignments above are skipped and only the message is shown.
        ElnetoShared.CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxResult.Ok, "MailBeat.EditStaleEmailRule.SelectTo")
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error GoTo Error_Handler
        ' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4. Empty or non-numeric
        ' text raises an error before the missive is changed, so the message is shown, AllDone is
        ' not raised and the form stays open.
        m_missive.MissiveFrequency = CInt(txtMissiveFrequency.Text)
        m_missive.MissiveTo = txtMissiveTo.Text
        m_missive.MissiveSubject = txtMissiveSubject.Text
        m_result = MsgBoxResult.Ok
        ' AllDone is raised before Close. The result is passed ByRef, so a handler sees Ok or
        ' Cancel and could replace it.
        RaiseEvent AllDone(m_result)
        Me.Close()
        Exit Sub

Error_Handler:
        ElnetoShared.CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxResult.Ok, "MailBeat.EditStaleEmailRule.Load")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Escape also lands here through CancelButton. A close from the title bar is a Cancel too,
        ' through FormClosed.
        m_result = MsgBoxResult.Cancel
        RaiseEvent AllDone(m_result)
        Me.Close()
    End Sub

    Private Sub frmModify_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' m_result is still unset only when neither OK nor Cancel raised AllDone.
        If m_result = 0 Then
            m_result = MsgBoxResult.Cancel
            RaiseEvent AllDone(m_result)
        End If
    End Sub

    ''' <summary>
    ''' Initializes form when it loads.  
    ''' </summary>
    ''' <param name="sender">The form.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmModify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo Error_Handler
        ElnetoShared.CYSUtil.YSUtil_SetTheme(Me)
        ' olNamespace and Missive must be set before the form loads. Otherwise this step or the
        ' copies below fail into the error handler.
        m_rdoSession = CreateObject("SSOutlook.SSRDOSession")
        ' Sharing Outlook's MAPI session means the Redemption calls work on the same profile as
        ' the caller.
        m_rdoSession.MAPIOBJECT = m_olNamespace.MAPIOBJECT

        txtMissiveTo.Text = m_missive.MissiveTo
        txtMissiveSubject.Text = m_missive.MissiveSubject
        ' The frequency is shown as text and read back through CInt on OK.
        txtMissiveFrequency.Text = m_missive.MissiveFrequency

        m_userGenerated = False

        Exit Sub

Error_Handler:
        ElnetoShared.CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxResult.Ok, "MailBeat.EditStaleEmailRule.Load")
    End Sub

    ''' <summary>
    ''' Given a collection of text strings, extracts the email address.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExtractEmailAddress(ByVal freeFormText As String) As String
        On Error GoTo Error_Handler
        Dim emailAddress As String = ""
        ' The top-level domain must be 2 to 4 letters, and the match must start and end on word
        ' boundaries.
        Dim myPattern As String = "\b[A-Za-z0-9._%+-]+@[A-Za-z0-9.-]+\.[A-Za-z]{2,4}\b"
        emailAddress = FetchRegularExpressionMatch(freeFormText, myPattern)
        GlobalShared.WriteToLog("ExtractEmailAddress", "Extracting email address '" & emailAddress & "' from '" & freeFormText & "'", False)
        Return emailAddress

Error_Handler:
        ElnetoShared.CYSUtil.YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, MsgBoxResult.Ok, "MailBeat.ExtractEmailAddress")
        Return ""
    End Function

    Private Function FetchRegularExpressionMatch(ByRef findIn As String, ByRef pattern As String) As String
        On Error GoTo Error_Handler
        Dim regex As System.Text.RegularExpressions.Regex
        Dim myMatchCollection As System.Text.RegularExpressions.MatchCollection
        Dim foundPattern As String = ""
        Dim errMsg As String
        '**********************************************************************
        'Checks the formatting to see if it matches particular production.
        '**********************************************************************
        If findIn <> "" Then
            If pattern <> "" Then
                regex = New System.Text.RegularExpressions.Regex(pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If regex.IsMatch(findIn) Then
                    ' The pattern lists both letter cases, so this case-sensitive call finds the
                    ' same first match that IsMatch found with IgnoreCase.
                    myMatchCollection = System.Text.RegularExpressions.Regex.Matches(findIn, pattern)
                    Return myMatchCollection(0).Value
                End If
            Else
                errMsg = "Error occurred.  Reason: No pattern specified."
                ElnetoShared.CYSUtil.YSUtil_MsgBox(errMsg, MsgBoxResult.Ok, ".FindRegularExpressionMatch")
            End If
        End If
        Return foundPattern

Error_Handler:
        errMsg = "Error occurred.  Reason: " & Err.Description
        ElnetoShared.CYSUtil.YSUtil_MsgBox(errMsg, MsgBoxResult.Ok, "MailBeat.FetchRegularExpressionMatch")
        Return foundPattern
    End Function

End Class
