' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): the application, its
' MAPI namespace and its folders, over the plain mailbox in mailbox.txt.

Namespace Microsoft.Office.Interop.Outlook

    Public Class Application
        Private ReadOnly m_mailbox As New Mailbox

        Public Function GetNamespace(ByVal type As String) As [NameSpace]
            Return New [NameSpace](m_mailbox)
        End Function
    End Class

    Public Class [NameSpace]
        Private ReadOnly m_mailbox As Mailbox

        Friend Sub New(ByVal mailbox As Mailbox)
            m_mailbox = mailbox
        End Sub

        ''' <summary>
        ''' The session that Redemption binds to, so both see the same mailbox.
        ''' </summary>
        Public ReadOnly Property MAPIOBJECT As Object
            Get
                Return m_mailbox
            End Get
        End Property

        ''' <summary>
        ''' Lists the mailbox's folders; returns the picked one, or Nothing on Cancel.
        ''' </summary>
        Public Function PickFolder() As MAPIFolder
            Dim folders = m_mailbox.Folders.Select(Function(f) New MAPIFolder(m_mailbox, f)).ToList()
            Dim chosen = Mailbox.Choose("Select Folder", folders.Select(Function(f) f.FolderPath), {}, False, "OK")
            If chosen Is Nothing OrElse chosen.Count = 0 Then Return Nothing
            Return folders(chosen(0))
        End Function
    End Class

    Public Class MAPIFolder
        Public ReadOnly EntryID As String
        Public ReadOnly StoreID As String
        Public ReadOnly FolderPath As String

        Friend Sub New(ByVal mailbox As Mailbox, ByVal folder As Redemption.RDOFolder)
            EntryID = folder.EntryID
            StoreID = mailbox.StoreId
            FolderPath = "\\" & mailbox.StoreName & "\" & folder.Name
        End Sub
    End Class

End Namespace
