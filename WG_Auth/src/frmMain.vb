Imports System.Timers
Imports System.Configuration
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As Int32, ByVal bRevert As Int32) As Int32
    Declare Function GetMenuItemCount Lib "user32" (ByVal hMenu As Int32) As Int32
    Declare Function RemoveMenu Lib "user32" (ByVal hMenu As Int32, ByVal nPosition As Int32, ByVal wFlags As Int32) As Int32
    Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As Int32) As Int32

    Public Const MF_BYPOSITION As Long = &H400
    Public Const MF_DISABLED As Long = &H2
    'Event Log Constants
    Public Const EventLog_App_Name As String = "INTAUTH"
    Public Const EventLog_Err_Desc As String = "Application error - An application error occurred in - "
    Public Const EventLog_msg As String = "The Internet Authentication application has experienced an error. Please contact system administrator."
    Public Shared Applet As New AppletParams


    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'Create a Context Menu for the system tray
        Dim MyContextMenu As New ContextMenu
        MyContextMenu.MenuItems.Add("Check Internet Status", AddressOf ActivateMainForm)
        ' The tray Exit item reuses the button handler so it still asks before closing.
        MyContextMenu.MenuItems.Add("Exit", AddressOf cmdExit_Click)
        NotifyIcon.ContextMenu = MyContextMenu
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Dim myResponse As Integer

        myResponse = MsgBox("If you close this application you will not be able to access the internet! Are you sure?", MsgBoxStyle.YesNo, System.Configuration.ConfigurationSettings.AppSettings("Form_Text"))
        ' Any answer other than Yes leaves the application running.
        If myResponse = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Rem This section checks to see if the form was minimized, if so it hides it.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Me.Visible = False
    End Sub

    Private Sub ActivateMainForm(ByVal sender As Object, ByVal e As System.EventArgs)
        Rem This subroutine is called when the user right-clicks on the sys-tray icon and selects "Check Internet Status"
        Me.Visible = True
        ' Restoring the window state is needed because the form was hidden while minimized.
        Me.WindowState = FormWindowState.Normal
        Exit Sub
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'This section will take out the close(X) on the title bar
            Dim hMenu As Integer
            Dim MenuCount As Integer
            hMenu = GetSystemMenu(Me.Handle.ToInt32, 0)
            MenuCount = GetMenuItemCount(hMenu)
            ' Removes the last system-menu item by its zero-based position; on the standard menu
            ' that is Close, which also disables the title-bar X.
            RemoveMenu(hMenu, MenuCount - 1, MF_BYPOSITION Or MF_DISABLED)
            ' The title bar is not redrawn until this call, so the X would still look active.
            DrawMenuBar(Me.Handle.ToInt32)

            'Navigate to the appropriate web auth page so wg can give permission to app
            Try
                Me.wbMain.Navigate2("http://" & System.Configuration.ConfigurationSettings.AppSettings("Firebox_IP") & ":" & System.Configuration.ConfigurationSettings.AppSettings("Firebox_Port") & "/applet.html")
            Catch ex As Exception
                ' This fallback runs only when Navigate2 throws, not when the page loads but
                ' reports an error.
                Me.wbMain.Navigate2(System.Configuration.ConfigurationSettings.AppSettings("FBNotFoundPath"))
            End Try
        Catch err As Exception
            'write to eventlog
            WriteToEventLog("Error encountered when trying to load the Torrenor Solutions Internet Authentication application.", "WG_AUTH", EventLogEntryType.Error, "System")
            ' The failure is logged under source WG_AUTH in the System log before the form closes.
            Me.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Returns False instead of throwing, so a logging failure never stops the caller.
    ''' </summary>
    Public Shared Function WriteToEventLog(ByVal Entry As String, Optional ByVal AppName As String = "WG_AUTH", Optional ByVal EventType As System.Diagnostics.EventLogEntryType = EventLogEntryType.Information, Optional ByVal LogName As String = "Application") As Boolean

        Dim objEventLog As New EventLog()

        Try
            'Register the App as an Event Source
            If Not EventLog.SourceExists(AppName) Then

                EventLog.CreateEventSource(AppName, LogName)
            End If
            objEventLog.Source = AppName
            ' Write an informational entry to the event log.    
            objEventLog.WriteEntry(Entry, EventType)
            Return True
        Catch Ex As Exception
            Return False
        Finally
            objEventLog.Dispose()
        End Try

    End Function

    Private Sub llMain_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMain.LinkClicked
        System.Diagnostics.Process.Start("www.torrenorsolutions.example")
    End Sub

End Class

Public Class AppletParams
    Public Shared strIP As String
    Public Shared strPORT As String
    Public Shared strNOTFOUNDPATH As String
End Class
