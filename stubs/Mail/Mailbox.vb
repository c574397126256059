' Stand-in for the MAPI store that Outlook and Redemption both reach: one plain mailbox, its
' folders and its address book, read from mailbox.txt beside this assembly. Messages added to a
' folder live only as long as the mailbox object.

Friend Class Mailbox
    Friend StoreName As String
    Friend StoreId As String
    Friend ReadOnly Folders As New List(Of Redemption.RDOFolder)
    Friend ReadOnly Entries As New List(Of Redemption.RDOAddressEntry)

    Friend Sub New()
        Dim dataFile = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Mailbox).Assembly.Location), "mailbox.txt")
        For Each line In IO.File.ReadAllLines(dataFile)
            Dim fields = line.Split("|"c)
            Select Case fields(0)
                Case "store"
                    StoreName = fields(1)
                    StoreId = fields(2)
                Case "folder"
                    Folders.Add(New Redemption.RDOFolder(Me, fields(1), fields(2)))
                Case "entry"
                    Entries.Add(New Redemption.RDOAddressEntry(fields(1), fields(2), fields(3), fields(4)))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' A modal list to choose from. Returns the chosen indexes, or Nothing on Cancel.
    ''' </summary>
    Friend Shared Function Choose(ByVal title As String, ByVal choices As IEnumerable(Of String), ByVal chosen As IEnumerable(Of Integer), ByVal many As Boolean, ByVal okText As String) As List(Of Integer)
        Dim dialog As New Form With {.Text = title, .ClientSize = New Size(360, 240), .StartPosition = FormStartPosition.CenterScreen}
        Dim list As New ListBox With {.Name = "lstChoices", .Bounds = New Rectangle(8, 8, 344, 190)}
        Dim ok As New Button With {.Name = "cmdOK", .Text = okText, .DialogResult = DialogResult.OK, .Bounds = New Rectangle(196, 206, 75, 26)}
        Dim cancel As New Button With {.Name = "cmdCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(277, 206, 75, 26)}

        list.SelectionMode = If(many, SelectionMode.MultiExtended, SelectionMode.One)
        list.Items.AddRange(choices.ToArray())
        For Each index In chosen
            list.SetSelected(index, True)
        Next
        dialog.Controls.AddRange({list, ok, cancel})
        dialog.AcceptButton = ok
        dialog.CancelButton = cancel

        Dim answer = dialog.ShowDialog()
        Dim result As List(Of Integer) = Nothing
        If answer = DialogResult.OK Then result = list.SelectedIndices.Cast(Of Integer).ToList()
        dialog.Dispose()
        Return result
    End Function
End Class
