Namespace Global.MailBeat.MailBeatShared

    ''' <summary>
    ''' One missive: a message that MailBeat sends to MissiveTo every MissiveFrequency minutes,
    ''' then waits for its reply.
    ''' </summary>
    Public Class CMissive
        Public Property MissiveId As Integer
        Public Property MissiveTo As String = ""
        Public Property MissiveSubject As String = ""
        Public Property MissiveFrequency As Integer
        Public Property LastSent As String = ""
        Public Property WaitingForResponse As Boolean
        Public Property LastResponseReceived As String = ""
    End Class

End Namespace
