' Stand-in for the authoring environment's shared utilities ElnetoShared.CYSUtil: message boxes,
' the host's colours, a module's language strings, the application title and hot help.

Namespace ElnetoShared

    Public Module CYSUtil

        ''' <summary>
        ''' The host's background colour for pages and their containers.
        ''' </summary>
        Private ReadOnly m_themeBackColor As Color = Color.FromArgb(234, 241, 250)

        Public Function YSUtil_MsgBox(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = Nothing) As MsgBoxResult
            Return MsgBox(prompt, buttons, title)
        End Function

        ''' <summary>
        ''' Gives the control and its children the host's background; text boxes, buttons and lists
        ''' keep their own.
        ''' </summary>
        Public Sub YSUtil_SetTheme(ByVal theControl As Control)
            If Not (TypeOf theControl Is TextBoxBase OrElse TypeOf theControl Is Button OrElse TypeOf theControl Is ListView) Then
                theControl.BackColor = m_themeBackColor
            End If
            For Each child As Control In theControl.Controls
                YSUtil_SetTheme(child)
            Next
        End Sub

        ''' <summary>
        ''' The module's strings are kept beside the host's settings, in the section
        ''' "&lt;module&gt; Language", one name and text each.
        ''' </summary>
        Public Sub YSUtil_LoadLanguageStrings(ByRef strings As Dictionary(Of String, String), ByVal moduleName As String)
            strings = New Dictionary(Of String, String)
            Dim saved = GetAllSettings(YSUtil_GetAppTitle(), moduleName & " Language")
            If saved Is Nothing Then Exit Sub
            For i = 0 To saved.GetUpperBound(0)
                strings(saved(i, 0)) = saved(i, 1)
            Next
        End Sub

        ''' <summary>
        ''' The name under which GetSetting and SaveSetting keep the host's and its modules' settings.
        ''' </summary>
        Public Function YSUtil_GetAppTitle() As String
            Return "Elneto"
        End Function

        Public Function YSUtil_GetHelpForControl(ByVal helpTexts As Dictionary(Of String, String), ByVal controlName As String) As String
            Dim help As String = Nothing
            If helpTexts IsNot Nothing AndAlso helpTexts.TryGetValue(controlName, help) Then Return help
            Return ""
        End Function

    End Module

End Namespace
