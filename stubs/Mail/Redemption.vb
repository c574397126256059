' Stand-in for Redemption's RDO library (namespace Redemption): a MAPI session bound to Outlook's,
' its folders, messages, recipients and address book, over the plain mailbox in mailbox.txt.

Namespace Redemption

    Public Enum rdoDefaultFolders
        olFolderInbox = 6
    End Enum

    Public Class RDOSession
        Private m_mailbox As Mailbox

        ''' <summary>
        ''' Set to Outlook's NameSpace.MAPIOBJECT to work on the same mailbox.
        ''' </summary>
        Public WriteOnly Property MAPIOBJECT As Object
            Set(ByVal value As Object)
                m_mailbox = CType(value, Mailbox)
            End Set
        End Property

        ''' <summary>
        ''' The folderType argument is ignored: this stub always returns the folder named Inbox, or
        ''' Nothing if there is none, whereas Redemption returns the default folder of the requested
        ''' type.
        ''' </summary>
        Public Function GetDefaultFolder(ByVal folderType As rdoDefaultFolders) As RDOFolder
            Return m_mailbox.Folders.Find(Function(f) f.Name = "Inbox")
        End Function

        ''' <summary>
        ''' Nothing when no entry has that id.
        ''' </summary>
        Public Function GetAddressEntryFromID(ByVal entryId As String) As RDOAddressEntry
            Return m_mailbox.Entries.Find(Function(e) e.EntryID = entryId)
        End Function

        Public ReadOnly Property AddressBook As RDOAddressBook
            Get
                Return New RDOAddressBook(m_mailbox)
            End Get
        End Property
    End Class

    <Runtime.InteropServices.ProgId("SSOutlook.SSRDOSession")>
    Public Class SSRDOSession
        Inherits RDOSession
    End Class

    Public Class RDOFolder
        Friend ReadOnly Name As String
        Friend ReadOnly EntryID As String
        Public ReadOnly Items As RDOItems

        Friend Sub New(ByVal mailbox As Mailbox, ByVal name As String, ByVal entryId As String)
            Me.Name = name
            Me.EntryID = entryId
            Items = New RDOItems(mailbox)
        End Sub
    End Class

    Public Class RDOItems
        Private ReadOnly m_mailbox As Mailbox
        Friend ReadOnly Messages As New List(Of RDOMail)

        Friend Sub New(ByVal mailbox As Mailbox)
            m_mailbox = mailbox
        End Sub

        ''' <summary>
        ''' A new message in this folder.
        ''' </summary>
        Public Function Add() As RDOMail
            ' The new message joins the folder's list at once, whereas in Redemption a new message
            ' is only stored in the folder once it is saved.
            Dim mail As New RDOMail(Me, New RDORecipients(m_mailbox))
            Messages.Add(mail)
            Return mail
        End Function
    End Class

    Public Class RDOMail
        Private ReadOnly m_folderItems As RDOItems

        Public Property Subject As String
        Public ReadOnly Recipients As RDORecipients

        Friend Sub New(ByVal folderItems As RDOItems, ByVal recipients As RDORecipients)
            m_folderItems = folderItems
            Me.Recipients = recipients
        End Sub

        ''' <summary>
        ''' Setting it replaces the CC recipients with the names given, separated by ";".
        ''' </summary>
        Public WriteOnly Property CC As String
            Set(ByVal value As String)
                Recipients.List.RemoveAll(Function(r) r.IsCC)
                For Each name In value.Split(";"c).Select(Function(n) n.Trim()).Where(Function(n) n <> "")
                    Recipients.List.Add(New RDORecipient With {.Name = name, .Address = name, .IsCC = True})
                Next
            End Set
        End Property

        ''' <summary>
        ''' Removes the message from its folder again.
        ''' </summary>
        Public Sub Delete()
            m_folderItems.Messages.Remove(Me)
        End Sub
    End Class

    Public Class RDORecipients
        Private ReadOnly m_mailbox As Mailbox
        Friend ReadOnly List As New List(Of RDORecipient)

        Friend Sub New(ByVal mailbox As Mailbox)
            m_mailbox = mailbox
        End Sub

        Public Function Add(ByVal entry As RDOAddressEntry) As RDORecipient
            Dim recipient As New RDORecipient
            recipient.Resolve(entry)
            List.Add(recipient)
            Return recipient
        End Function

        ''' <summary>
        ''' Resolves each recipient against the address book by display name or address, ignoring
        ''' case. True when all are resolved.
        ''' </summary>
        Public Function ResolveAll(Optional ByVal showDialog As Boolean = True) As Boolean
            ' showDialog is ignored and a name resolves only on an exact match, so an unmatched
            ' recipient stays unresolved with no dialog shown, whereas Redemption can prompt when
            ' showDialog is True.
            Dim allResolved = True
            For Each recipient In List.Where(Function(r) r.AddressEntry Is Nothing)
                Dim name = recipient.Name
                recipient.Resolve(m_mailbox.Entries.Find(Function(e) String.Equals(e.Name, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(e.Address, name, StringComparison.OrdinalIgnoreCase)))
                allResolved = allResolved And recipient.AddressEntry IsNot Nothing
            Next
            Return allResolved
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>
        ''' Counts from 1.
        ''' </summary>
        Public ReadOnly Property Item(ByVal index As Integer) As RDORecipient
            Get
                Return List(index - 1)
            End Get
        End Property
    End Class

    Public Class RDORecipient
        Public Property Name As String = ""
        Public Property Address As String = ""
        Public Property AddressEntry As RDOAddressEntry
        Friend IsCC As Boolean

        Friend Sub Resolve(ByVal entry As RDOAddressEntry)
            If entry Is Nothing Then Exit Sub
            AddressEntry = entry
            Name = entry.Name
            Address = entry.Address
        End Sub
    End Class

    Public Class RDOAddressEntry
        Public ReadOnly Name As String
        Public ReadOnly Address As String
        Public ReadOnly Type As String
        Public ReadOnly EntryID As String

        Friend Sub New(ByVal name As String, ByVal address As String, ByVal type As String, ByVal entryId As String)
            Me.Name = name
            Me.Address = address
            Me.Type = type
            Me.EntryID = entryId
        End Sub
    End Class

    Public Class RDOAddressBook
        Private ReadOnly m_mailbox As Mailbox

        Friend Sub New(ByVal mailbox As Mailbox)
            m_mailbox = mailbox
        End Sub

        ''' <summary>
        ''' Lists the address book with the initial recipients already chosen. OK returns the chosen
        ''' entries; Cancel returns Nothing.
        ''' </summary>
        Public Function ShowAddressBook(ByVal initialRecipients As RDORecipients, ByVal title As String, ByVal oneAddress As Boolean, ByVal forceResolution As Boolean, ByVal recipLists As Integer, ByVal toLabel As String) As RDORecipients
            ' forceResolution and recipLists are ignored here: every chosen entry lands in one
            ' list, with no separate CC or BCC wells.
            Dim entries = m_mailbox.Entries
            Dim initial = If(initialRecipients Is Nothing, New List(Of RDORecipient), initialRecipients.List)
            Dim chosen = Mailbox.Choose(title, entries.Select(Function(e) e.Name & " <" & e.Address & ">"),
                                        initial.Where(Function(r) r.AddressEntry IsNot Nothing).Select(Function(r) entries.IndexOf(r.AddressEntry)),
                                        Not oneAddress, toLabel)
            If chosen Is Nothing Then Return Nothing
            Dim result As New RDORecipients(m_mailbox)
            For Each index In chosen
                result.Add(entries(index))
            Next
            Return result
        End Function
    End Class

End Namespace
