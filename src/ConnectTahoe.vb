' Exposes a COM-visible wrapper that holds one server connection object plus document settings set
' by the caller. Other methods read ServerClass directly, so ConnectOpen must run first: it
' creates the connection object, copies host, login and password into it, and opens the link
' either behind a hidden modal dialog or directly. Each document operation checks that a host name
' is set, reconnects the workspace and then delegates to the connection object, returning False or
' -1 on failure. GetLastError and GetLastMessage read back the failure, ConnectClose drops the
' connection, and two helpers report registry state and guard a named mutex.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text

<ComClass(ConnectTahoe.ClassId, ConnectTahoe.InterfaceId, ConnectTahoe.EventsId)> _
Public Class ConnectTahoe
    ''' <summary>
    ''' These three GUIDs fix the COM class, interface and event identities, so changing any of them
    ''' breaks registration for existing COM clients.
    ''' </summary>
    Public Const ClassId As String = "77A6A585-822D-4a98-AE49-CACAAF62E337"

    Public Const InterfaceId As String = "149A8059-C35C-4bf7-9141-1D4FDC6D16B1"

    Public Const EventsId As String = "2F65D661-E3E4-458a-8859-44D9382A15E3"
    'ConnectServer object
    Dim ServerClass As ServerClass
    'Connect Dialog instance
    Dim conDialogInstance As ConnectDialog
    ''' <summary>
    ''' Created on first use by GetMutex and released by RlsMutex; the same instance is reused on
    ''' later calls.
    ''' </summary>
    Dim lockMutex As System.Threading.Mutex
    ''' <summary>
    ''' Holds the code from the last failed ConnectOpen; GetLastError reports it once and then
    ''' resets it to 0.
    ''' </summary>
    Dim ErrorCode As Integer

    Dim strSelectFolder As String
    Dim strSelectWorkspace As String
    Dim strTitle As String
    Dim strDescription As String
    Dim strKeywords As String
    Dim nOverWrite As Short
    Dim bShowDialog As Boolean
    Dim bShowProfileDialog As Boolean
    Dim strCheckInComment As String

    'Class initialize
    Public Sub New()
        ' UI カルチャをカルチャと同期化
        System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture
        ' Dialog mode is the default, so ConnectOpen and SaveFile show the dialog unless a caller
        ' turns ShowDialog off.
        ShowDialog = True
    End Sub

    Public ReadOnly Property MainWinHandle() As Integer
        Get
            ' Calls MainWinHandleEx on every read; nothing is cached.
            Return MainWinHandleEx()
        End Get
    End Property

    'Selected Document WorkSpace
    Public Property SelectWorkspace() As String
        Get
            SelectWorkspace = strSelectWorkspace
        End Get
        Set(ByVal Value As String)
            strSelectWorkspace = Value
        End Set
    End Property

    'Selected Document Folder
    Public Property SelectFolder() As String
        Get
            SelectFolder = strSelectFolder
        End Get
        Set(ByVal Value As String)
            strSelectFolder = Value
        End Set
    End Property

    'Document Title
    Public Property Title() As String
        Get
            Title = strTitle
        End Get
        Set(ByVal Value As String)
            strTitle = Value
        End Set
    End Property

    'Document Description
    Public Property Description() As String
        Get
            Description = strDescription
        End Get
        Set(ByVal Value As String)
            strDescription = Value
        End Set
    End Property

    'Document Keywords
    Public Property Keywords() As String
        Get
            Keywords = strKeywords

        End Get
        Set(ByVal Value As String)
            strKeywords = Value

        End Set
    End Property

    ' Document CheckIn Comment
    Public Property CheckInComment() As String
        Get
            CheckInComment = strCheckInComment

        End Get
        Set(ByVal Value As String)
            strCheckInComment = Value
        End Set
    End Property

    'OverWrite
    Public Property OverWrite() As Short
        Get
            OverWrite = nOverWrite
        End Get
        Set(ByVal Value As Short)
            nOverWrite = Value
        End Set
    End Property

    'ShowDialog
    Public Property ShowDialog() As Boolean
        Get
            ShowDialog = bShowDialog
        End Get
        Set(ByVal Value As Boolean)
            bShowDialog = Value
        End Set
    End Property

    Public Property ShowProfileDialog() As Boolean
        Get
            ShowProfileDialog = bShowProfileDialog
        End Get
        Set(ByVal Value As Boolean)
            bShowProfileDialog = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses the error source by connection state: 1007 when there is no connection object
    ''' (before ConnectOpen or after ConnectClose); the saved open-failure code or else 1 when the
    ''' host name is empty; otherwise the connection object's own ErrorCode. Example: with ErrorCode
    ''' 5 and an empty host name, the first call returns 5 and the next call returns 1.
    ''' </summary>
    Public Function GetLastError() As Integer
        Dim nLastError As Integer
        If ServerClass Is Nothing Then
            nLastError = 1007
        ElseIf ServerClass.HostName = "" Then
            If ErrorCode <> 0 Then
                nLastError = ErrorCode
                ErrorCode = 0
            Else
                nLastError = 1
            End If
        Else
            nLastError = ServerClass.ErrorCode
        End If
        GetLastError = nLastError
    End Function


    'Connect Web Service
    Public Function ConnectOpen(ByVal HostName As String, ByVal UserName As String, ByVal Domain As String, ByVal Password As String) As Boolean
        Dim bReturn As Boolean

        ' Each call builds a fresh connection object and replaces any earlier reference held in
        ' ServerClass.
        ServerClass = New ServerClass
        ServerClass.Connect = Me
        ServerClass.HostName = HostName
        ServerClass.Password = Password
        If Domain <> "" Then
            ServerClass.LoginUser = Domain & "\" & UserName
        Else
            ServerClass.LoginUser = UserName
        End If

        If ShowDialog Then

            Dim ConDialog As New ConnectDialog
            Dim resManager As Resources.ResourceManager = getResourceManager()
            ConDialog.Label1.Text = resManager.GetString("str101")
            ' The resource text "NULL" marks an absent second message; otherwise the dialog grows
            ' to 282x64 and the extra text is appended on a new line.
            If resManager.GetString("str148") <> "NULL" Then
                ConDialog.Label1.Location = New System.Drawing.Point(13, 12)
                ConDialog.Label1.Size = New System.Drawing.Size(257, 41)
                ConDialog.ClientSize = New System.Drawing.Size(282, 64)
                ConDialog.Label1.Text = ConDialog.Label1.Text & vbCrLf & resManager.GetString("str148")
            End If

            ' SetData passes the connection object and the "open" action to the dialog; the
            ' outcome is read afterwards from ServerClass.TimerResult, not from the dialog's
            ' result.
            ConDialog.SetData(ServerClass, "open")
            ConDialog.Timer1.Enabled = True
            ConDialog.Enabled = True
            ConDialog.Visible = False
            ConDialog.ShowDialog()
            If ServerClass.TimerResult = True Then
                bReturn = True
            Else
                bReturn = False
                ErrorCode = ServerClass.ErrorCode
                ' Error code 2 leaves the connection object open; any other failure closes it
                ' before False is returned.
                If ErrorCode <> 2 Then
                    ServerClass.ConnectClose()
                End If
            End If
            ' Closed and disposed on both outcomes, so no form outlives the call.
            ConDialog.Close()
            ConDialog.Dispose()
        Else
            If ServerClass.ConnectOpen = True Then
                bReturn = True
            Else
                bReturn = False
                ErrorCode = ServerClass.ErrorCode
                ' Same rule as the dialog path: only codes other than 2 close the connection.
                If ErrorCode <> 2 Then
                    ServerClass.ConnectClose()
                End If
            End If
        End If
        ConnectOpen = bReturn
    End Function

    ''' <summary>
    ''' Returns False with ServerClass.ErrorCode 1 when no host is set and False when reconnecting
    ''' the workspace fails; otherwise it returns the save result, taken from the dialog run or from
    ''' a direct call.
    ''' </summary>
    Public Function SaveFile(ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String) As Boolean
        Dim bReturn As Boolean
        If ServerClass.HostName <> "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If

            If ShowDialog Then
                Dim ConDialog As New ConnectDialog
                ConDialog.SetData2(ServerClass, "save", Folder, LocalFolder, File)
                ConDialog.Timer1.Enabled = True
                ConDialog.Visible = False

                ' 表示サイズ修正
                ConDialog.Label1.Size = New System.Drawing.Size(257, 15)
                ConDialog.Label1.Location = New System.Drawing.Point(16, 15)
                ConDialog.ClientSize = New System.Drawing.Size(283, 39)
                ' RefreshConDlg reads this field, so it holds the live dialog only until disposal
                ' below; outside that span it is Nothing.
                conDialogInstance = ConDialog
                LogOut("MainWindowhandle=" + System.Diagnostics.Process.GetCurrentProcess.MainWindowHandle.ToString())
                ' The dialog handle goes to SetParentEx before the modal display starts.
                SetParentEx(ConDialog.Handle)
                ConDialog.ShowDialog()
                bReturn = ServerClass.TimerResult
                ConDialog.Close()
                ConDialog.Dispose()
                conDialogInstance = Nothing
            Else
                bReturn = ServerClass.SaveFile(Folder, LocalFolder, File)
            End If
        Else
            ServerClass.ErrorCode = 1
' GoTo jumps into this Else block after a workspace failure, so both failure paths share the False
' result, but only the no-host path sets ErrorCode 1.
FuncError:
            bReturn = False
        End If
        SaveFile = bReturn
    End Function

    ''' <summary>
    ''' Uses the same guard as SaveFile, returning -1 on either failure and otherwise whatever
    ''' ServerClass.GetFieldList returns.
    ''' </summary>
    Public Function GetFieldList(ByVal Folder As String, ByVal File As String) As Integer
        Dim nReturn As Integer
        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If

            nReturn = ServerClass.GetFieldList(Folder, File)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            nReturn = -1
        End If
        GetFieldList = nReturn
    End Function

    ''' <summary>
    ''' Requires conDialogInstance to be set, which holds only while SaveFile's dialog is open; it
    ''' swaps the label to resource str102 and repaints at once.
    ''' </summary>
    Friend Sub RefreshConDlg()
        ' 共通リソースを読込

        Dim resManager As Resources.ResourceManager = getResourceManager()
        conDialogInstance.Label1.Text = resManager.GetString("str102")
        conDialogInstance.Refresh()

    End Sub

    ''' <summary>
    ''' Unlike the document operations, this skips ConnectWorkspace and opens the site dialog
    ''' straight after the host check.
    ''' </summary>
    Public Function SiteDialog() As Boolean

        Dim bReturn As Boolean
        If Not ServerClass.HostName = "" Then
            bReturn = ServerClass.SiteDialog()
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        SiteDialog = bReturn
    End Function

    ''' <summary>
    ''' Needs a workspace chosen first: if SelectWorkspace is Nothing, or SetWorkspace rejects it,
    ''' the result is False with code 1003.
    ''' </summary>
    Public Function FolderDialogB() As Boolean
        Dim bReturn As Boolean

        If Not ServerClass.HostName = "" Then
            If SelectWorkspace Is Nothing Then
                ServerClass.ErrorCode = 1003
                bReturn = False
            ElseIf SetWorkspace(SelectWorkspace) = False Then
                ServerClass.ErrorCode = 1003
                bReturn = False
            Else
                bReturn = ServerClass.FolderDialogB()
            End If
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        FolderDialogB = bReturn
    End Function

    ''' <summary>
    ''' On success SelectWorkspace takes the value the connection object stores in strWorkSpace,
    ''' which may differ from the argument. On failure it becomes Nothing, so FolderDialogB then
    ''' fails with 1003 until a valid workspace is set.
    ''' </summary>
    Public Function SetWorkspace(ByVal Workspace As String) As Boolean

        Dim bReturn As Boolean

        If Not ServerClass.HostName = "" Then
            bReturn = ServerClass.SetWorkSpace(Workspace)
            If bReturn = True Then
                SelectWorkspace = ServerClass.strWorkSpace
            Else
                SelectWorkspace = Nothing
            End If

        Else
            bReturn = False
            ServerClass.ErrorCode = 1
