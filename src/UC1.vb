' Hosts the MailBeat settings page inside a host that calls SetHost, LoadValues and Apply and
' reads Dirty through IModulePropAPI. LoadValues fills the controls from per-user settings stored
' under the application title in a "MailBeat" section, and Apply writes them back, including the
' grid's column widths, which InitializeGrid reads again. The missive list is a CMissives
' collection shown in a C1FlexGrid whose hidden first column carries each missive id. Adding,
' editing and deleting go through one frmModify window at a time and save the collection at once,
' separately from Apply. Moving the mouse over any control sends that control's tooltip text to
' the host as hot help, and the To address can be typed or picked from the address book through a
' Redemption session.
Option Strict Off
Option Explicit On
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports ElnetoShared
Imports MailBeat
Imports MailBeat.MailBeatShared
Imports System.Text.RegularExpressions

Public Class UC1
    Implements ElnetoInterfaceEngine.IModulePropAPI     'Implements the IModulePropAPI interface.

#Region " MailBeat.vbp: UC1.ctl "

    '---------------------------------------------------------------------------------------
    ' Module    : UC1
    ' Purpose   : Contains property settings for the MailBeat module.
    '           :   This module is hosted by an authoring environment to allow the user
    '           :   to configure settings for the MailBeat module.
    '---------------------------------------------------------------------------------------

