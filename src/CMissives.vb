Namespace Global.MailBeat.MailBeatShared

    ''' <summary>
    ''' The list of missives. It is kept in Missives.xml in MailBeat's data folder, where the
    ''' MailBeat add-in on the same machine reads it too.
    ''' </summary>
    Public Class CMissives
        Private m_missives As New List(Of CMissive)
        Private Shared ReadOnly m_serializer As New Xml.Serialization.XmlSerializer(GetType(List(Of CMissive)))

        Private Shared ReadOnly Property StorePath As String
            Get
                Return IO.Path.Combine(MailBeatProp.GlobalShared.DataFolder, "Missives.xml")
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_missives.Count
            End Get
        End Property

        ''' <summary>
        ''' Counts from 0.
        ''' </summary>
        Public ReadOnly Property Item(ByVal index As Integer) As CMissive
            Get
                Return m_missives(index)
            End Get
        End Property

        ''' <summary>
        ''' The missive with that id, or Nothing.
        ''' </summary>
        Public Function Find(ByVal missiveId As Integer) As CMissive
            Return m_missives.Find(Function(m) m.MissiveId = missiveId)
        End Function

        Public Sub Add(ByVal missive As CMissive)
            m_missives.Add(missive)
        End Sub

        ''' <summary>
        ''' Removes the missive that Find gives for that id.
        ''' </summary>
        Public Sub Remove(ByVal missiveId As Integer)
            m_missives.Remove(Find(missiveId))
        End Sub

        ''' <summary>
        ''' True when the stored list was read; with nothing stored yet the list is empty. A file
        ''' that cannot be read is logged and gives False.
        ''' </summary>
        Public Function Load() As Boolean
            On Error GoTo Err_Handler

            m_missives.Clear()
            If IO.File.Exists(StorePath) Then
                Dim stream = IO.File.OpenRead(StorePath)
                m_missives = CType(m_serializer.Deserialize(stream), List(Of CMissive))
                stream.Close()
            End If
            Return True

Err_Handler:
            MailBeatProp.GlobalShared.WriteToLog("CMissives.Load", Err.Description, True)
            Return False
        End Function

        Public Sub Save()
            IO.Directory.CreateDirectory(MailBeatProp.GlobalShared.DataFolder)
            Dim stream = IO.File.Create(StorePath)
            m_serializer.Serialize(stream, m_missives)
            stream.Close()
        End Sub
    End Class

End Namespace