FuncError:
        End If
        SetWorkspace = bReturn
    End Function

    Public Function IsVersionFolder(ByVal Folder As String) As Boolean

        Dim bReturn As Boolean

        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If
            bReturn = ServerClass.IsVersionFolder(Folder)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        IsVersionFolder = bReturn
    End Function

    ''' <summary>
    ''' -1 marks the local failures; every other value comes from ServerClass.IsFileStatus.
    ''' </summary>
    Public Function IsFileStatus(ByVal Folder As String, ByVal File As String) As Short
        Dim nReturn As Short
        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If
            nReturn = ServerClass.IsFileStatus(Folder, File)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            nReturn = -1
        End If
        IsFileStatus = nReturn
    End Function

    Public Function CheckOut(ByVal Folder As String, ByVal File As String) As Boolean
        Dim bReturn As Boolean

        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If

            bReturn = ServerClass.CheckOut(Folder, File)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        CheckOut = bReturn
    End Function

    Public Function CheckIn(ByVal Folder As String, ByVal File As String) As Boolean
        Dim bReturn As Boolean
        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If
            bReturn = ServerClass.CheckIn(Folder, File)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        CheckIn = bReturn
    End Function

    Public Function GetVersionID(ByVal Folder As String, ByVal File As String) As Integer
        Dim nReturn As Integer
        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If
            nReturn = ServerClass.GetVersionID(Folder, File)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            nReturn = -1
        End If
        GetVersionID = nReturn
    End Function

    ''' <summary>
    ''' The version range is passed to ServerClass.DeleteVersions unchanged.
    ''' </summary>
    Public Function DeleteVersions(ByVal Folder As String, ByVal File As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer) As Boolean

        Dim bReturn As Boolean
        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If
            bReturn = ServerClass.DeleteVersions(Folder, File, nVerStart, nVerEnd)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        DeleteVersions = bReturn
    End Function

    Public Function Publish(ByVal Folder As String, ByVal File As String) As Boolean
        Dim bReturn As Boolean
        If Not ServerClass.HostName = "" Then
            If ServerClass.ConnectWorkspace() = False Then
                GoTo FuncError
            End If

            bReturn = ServerClass.Publish(Folder, File)
        Else
            ServerClass.ErrorCode = 1