#Region "Member Variables"
    ''' <summary>
    ''' Late bound, which Option Strict Off permits. The code calls OutlookApplication,
    ''' OnStatusChange and SetHotHelp on it. SetDirty and HandleMouseMove check it for Nothing
    ''' first; the Outlook button handlers do not.
    ''' </summary>
    Private m_host As Object          'Holds a reference to the Host object (IEngineHost interface).
    Private m_isDirty As Boolean      'Is the module dirty.
    ''' <summary>
    ''' True while LoadValues fills the controls, so that the change events it raises do not mark
    ''' the page dirty.
    ''' </summary>
    Private m_initializing As Boolean     'Are we still initializing?
    Private m_manualSetting As Boolean
    ''' <summary>
    ''' Holds the name of the control whose help was last sent, not the help text itself.
    ''' HandleMouseMove compares against it to skip repeat sends.
    ''' </summary>
    Private m_lastHotHelp As String
    ''' <summary>
    ''' Passed as the second argument of every SetHotHelp call.
    ''' </summary>
    Private m_errorState As String

    Private m_helpTexts As Dictionary(Of String, String)
    Private m_langStrings As Dictionary(Of String, String)

    ''' <summary>
    ''' The collection is loaded afresh by LoadValues and each time the page becomes visible.
    ''' m_missive is the missive currently being added, edited or deleted.
    ''' </summary>
    Private m_missives As CMissives
    Private m_missive As CMissive
    ''' <summary>
    ''' Tells AllDone whether an OK result must add m_missive to the collection (new) or only save
    ''' it (edit).
    ''' </summary>
    Private m_addingNewMissive As Boolean
    ''' <summary>
    ''' Set together with the store id when a folder is picked, and written by Apply so that the
    ''' pair identifies the monitored folder.
    ''' </summary>
    Private m_missiveFolderEntryId As String
    Private m_missiveFolderStoreId As String
    ''' <summary>
    ''' Set only by a folder pick and cleared by LoadValues. Apply shows the restart message only
    ''' when it is set.
    ''' </summary>
    Private m_userChangedFolder As Boolean
    ''' <summary>
    ''' Apply saves this field rather than txtWavFile.Text, so the saved sound path comes from the
    ''' file dialog or from LoadValues.
    ''' </summary>
    Private m_soundFileFullPath As String

    Private m_rdoSession As Redemption.RDOSession
    ''' <summary>
    ''' The m_sender fields describe the chosen To recipient. The address-book picker fills them
    ''' from the selection, and txtEmailTo_Validated fills them from typed text. CmdChooseTo_Click
    ''' uses them to preselect the current recipient.
    ''' </summary>
    Private m_senderEmailAddress As String
    Private m_senderEntryId As String
    Private m_senderName As String
    Private m_senderAddressType As String
    ''' <summary>
    ''' True after the user edits txtEmailTo, and false after code sets the text. Validated rebuilds
    ''' the sender fields from the text only while it is true.
    ''' </summary>
    Private m_userGenerated As Boolean

    ''' <summary>
    ''' Grid column indexes. FillGrid builds each row's tab-separated text in this same order, so
    ''' the constants, InitializeGrid and FillGrid must change together.
    ''' </summary>
    Private Const m_colMissiveId = 0
    Private Const m_colMissiveTo = 1
    Private Const m_colMissiveSubject = 2
    Private Const m_colFrequency = 3
    Private Const m_colLastSent = 4
    Private Const m_colWaitingForResponse = 5
    Private Const m_colLastResponseReceived = 6

#End Region

#Region " Private Functions "
    ''' <summary>
    ''' An empty control name makes HandleMouseMove always send the host empty help together with
    ''' the current m_errorState.
    ''' </summary>
    Private Sub RefreshErrorState()
        HandleMouseMove("")
    End Sub

    ''' <summary>
    ''' Marks the page changed and tells the host, which can then read Dirty. It does nothing while
    ''' LoadValues is running.
    ''' </summary>
    Private Sub SetDirty()
        On Error GoTo Err_Handler

        If m_initializing Then Exit Sub
        m_isDirty = True
        If m_host IsNot Nothing Then
            m_host.OnStatusChange()
        End If
        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.SetDirty")
    End Sub
#End Region

#Region " Form Control Events "
    Private Sub chkTimerEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkTimerEnabled.CheckedChanged
        SetDirty()
    End Sub
    Private Sub txtTimerGranularity_TextChanged(sender As Object, e As EventArgs) Handles txtTimerGranularity.TextChanged
        SetDirty()
    End Sub
    Private Sub txtMonitorOutlookFolder_TextChanged(sender As Object, e As EventArgs) Handles txtMonitorOutlookFolder.TextChanged
        SetDirty()
    End Sub
    Private Sub chkRepliesFromThisMachineWanted_CheckedChanged(sender As Object, e As EventArgs) Handles chkRepliesFromThisMachineWanted.CheckedChanged
        SetDirty()
    End Sub
    Private Sub chkDeleteMissivesWanted_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeleteMissivesWanted.CheckedChanged
        SetDirty()
    End Sub
    Private Sub chkSendEmailTo_CheckedChanged(sender As Object, e As EventArgs) Handles chkSendEmailTo.CheckedChanged
        SetDirty()
    End Sub
    Private Sub txtEmailTo_TextChanged(sender As Object, e As EventArgs) Handles txtEmailTo.TextChanged
        SetDirty()
    End Sub
    Private Sub chkDisplayNotification_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayNotification.CheckedChanged
        SetDirty()
    End Sub
    Private Sub chkPlaySound_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlaySound.CheckedChanged
        SetDirty()
    End Sub
    Private Sub txtWavFile_TextChanged(sender As Object, e As EventArgs) Handles txtWavFile.TextChanged
        SetDirty()
    End Sub

    ''' <summary>
    ''' A resized column counts as a change so that Apply will store the new width.
    ''' </summary>
    Private Sub grdMissives_AfterResizeColumn(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdMissives.AfterResizeColumn
        SetDirty()
    End Sub
    ''' <summary>
    ''' Checking cmdEdit.Enabled stops a double-click from opening an editor while one is already
    ''' open or while the grid has no missive rows.
    ''' </summary>
    Private Sub grdMissives_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles grdMissives.DoubleClick
        If cmdEdit.Enabled Then
            cmdEdit_Click(cmdEdit, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' PickFolder returns Nothing when the user cancels, and then nothing changes. Setting the path
    ''' text raises TextChanged, which marks the page dirty.
    ''' </summary>
    Private Sub cmdOutlookFolder_Click(sender As Object, e As EventArgs) Handles cmdOutlookFolder.Click
        Dim myOlApp As Outlook.Application = m_host.OutlookApplication
        Dim myOlNs As Outlook.NameSpace = myOlApp.GetNamespace("MAPI")
        Dim myFolder As Outlook.MAPIFolder = myOlNs.PickFolder

        If Not (myFolder Is Nothing) Then
            m_missiveFolderEntryId = myFolder.EntryID
            m_missiveFolderStoreId = myFolder.StoreID
            txtMonitorOutlookFolder.Text = myFolder.FolderPath
            m_userChangedFolder = True
        End If
    End Sub

    'Bring up a window for editing a new missive.
    Private Sub cmdAdd_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAdd.Click
        On Error GoTo Err_Handler

        Dim myNamespace As Outlook.NameSpace
        Dim ix As Integer
        Dim LastLineNumber As Integer = 2

        ' The new id and subject number are one past the highest id listed, 1 when none is. With
        ' ids 2 and 3 this gives id 4 and "MailBeat Missive4". The missive joins m_missives only
        ' when AllDone reports OK.
        m_missive = New CMissive
        ' m_missive starts with the CMissive default id. With two listed missives whose ids are 5
        ' and 2, the loop leaves 5.
        For ix = 0 To m_missives.Count - 1
            m_missive.MissiveId = Math.Max(m_missive.MissiveId, m_missives.Item(ix).MissiveId)
        Next
        m_missive.MissiveId = m_missive.MissiveId + 1
        m_missive.MissiveSubject = "MailBeat Missive" & m_missive.MissiveId
        ' A new missive starts with a frequency of 30.
        m_missive.MissiveFrequency = 30

        If Not (m_missive Is Nothing) Then
            LastLineNumber = 4
            myNamespace = m_host.OutlookApplication.GetNamespace("MAPI")

            LastLineNumber = 6
            'Remove the Add/Edit buttons to prevent multiple instances of edit screens.
            cmdAdd.Enabled = False
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False

            LastLineNumber = 8
            m_addingNewMissive = True
            ' The new missive is handed to the form but stays outside m_missives. A cancelled add
            ' therefore leaves the collection as it was.
            m_frmModify = New frmModify    'Bring up the form.
            m_frmModify.olNamespace = myNamespace
            m_frmModify.Missive = m_missive
            m_frmModify.Show()
            myNamespace = Nothing
        End If
        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred.  LastLineNumber: " & LastLineNumber & ";  Reason: " & Err.Description, , "MailBeat.cmdAdd_Click")
        Exit Sub
    End Sub

    'Bring up an edit window for an existing missive.
    Private Sub cmdEdit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdEdit.Click
        On Error GoTo Err_Handler

        Dim myNamespace As Outlook.NameSpace
        Dim LastLineNumber As Integer = 2
        ' RowSel gives the selected grid row. The hidden id column identifies the missive, so the
        ' grid's sort or display order does not matter.
        Dim missiveId As Integer = CInt(grdMissives.Item(grdMissives.RowSel, m_colMissiveId))

        m_missive = m_missives.Find(missiveId)
        If Not (m_missive Is Nothing) Then
            LastLineNumber = 4
            myNamespace = m_host.OutlookApplication.GetNamespace("MAPI")

            LastLineNumber = 6
            'Remove the Add/Edit buttons to prevent multiple instances of edit screens.
            cmdAdd.Enabled = False
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False

            'Display a window for editing an existing entry.
            m_addingNewMissive = False
            ' AllDone sets m_frmModify to Nothing, so a new form is normally created here.
            If m_frmModify Is Nothing Then
                m_frmModify = New frmModify    'Bring up the form.
            End If
            m_frmModify.olNamespace = myNamespace
            m_frmModify.Missive = m_missive
            m_frmModify.Show()
            myNamespace = Nothing
        End If
        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred.  LastLineNumber: " & LastLineNumber & ";  Reason: " & Err.Description, , "MailBeat.cmdEdit_Click")
        Exit Sub
    End Sub
    ''' <summary>
    ''' Deletes the selected missive and saves the collection immediately. This is not part of Apply
    ''' and does not mark the page dirty.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDelete.Click
        On Error GoTo Err_Handler

        Dim missiveId As Integer
        Dim LastLineNumber As Integer = 2

        missiveId = CInt(grdMissives.Item(grdMissives.RowSel, m_colMissiveId))
        m_missive = m_missives.Find(missiveId)
        If Not (m_missive Is Nothing) Then

            LastLineNumber = 4
            m_missives.Remove(missiveId)

            LastLineNumber = 6
            m_missives.Save()

            ' The grid is rebuilt from the collection rather than losing one row, so the rows
            ' always match what was saved.
            InitializeGrid()
            FillGrid()

            LastLineNumber = 8
            ' One row means only the header remains. FillGrid has already disabled the buttons in
            ' that case as well.
            If grdMissives.Rows.Count = 1 Then
                cmdDelete.Enabled = False
                cmdEdit.Enabled = False
            End If

        End If
        Exit Sub
Err_Handler:
        YSUtil_MsgBox("Error occurred.  LastLineNumber: " & LastLineNumber & ";  Reason: " & Err.Description, , "MailBeat.cmdDelete_Click")
        Exit Sub
    End Sub

    Private WithEvents m_frmModify As frmModify
    ''' <summary>
    ''' Raised by frmModify when its window finishes. The buttons are restored first, so they come
    ''' back whether the user confirmed or cancelled.
    ''' </summary>
    Private Sub m_frmModify_AllDone(ByRef results As MsgBoxResult) Handles m_frmModify.AllDone
        On Error GoTo Err_Handler

        'We can add now.
        cmdAdd.Enabled = True

        'We can edit/delete a missive as long as at least 1 missive exists.
        If grdMissives.Rows.Count > 1 Then
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
        End If

        ' Only an OK result saves anything. For an add, this is also the point where the new
        ' missive joins the collection.
        If results = vbOK Then
            If m_addingNewMissive Then
                m_missives.Add(m_missive)
            End If

            'Save the results.
            m_missives.Save()
            InitializeGrid()
            FillGrid()
        End If
        ' Dropping the reference lets the next edit create a fresh form.
        m_frmModify = Nothing

        Exit Sub
Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.frmEditmissive.AllDone")
        Exit Sub
    End Sub

#End Region

#Region " UserControl Events "
    Private Sub UserControl_Initialize()
    End Sub
    ''' <summary>
    ''' The steps run in order: language strings load before SetControlsWithLocalStrings uses them,
    ''' and tooltips load into the help table before mouse moves can look them up. Setting control
    ''' text here raises change events outside m_initializing, which can mark the page dirty;
    ''' clearing m_isDirty at the end undoes that.
    ''' </summary>
    Private Sub UserControl_Show() Handles Me.Load
        YSUtil_SetTheme(Me)
        YSUtil_LoadLanguageStrings(m_langStrings, "MailBeat")
        LoadHelpText()
        SetControlsWithLocalStrings()
        LoadValues()
        RefreshErrorState()
        m_isDirty = False
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets every release step run even if closing the edit form fails.
    ''' </summary>
    Private Sub UserControl_Terminate()
        On Error Resume Next

        If Not (m_frmModify Is Nothing) Then
            m_frmModify.Close()
            m_frmModify.Dispose()
            m_frmModify = Nothing
        End If
        m_missive = Nothing
        m_missives = Nothing
        m_host = Nothing
    End Sub
#End Region

#Region " ElnetoInterfaceEngine.IModulePropAPI Implementation "
    ''' <summary>
    ''' Stores the host for later calls. Hot help and status changes are not sent before this runs.
    ''' </summary>
    Public Sub SetHost(ByRef theHost As Object) Implements ElnetoInterfaceEngine.IModulePropAPI.SetHost
        On Error GoTo Err_Handler

        m_host = theHost
        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.SetHost")
        Exit Sub

    End Sub

    ReadOnly Property Dirty() As Boolean Implements ElnetoInterfaceEngine.IModulePropAPI.Dirty
        Get
            Return m_isDirty
        End Get
    End Property

    ''' <summary>
    ''' Enables or disables every top-level control. Edit and Delete are then disabled again when
    ''' the grid holds only its header, so enabling the page does not offer actions with no missive
    ''' to act on.
    ''' </summary>
    WriteOnly Property Enabled() As Boolean Implements ElnetoInterfaceEngine.IModulePropAPI.Enabled
        Set(ByVal Value As Boolean)
            Dim objControl

            For Each objControl In Me.Controls
                objControl.enabled = Value
            Next

            'Handle each group as a separate unit.
            If grdMissives.Rows.Count = 1 Then
                cmdEdit.Enabled = False
                cmdDelete.Enabled = False
            End If

        End Set
    End Property

    ''' <summary>
    ''' Writes each setting under the application title and the "MailBeat" section. Widths are
    ''' stored as text, and check states are converted to strings under Option Strict Off. The
    ''' widths use the same keys InitializeGrid reads. The missive list is not written here, because
    ''' its own Save runs on each add, edit and delete.
    ''' </summary>
    Public Sub Apply() Implements ElnetoInterfaceEngine.IModulePropAPI.Apply
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthTo", CStr(grdMissives.Cols(m_colMissiveTo).Width))
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthSubject", CStr(grdMissives.Cols(m_colMissiveSubject).Width))
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthFrequency", CStr(grdMissives.Cols(m_colFrequency).Width))
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthLastSent", CStr(grdMissives.Cols(m_colLastSent).Width))
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthWaitingForResponse", CStr(grdMissives.Cols(m_colWaitingForResponse).Width))
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthLastResponseReceived", CStr(grdMissives.Cols(m_colLastResponseReceived).Width))

        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "TimerEnabled", chkTimerEnabled.Checked)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "TimerGranularity", txtTimerGranularity.Text)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "MissiveFolderEntryId", m_missiveFolderEntryId)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "MissiveFolderStoreId", m_missiveFolderStoreId)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "MissiveFolderFullPath", txtMonitorOutlookFolder.Text)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "RepliesFromThisMachineWanted", chkRepliesFromThisMachineWanted.Checked)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "DeleteMissivesWanted", chkDeleteMissivesWanted.Checked)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionSendEmailWanted", chkSendEmailTo.Checked)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionMessageTo", txtEmailTo.Text)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionShowWindowWanted", chkDisplayNotification.Checked)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionPlaySoundWanted", chkPlaySound.Checked)
        SaveSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionPlaySoundFile", m_soundFileFullPath)

        ' The folder ids are only recorded here; the message tells the user that a restart of
        ' Outlook is needed for the new folder to be used.
        If m_userChangedFolder Then
            MsgBox("Outlook will need to be restarted in order to enact these changes.", , "MailBeat")
        End If

        m_isDirty = False
    End Sub

    ''' <summary>
    ''' Reloads the missives and every setting, using the GetSetting defaults when a key is absent,
    ''' such as "30" for the timer granularity and an empty folder. LastLineNumber marks which group
    ''' of steps was running, for the error message.
    ''' </summary>
    Public Sub LoadValues() Implements ElnetoInterfaceEngine.IModulePropAPI.LoadValues
        On Error GoTo Err_Handler

        m_initializing = True

        Dim LastLineNumber As Integer = 2

        C1DockingTab1.SelectedIndex = 0
        ' A fresh collection drops any missives still held in memory. The grid is cleared first,
        ' so it stays empty when Load returns False.
        m_missives = New CMissives
        InitializeGrid()
        If m_missives.Load() Then
            FillGrid()
        End If

        LastLineNumber = 4
        chkTimerEnabled.Checked = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "TimerEnabled", True)
        txtTimerGranularity.Text = GetSetting(YSUtil_GetAppTitle, "MailBeat", "TimerGranularity", "30")
        m_missiveFolderEntryId = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "MissiveFolderEntryId", "")
        m_missiveFolderStoreId = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "MissiveFolderStoreId", "")
        txtMonitorOutlookFolder.Text = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "MissiveFolderFullPath", "")
        chkRepliesFromThisMachineWanted.Checked = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "RepliesFromThisMachineWanted", True)
        chkDeleteMissivesWanted.Checked = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "DeleteMissivesWanted", False)
        ' The stored folder counts as unchanged, so Apply only asks for a restart after a new
        ' pick.
        m_userChangedFolder = False

        LastLineNumber = 8
        chkSendEmailTo.Checked = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionSendEmailWanted", False)
        txtEmailTo.Text = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionMessageTo", "")
        m_userGenerated = False
        chkDisplayNotification.Checked = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionShowWindowWanted", True)
        chkPlaySound.Checked = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionPlaySoundWanted", False)
        m_soundFileFullPath = GetSetting(YSUtil_GetAppTitle(), "MailBeat", "ActionPlaySoundFile", "")
        txtWavFile.Text = m_soundFileFullPath

        m_initializing = False
        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred at line " & LastLineNumber & ".  Reason: " & Err.Description, , "MailBeat.LoadValues")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Any message other than "ResetHelpText" is ignored, and the reply is always "ok". Clearing
    ''' m_lastHotHelp makes the next mouse move resend help, even over the same control.
    ''' </summary>
    Public Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String Implements ElnetoInterfaceEngine.IModulePropAPI.SendPropMessage
        If theMessage = "ResetHelpText" Then
            m_lastHotHelp = ""
        End If

        Return "ok"
    End Function
#End Region

#Region " MailBeat Functions "
    ''' <summary>
    ''' Each time the page is shown, the missives are reloaded from storage and the grid is rebuilt.
    ''' Missive edits already go through Save, so the reload shows the stored list.
    ''' </summary>
    Private Sub UC1_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        On Error GoTo Err_Handler

        If Me.Visible = True Then
            WriteToLog("UC1_VisibleChanged", "Prop is now visible", False)

            m_missives = New CMissives  'We want to drop any changes not saved.
            m_missives.Load()
            InitializeGrid()
            FillGrid()
        Else
            WriteToLog("UC1_VisibleChanged", "Prop is now invisible", False)
        End If
        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.UC1.VisibleChanged")
        Exit Sub
    End Sub
    Private Sub InitializeGrid()
        ' Clears the cell data and keeps only the header row, so FillGrid can append rows with
        ' AddItem from row 1.
        grdMissives.Clear(C1.Win.C1FlexGrid.ClearFlags.UserData)
        grdMissives.Rows.Count = 1

        grdMissives.Cols.Count = 7  'Allow for 7 columns in the grid.

        'Make the first column hidden and carry the missive Id.
        grdMissives.Cols(m_colMissiveId).Name = "MissiveId"
        grdMissives.Cols(m_colMissiveId).Visible = False
        grdMissives.Cols(m_colMissiveId).Width = 0
        grdMissives.Cols(m_colMissiveId).DataType = GetType(Integer)
        grdMissives.Cols(m_colMissiveId).Caption = "Id"

        grdMissives.Cols(m_colMissiveTo).Name = "MissiveTo"
        grdMissives.Cols(m_colMissiveTo).Visible = True
        ' Widths come from the values Apply saved, with defaults of 100 for the To and Subject
        ' columns and 50 for the rest. A stored value that is not numeric makes CInt raise an
        ' error in the calling method's handler.
        grdMissives.Cols(m_colMissiveTo).Width = CInt(GetSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthTo", "100"))
        grdMissives.Cols(m_colMissiveTo).DataType = GetType(String)
        grdMissives.Cols(m_colMissiveTo).Caption = "To"

        grdMissives.Cols(m_colMissiveSubject).Name = "MissiveSubject"
        grdMissives.Cols(m_colMissiveSubject).Visible = True
        grdMissives.Cols(m_colMissiveSubject).Width = CInt(GetSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthSubject", "100"))
        grdMissives.Cols(m_colMissiveSubject).DataType = GetType(String)
        grdMissives.Cols(m_colMissiveSubject).Caption = "Missive Subject"

        grdMissives.Cols(m_colFrequency).Name = "MissiveFrequency"
        grdMissives.Cols(m_colFrequency).Visible = True
        grdMissives.Cols(m_colFrequency).Width = CInt(GetSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthFrequency", "50"))
        grdMissives.Cols(m_colFrequency).DataType = GetType(String)
        grdMissives.Cols(m_colFrequency).Caption = "Frequency"

        grdMissives.Cols(m_colLastSent).Name = "LastSent"
        grdMissives.Cols(m_colLastSent).Visible = True
        grdMissives.Cols(m_colLastSent).Width = CInt(GetSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthLastSent", "50"))
        grdMissives.Cols(m_colLastSent).DataType = GetType(String)
        grdMissives.Cols(m_colLastSent).Caption = "Last Sent"

        grdMissives.Cols(m_colWaitingForResponse).Name = "WaitingForResponse"
        grdMissives.Cols(m_colWaitingForResponse).Visible = True
        grdMissives.Cols(m_colWaitingForResponse).Width = CInt(GetSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthWaitingForResponse", "50"))
        grdMissives.Cols(m_colWaitingForResponse).DataType = GetType(Boolean)
        grdMissives.Cols(m_colWaitingForResponse).Caption = "Waiting For Response"

        grdMissives.Cols(m_colLastResponseReceived).Name = "LastResponseReceived"
        grdMissives.Cols(m_colLastResponseReceived).Visible = True
        grdMissives.Cols(m_colLastResponseReceived).Width = CInt(GetSetting(YSUtil_GetAppTitle(), "MailBeat", "WidthLastResponseReceived", "50"))
        grdMissives.Cols(m_colLastResponseReceived).DataType = GetType(String)
        grdMissives.Cols(m_colLastResponseReceived).Caption = "Last Response Received"

        ' The last visible column is stretched to fill the remaining grid width.
        grdMissives.ExtendLastCol = True
    End Sub
    Public Sub FillGrid()
        On Error GoTo Err_Handler

        Dim ix As Integer
        Dim myMissive As CMissive = Nothing
        Dim sData As String
        Dim LastLineNumber As Integer = 2

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        LastLineNumber = 4
        WriteToLog("FillGrid", "Missives: " & m_missives.Count, False)
        For ix = 0 To m_missives.Count - 1
            myMissive = m_missives.Item(ix)
            ' AddItem splits this text at each tab into consecutive columns starting at column 0.
            ' For example, "7<tab>To<tab>Subject..." puts 7 in the hidden id column.
            sData = myMissive.MissiveId & vbTab & myMissive.MissiveTo & vbTab & myMissive.MissiveSubject & vbTab & myMissive.MissiveFrequency & vbTab & myMissive.LastSent & vbTab & myMissive.WaitingForResponse & vbTab & myMissive.LastResponseReceived

            grdMissives.AddItem(sData)
            myMissive = Nothing
        Next
        ' Row heights are fitted once, after all rows are added, rather than once per row.
        grdMissives.AutoSizeRows()
        grdMissives.Refresh()

        ' Edit and Delete are available only when at least one missive is listed.
        If m_missives.Count > 0 Then
            LastLineNumber = 22
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
        Else
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

Err_Handler:
        ' The wait cursor is restored here as well, so an error does not leave it showing.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        YSUtil_MsgBox("Error occurred at line " & LastLineNumber & ".  Reason: " & Err.Description, , "MailBeat.FillGrid")
        Exit Sub

    End Sub

#End Region

#Region " MailBeat hotspot functions "
    ''' <summary>
    ''' Each control's help text is its ToolTip1 text, keyed by the control's name. The mouse moving
    ''' over any control of the page then sends that control's help to the host.
    ''' </summary>
    Private Sub LoadHelpText()
        m_helpTexts = New Dictionary(Of String, String)
        LoadHelpTextFor(Me)
    End Sub
    ''' <summary>
    ''' Walks the control tree depth first, so controls inside containers get help text too. When
    ''' two controls share a name, the one visited later sets the entry. Each control also gets a
    ''' MouseMove handler that passes its name, resolved late bound through sender.Name.
    ''' </summary>
    Private Sub LoadHelpTextFor(ByVal theParent As Control)
        For Each objControl As Control In theParent.Controls
            m_helpTexts(objControl.Name) = ToolTip1.GetToolTip(objControl)
            AddHandler objControl.MouseMove, Sub(sender As Object, e As MouseEventArgs) HandleMouseMove(sender.Name)
            LoadHelpTextFor(objControl)
        Next
    End Sub
    ''' <summary>
    ''' A control whose name is a key in m_langStrings takes that string as its text; the others
    ''' keep the designer's.
    ''' </summary>
    Private Sub SetControlsWithLocalStrings()
        ' Controls.Find with True searches nested containers. Every control with a matching name,
        ' at any depth, takes the translated text.
        For Each theName In m_langStrings.Keys
            For Each objControl In Me.Controls.Find(theName, True)
                objControl.Text = m_langStrings(theName)
            Next
        Next
    End Sub
    ''' <summary>
    ''' An empty name clears the remembered control and always sends empty help. A non-empty name
    ''' sends its help only when it differs from the last control. Moving within one control
    ''' therefore does not call the host again.
    ''' </summary>
    Private Sub HandleMouseMove(ByRef theControlName As String)
        Dim hot_help As String = ""

        If Not (m_host Is Nothing) Then
            If theControlName = "" Then
                m_lastHotHelp = ""
                m_host.SetHotHelp(hot_help, m_errorState)
            Else
                If Not (m_lastHotHelp = theControlName) Then
                    m_lastHotHelp = theControlName  'Only need to refresh for a different control.
                    hot_help = YSUtil_GetHelpForControl(m_helpTexts, theControlName)
                    m_host.SetHotHelp(hot_help, m_errorState)
                End If
            End If
        End If
    End Sub
#End Region

#Region " Handle the ""To"" Selection of users "
    Private Sub CmdChooseTo_Click(sender As Object, e As EventArgs) Handles cmdChooseTo.Click
        On Error GoTo Err_Handler

        Dim myOlApp As Microsoft.Office.Interop.Outlook.Application = m_host.OutlookApplication
        Dim myOlNs As Microsoft.Office.Interop.Outlook.NameSpace = myOlApp.GetNamespace("MAPI")
        Dim oInboxFolder As Redemption.RDOFolder
        Dim objRDOItems As Redemption.RDOItems
        Dim objRDOMail As Redemption.RDOMail
        Dim myRDOAddressBook As Redemption.RDOAddressBook
        Dim myRDOAddressEntry As Redemption.RDOAddressEntry
        Dim myMissiveToRDORecipients As Redemption.RDORecipients
        Dim myMissiveToRDORecipient As Redemption.RDORecipient
        Dim bResolved As Boolean
        Dim myChosenRecipients As Redemption.RDORecipients

        ' The new Redemption session reuses the MAPI session of the host's Outlook, so its address
        ' book and folders are the ones Outlook has open.
        m_rdoSession = New Redemption.SSRDOSession
        m_rdoSession.MAPIOBJECT = myOlNs.MAPIOBJECT
        myMissiveToRDORecipients = Nothing

        'Construct an address resolver recipients collection.
        If m_senderName <> "" Then
            'It may seem weird to start with the last email received, but using Outlook fixes the issue with ambiguous addressing in the GAL with a collection of entries in exchange server.
            bResolved = False
            oInboxFolder = m_rdoSession.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderInbox)
            objRDOItems = oInboxFolder.Items
            objRDOMail = objRDOItems.Add

            objRDOMail.Subject = "Test"

            ' Resolution is tried in order. The stored entry id is tried first, then the display
            ' name placed in CC, then the email address in CC. If all fail, the recipient list is
            ' cleared so that nothing is preselected.
            If m_senderEntryId <> "" Then
                'Prefer to use the entryid of the object if it's available.
                myRDOAddressEntry = m_rdoSession.GetAddressEntryFromID(m_senderEntryId)
                myMissiveToRDORecipient = objRDOMail.Recipients.Add(myRDOAddressEntry)
                bResolved = objRDOMail.Recipients.ResolveAll()
            End If

            If bResolved = False Then
                objRDOMail.CC = m_senderName
                bResolved = objRDOMail.Recipients.ResolveAll()
                If bResolved = False Then
                    objRDOMail.CC = m_senderEmailAddress
                    bResolved = objRDOMail.Recipients.ResolveAll()
                End If
                If bResolved = False Then objRDOMail.Recipients.Clear()
            End If

            myMissiveToRDORecipients = objRDOMail.Recipients

            objRDOMail.Delete()
        End If

        myRDOAddressBook = m_rdoSession.AddressBook

        ' Shows the address book with the resolved recipients, or with Nothing when no sender name
        ' is stored. A returned value of Nothing means no selection was made, and the current
        ' fields are kept.
        myChosenRecipients = myRDOAddressBook.ShowAddressBook(myMissiveToRDORecipients, "Select Where to Send The Missive:", False, True, 1, "To")
        If Not (myChosenRecipients Is Nothing) Then
            WriteToLog("SelectTo", "ChosenRecipients is valid", False)
            myMissiveToRDORecipient = Nothing
            If myChosenRecipients.Count >= 1 Then
                WriteToLog("SelectTo", "ChosenRecipients.Count: " & myChosenRecipients.Count, False)
                ' Redemption collections are 1-based, so Item(1) is the first chosen recipient,
                ' and any further choices are ignored.
                myMissiveToRDORecipient = myChosenRecipients.Item(1)
                If Not (myMissiveToRDORecipient Is Nothing) Then
                    WriteToLog("SelectTo", "MyRecipient is valid", False)
                    myRDOAddressEntry = myMissiveToRDORecipient.AddressEntry
                    ' A recipient without an address entry is stored as an SMTP address with no
                    ' entry id, so its raw address stands in for the lookup.
                    If (myRDOAddressEntry Is Nothing) Then
                        WriteToLog("SelectTo", "MyAddressEntry is Nothing", False)
                        m_senderName = myMissiveToRDORecipient.Name
                        m_senderAddressType = "SMTP"
                        m_senderEmailAddress = myMissiveToRDORecipient.Address
                        m_senderEntryId = ""
                        txtEmailTo.Text = m_senderName
                    Else
                        WriteToLog("SelectTo", "MyAddressEntry is valid", False)
                        m_senderName = myRDOAddressEntry.Name
                        m_senderAddressType = myRDOAddressEntry.Type
                        m_senderEmailAddress = myRDOAddressEntry.Address
                        m_senderEntryId = myRDOAddressEntry.EntryID
                        txtEmailTo.Text = m_senderName
                    End If
                    ' Setting txtEmailTo.Text just raised TextChanged, which sets the flag.
                    ' Clearing it keeps Validated from overwriting the picked entry id and address
                    ' type.
                    m_userGenerated = False
                End If
            End If
        End If
        WriteToLog("SelectTo", "Leaving", False)

        objRDOMail = Nothing
        objRDOItems = Nothing
        oInboxFolder = Nothing
        myRDOAddressBook = Nothing
        myRDOAddressEntry = Nothing
        myMissiveToRDORecipient = Nothing
        myChosenRecipients = Nothing
        myOlNs = Nothing

        Exit Sub

Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.EditStaleEmailRule.SelectTo")
    End Sub

    ''' <summary>
    ''' Typing, deleting or pasting sets this flag. The address-book picker and LoadValues clear it
    ''' after they set the text, so the entry id picked survives Validated.
    ''' </summary>
    Private Sub txtEmailTo_KeyPress(sender As Object, e As EventArgs) Handles txtEmailTo.KeyPress, txtEmailTo.TextChanged
        m_userGenerated = True
    End Sub
    ''' <summary>
    ''' Text the user changes becomes an SMTP recipient. Its name is the whole text and its address
    ''' is the first address-like part found in it, or empty when none is found. The entry id is
    ''' cleared so that it no longer points to an earlier choice.
    ''' </summary>
    Private Sub txtEmailTo_Validated(sender As Object, e As EventArgs) Handles txtEmailTo.Validated
        If m_userGenerated Then
            m_senderName = txtEmailTo.Text
            m_senderAddressType = "SMTP"
            m_senderEmailAddress = ExtractEmailAddress(txtEmailTo.Text)
            m_senderEntryId = ""
        End If
        m_userGenerated = False
    End Sub
    Private Function ExtractEmailAddress(ByVal freeFormText As String) As String
        On Error GoTo Err_Handler

        Dim result = ""
        Dim sPattern = "\b[A-Za-z0-9._%+-]+@[A-Za-z0-9.-]+\.[A-Za-z]{2,4}\b"
        Dim sExtractedEmail = FetchRegularExpressionMatch(freeFormText, sPattern)

        WriteToLog("ExtractEmailAddress", "Extracting email address '" & sExtractedEmail & "' from '" & freeFormText & "'", False)
        Return sExtractedEmail

Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.ExtractEmailAddress")
        Return result

    End Function
    ''' <summary>
    ''' Empty input text returns an empty string without a message. An empty pattern shows a message
    ''' and also returns an empty string.
    ''' </summary>
    Private Function FetchRegularExpressionMatch(ByRef findIn As String, ByRef pattern As String) As String
        On Error GoTo Err_Handler

        Dim result = ""

        If findIn <> "" Then
            If pattern <> "" Then
                Dim findPattern As New Regex(pattern, RegexOptions.IgnoreCase)

                If findPattern.IsMatch(findIn) Then
                    Dim matches = Regex.Matches(findIn, pattern)
                    Return matches.Item(0).Value
                End If
            Else
                YSUtil_MsgBox("Error occurred.  Reason: No pattern specified.", , ".FindRegularExpressionMatch")
            End If
        End If
        Return result

