''' <summary>
''' The start: a window that does the authoring environment's part for the MailBeat property page
''' and no more. It is also the host object that the page calls back late-bound.
''' </summary>
Public Class HostWindow
    Inherits Form

    Private ReadOnly m_page As New MailBeatProp.UC1
    Private ReadOnly m_pageApi As ElnetoInterfaceEngine.IModulePropAPI = m_page
    Private ReadOnly m_apply As New Button With {.Text = "&Apply", .Enabled = False}
    Private ReadOnly m_revert As New Button With {.Text = "&Revert"}
    Private ReadOnly m_pageOn As New CheckBox With {.Text = "Page &enabled", .Checked = True, .AutoSize = True}
    Private ReadOnly m_pageShown As New CheckBox With {.Text = "Page &shown", .Checked = True, .AutoSize = True}
    Private ReadOnly m_status As New Label With {.Dock = DockStyle.Bottom, .Height = 20}

    ''' <summary>
    ''' Outlook as the host hands it to its modules.
    ''' </summary>
    Public ReadOnly Property OutlookApplication As New Microsoft.Office.Interop.Outlook.Application

    Public Shared Sub Main()
        Application.Run(New HostWindow)
    End Sub

    Public Sub New()
        Text = "MailBeat properties"
        ClientSize = New Size(490, 470)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange({m_apply, m_revert, m_pageOn, m_pageShown})
        m_page.Dock = DockStyle.Fill
        m_pageApi.SetHost(Me)
        Controls.AddRange({m_page, buttons, m_status})
        AddHandler m_apply.Click, Sub()
                                      m_pageApi.Apply()
                                      OnStatusChange()
                                  End Sub
        AddHandler m_revert.Click, Sub()
                                       m_pageApi.LoadValues()
                                       OnStatusChange()
                                   End Sub
        AddHandler m_pageOn.CheckedChanged, Sub() m_pageApi.Enabled = m_pageOn.Checked
        AddHandler m_pageShown.CheckedChanged, Sub() m_page.Visible = m_pageShown.Checked
        AddHandler Shown, Sub() m_pageApi.SendPropMessage("ResetHelpText", "")
    End Sub

    ''' <summary>
    ''' The page's Dirty decides whether there is anything to apply.
    ''' </summary>
    Public Sub OnStatusChange()
        m_apply.Enabled = m_pageApi.Dirty
    End Sub

    Public Sub SetHotHelp(ByVal helpText As String, ByVal errorState As String)
        m_status.Text = helpText & If(String.IsNullOrEmpty(errorState), "", "  " & errorState)
    End Sub
End Class