FuncError:
            bReturn = False
        End If
        Publish = bReturn
    End Function

    ' Disconnect Web Service
    Public Sub ConnectClose()
        ' Before ConnectOpen, or on a second call, ServerClass is Nothing and this throws.
        ' Afterwards GetLastError returns 1007, and the other operations need a new ConnectOpen.
        ServerClass.ConnectClose()
        ServerClass = Nothing
    End Sub


    ''' <summary>
    ''' Returns a status string built from two registry reads. It returns "-100" if reading the
    ''' machine-wide Version value raises an error and "-1" if that value is absent. It returns "0"
    ''' if the per-user Running value cannot be read or is absent, and otherwise the Running value
    ''' itself.
    ''' </summary>
    Public Function ChkRunning() As String
        Dim vValue As String
        ' On Error Resume Next sends read errors to Err instead of throwing, so each read is
        ' followed by an Err.Number test.
        On Error Resume Next
        Err.Clear()
        vValue = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Pelvitia\ScandAll PRO", "Version", Nothing)
        If Err.Number <> 0 Then GoTo FuncError
        If (vValue Is Nothing) Then
            GoTo FuncRun
        End If

        Err.Clear()
        vValue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Pelvitia\ScandAll PRO", "Running", Nothing)
        If Err.Number <> 0 Then
            GoTo FuncStop
        End If

        If (vValue Is Nothing) Then
            GoTo FuncStop
        End If
        ChkRunning = vValue
        Exit Function

