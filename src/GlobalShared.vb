''' <summary>
''' What the MailBeat module's parts share: its data folder and its log.
''' </summary>
Public Module GlobalShared

    ''' <summary>
    ''' MailBeat's folder in the user's application data, holding Missives.xml and MailBeat.log.
    ''' </summary>
    Friend ReadOnly Property DataFolder As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "MailBeat")
        End Get
    End Property

    ''' <summary>
    ''' Appends a dated line with the routine and the message to MailBeat.log. isError marks the
    ''' line as an error; plain progress lines pass False.
    ''' </summary>
    Public Sub WriteToLog(ByVal routine As String, ByVal message As String, ByVal isError As Boolean)
        IO.Directory.CreateDirectory(DataFolder)
        IO.File.AppendAllText(IO.Path.Combine(DataFolder, "MailBeat.log"),
                              Now.ToString("yyyy-MM-dd HH:mm:ss") & If(isError, " ERROR ", " ") & routine & ": " & message & Environment.NewLine)
    End Sub

End Module