Err_Handler:
        YSUtil_MsgBox("Error occurred.  Reason: " & Err.Description, , "MailBeat.FetchRegularExpressionMatch")
        Return result

    End Function
#End Region

#Region " Handle the choosing and playing of a sound file "
    ''' <summary>
    ''' The dialog opens with the Documents folder as its start point, because PathParsing splits
    ''' that folder's path into a parent directory and a file name. Cancelling leaves the sound path
    ''' unchanged.
    ''' </summary>
    Private Sub CmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Dim strPath As String = String.Empty    ' directory
        Dim strName As String = String.Empty    ' filename
        Dim fileName As String
        Dim s As String

        fileName = ""
        OpenFileDialog1.Multiselect = False
        s = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        PathParsing(s, strPath, strName)
        OpenFileDialog1.InitialDirectory = strPath
        OpenFileDialog1.FileName = strName
        OpenFileDialog1.DefaultExt = ""

        OpenFileDialog1.Title = "Choose Wav File:"
        OpenFileDialog1.Filter = "Wav Files (*.WAV)|*.wav|All Files (*.*)|*.*"

        ' With CheckFileExists off, the dialog can return a name that does not exist.
        ' CmdPlay_Click checks for the file before playing it.
        OpenFileDialog1.CheckFileExists = False
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            fileName = OpenFileDialog1.FileName
        End If

        If fileName <> "" Then
            txtWavFile.Text = fileName
            m_soundFileFullPath = txtWavFile.Text
            SetDirty()
        End If
    End Sub
    ''' <summary>
    ''' Scans backward for the last "/" or "\" and splits the path there, keeping the separator in
    ''' strPath. "C:\Users\Me\Documents" gives "C:\Users\Me\" and "Documents". With no separator
    ''' after index 0, both outputs are left unchanged. The function always returns True.
    ''' </summary>
    Public Function PathParsing(ByRef Path As String, ByRef strPath As String, ByRef strName As String) As Boolean
        Dim i As Integer
        For i = (Path.Length - 1) To 1 Step -1
            If Path.Substring(i, 1) = "/" Or Path.Substring(i, 1) = "\" Then Exit For
        Next

        If i > 0 Then
            strPath = Path.Substring(0, i + 1) ' strPath is the folder, with its separator
            Try
                strName = Path.Substring(i + 1) ' strName is the name that follows it
            Catch ex As Exception
                strName = ""
            End Try

        End If
        Return True
    End Function
    ''' <summary>
    ''' Plays only a file that exists. My.Computer.Audio.Play plays it in the background, so the
    ''' click returns at once.
    ''' </summary>
    Private Sub CmdPlay_Click(sender As Object, e As EventArgs) Handles cmdPlay.Click

        If System.IO.File.Exists(txtWavFile.Text) Then
            My.Computer.Audio.Play(txtWavFile.Text)
        End If


    End Sub

#End Region

    Private Sub C1DockingTabPage1_Click(sender As Object, e As EventArgs) Handles C1DockingTabPage1.Click
    End Sub

#End Region
End Class