FuncRun:
        ChkRunning = "-1"
        Exit Function

FuncStop:
        ChkRunning = "0"
        Exit Function

FuncError:
        ChkRunning = "-100"
        Exit Function
    End Function

    ''' <summary>
    ''' Returns empty text both before ConnectOpen and when the host name is empty; unlike
    ''' GetLastError, it never reports the saved open-failure code.
    ''' </summary>
    Public Function GetLastMessage() As String
        If ServerClass Is Nothing Then
            GetLastMessage = ""
        ElseIf ServerClass.HostName = "" Then
            GetLastMessage = ""
        Else
            GetLastMessage = ServerClass.ErrorDescription
        End If
    End Function

    ''' <summary>
    ''' Creates the named mutex once, unowned, then tries to take it without waiting: True means
    ''' this caller now owns it and False means another holder has it. Because the mutex is named,
    ''' the lock is shared by every process on the machine.
    ''' </summary>
    Public Function GetMutex() As Boolean
        On Error Resume Next
        If lockMutex Is Nothing Then
            lockMutex = New System.Threading.Mutex(False, "ScandAllSPSConnector.Mutex01")
        End If
        Return lockMutex.WaitOne(0, False)
    End Function
    ''' <summary>
    ''' Returns True whenever the mutex object exists, after releasing it. ReleaseMutex requires the
    ''' calling thread to own the mutex and throws otherwise, so call this only after a GetMutex
    ''' that returned True.
    ''' </summary>
    Public Function RlsMutex() As Boolean
        If lockMutex IsNot Nothing Then
            lockMutex.ReleaseMutex()
            Return True
        End If
        Return False
    End Function
End Class
