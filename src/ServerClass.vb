' Wraps a document server's custom web service and its Lists service. ConnectOpen parses the host
' string and credentials, creates the service proxy and checks the server's function level.
' SetWorkSpace then fixes the server-relative base path that CreateURL and PreCreateURL put in
' front of every folder and file. The file operations (status, save, check in and out, publish,
' versions) all go through the one proxy held in m_serConnectService, so ConnectOpen must succeed
' before any of them. Failures are reported through the public ErrorCode, often by loading
' Err.Number and calling SetErrorCode. SiteDialog and FolderDialogB fill tree views for modal
' forms and return SelectFlag as it stands after the form closes.
Option Explicit On
Imports ScandAllSPSConnector.ComModule

Friend Class ServerClass
    ''' <summary>
    ''' Minimum function level the server must report from webSendFunctionLevel; ConnectOpen rejects
    ''' a lower level with ErrorCode 1012.
    ''' </summary>
    Const clientFunctLevel As Integer = 4
    ''' <summary>
    ''' Path segment SetWorkSpace uses to build personal workspaces, giving paths such as
    ''' "/personal/&lt;UserName&gt;".
    ''' </summary>
    Const AFFIX_PERSONAL As String = "personal"

    ''' <summary>
    ''' Returned by SiteDialog and FolderDialogB after their form closes; both forms receive this
    ''' instance through SetData.
    ''' </summary>
    Public SelectFlag As Boolean
    ''' <summary>
    ''' Supplies the OverWrite, ShowDialog and check-in metadata settings that Save, SaveFile and
    ''' CheckIn read, so it must be assigned before those calls.
    ''' </summary>
    Public Connect As ConnectTahoe

    ''' <summary>
    ''' Raw server string in the form host[:port][,1]; ConnectOpen splits it into HostWithPort and
    ''' UseHttps.
    ''' </summary>
    Public HostName As String
    Public LoginUser, Password As String

    ''' <summary>
    ''' Host and optional port without scheme, set by ConnectOpen; CreateURL returns an empty string
    ''' while this is empty.
    ''' </summary>
    Private HostWithPort As String
    Private UseHttps As Boolean

    ''' <summary>
    ''' Result code of the last failing operation. Some methods reset it to 0 at entry and others
    ''' only set it on failure, so read it right after the call that set it.
    ''' </summary>
    Public ErrorCode As Integer
    Public ErrorDescription As String
    Public TimerResult As Boolean
    ''' <summary>
    ''' Mirrors the last ConnectOpen result and is cleared by ConnectClose.
    ''' </summary>
    Dim bConnected As Boolean = False
    ''' <summary>
    ''' Split from LoginUser by ConnectOpen; CompareUserName falls back on them, and SetWorkSpace
    ''' builds personal paths from UserName.
    ''' </summary>
    Private Domain, UserName As String
    ''' <summary>
    ''' Built in ConnectOpen and reused for the Lists service in AddWorkSpaces, so both services use
    ''' the same account.
    ''' </summary>
    Public NetCredentials As System.Net.NetworkCredential

    ''' <summary>
    ''' Server-relative workspace path without a trailing slash, or "/" for the site root; CreateURL
    ''' and FolderDialogB treat "/" specially to avoid a double slash.
    ''' </summary>
    Public strWorkSpace As String
    ''' <summary>
    ''' Copy of the previous GetListItems result, kept so AddFolder can stop when a query returns
    ''' the same children again; AddWorkSpaces resets it for each library.
    ''' </summary>
    Private previousXmlListItems As Xml.XmlNode

    ''' <summary>
    ''' Web service proxy. It is Nothing until ConnectOpen succeeds and again after ConnectClose or
    ''' a failed connect, and most members call it without a Nothing check.
    ''' </summary>
    Private m_serConnectService As ScandAllConnService.ScandAllConnService

    Friend Function MakeUrlHost() As String
        Dim strProtocol As String
        If UseHttps Then
            strProtocol = "https"
        Else
            strProtocol = "http"
        End If
        MakeUrlHost = strProtocol + "://" + HostWithPort
    End Function

    ''' <summary>
    ''' When the port or host check fails, the function value is never assigned on those paths, so
    ''' the caller gets False.
    ''' </summary>
    Public Function ConnectOpen() As Boolean
        '返値:
        '   True:   正常終了
        '   False:  エラー終了
        'エラー値:
        '   1002:   指定したサーバー名が不正です。
        '   1012:   指定したSharePointの関数レベルに合ったサーバーではないため接続できません。

        Dim nRet As Boolean, serverFuncLevel As Integer
        Dim strHost, strPort, strHttpParam As String
        Dim nPos As Integer
        Dim runtimeName As String

        runtimeName = System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion
        LogOut("ConnectOpen-01: .NET=" + runtimeName)

        nRet = False
        ErrorDescription = ""

        ' Reset on each call so a ",1" suffix from an earlier HostName does not carry over.
        UseHttps = False
        ' Splits off the scheme flag after the first comma: "srv:8080,1" gives HostWithPort
        ' "srv:8080" and HTTPS, while any other suffix such as ",0" leaves HTTP.
        nPos = InStr(HostName, ",", CompareMethod.Text)
        If nPos > 0 Then
            HostWithPort = Left(HostName, nPos - 1)
            strHttpParam = (Mid(HostName, nPos + 1))
            If strHttpParam = "1" Then
                UseHttps = True
            End If
        Else
            HostWithPort = HostName
        End If

        ' An optional port follows the first colon. A non-numeric port becomes -1, so the range
        ' check rejects it along with 0 and values above 65535, returning False with ErrorCode
        ' 1002.
        nPos = InStr(HostWithPort, ":", CompareMethod.Text)

        If nPos > 0 Then
            strHost = Left(HostWithPort, nPos - 1)
            strPort = Mid(HostWithPort, nPos + 1)
            Try
                nPos = Integer.Parse(strPort)
            Catch
                nPos = -1
            End Try
            If nPos < 1 Or nPos > 65535 Then
                ErrorCode = 1002
                Exit Function
            End If
        Else
            strHost = HostWithPort
            strPort = ""
        End If
        LogOut("ConnectOpen-02: strHost=" & strHost & ", strPort=" & strPort _
               & ", UseHttps=" & UseHttps & ", HostWithPort=" & HostWithPort)

        If NameCheck(strHost) = False Then
            ErrorCode = 1002
        Else
            nPos = InStr(LoginUser, "\", CompareMethod.Text)
            If nPos > 0 Then
                Domain = Left(LoginUser, nPos - 1)
                UserName = Mid(LoginUser, nPos + 1)
            Else
                nPos = InStr(LoginUser, "@", CompareMethod.Text)
                If nPos > 0 Then
                    UserName = Left(LoginUser, nPos - 1)
                    Domain = Mid(LoginUser, nPos + 1)
                Else
                    Domain = ""
                    UserName = LoginUser
                End If
            End If

            Try
                LogOut("ConnectOpen-03: UserName=" & UserName & " Password=********" & " Domain=" & Domain)

                NetCredentials = New System.Net.NetworkCredential(UserName, Password, Domain)

                m_serConnectService = New ScandAllConnService.ScandAllConnService()
                m_serConnectService.Credentials = NetCredentials

                m_serConnectService.PreAuthenticate = True
                m_serConnectService.Url = MakeUrlHost() & "/_vti_bin/ScandAllConnService.asmx"
                ' Element 2 of the split URL is the authority between "//" and the next "/", so
                ' HostWithPort is cut down to host and port; a HostName such as "srv/site" ends up
                ' as "srv".
                HostWithPort = m_serConnectService.Url.Split("/"c)(2)

                LogOut("ConnectOpen-04: HostWithPort=" & HostWithPort)

                ' nRet holds webSendSignal's result. A False here still drops the proxy in
                ' Finally, even when the level check passes.
                nRet = m_serConnectService.webSendSignal()

                serverFuncLevel = m_serConnectService.webSendFunctionLevel()
                LogOut("ConnectOpen-05: serverFuncLevel=" & serverFuncLevel)

                ' The level check overrides a successful signal: a server level of 3 against the
                ' required 4 fails with 1012.
                If serverFuncLevel < clientFunctLevel Then
                    nRet = False
                    m_serConnectService = Nothing
                    ErrorDescription = "Web Service is lower function-level."
                    ErrorCode = 1012
                End If
            Catch
                ErrorDescription = Err.Description
                LogOut("ConnectOpen-06: Err.Number=" & Err.Number & ", Err.Description=" & Err.Description)
                nRet = False
                m_serConnectService = Nothing
                ErrorCode = 1012
            Finally
                If nRet = False Then
                    m_serConnectService = Nothing
                End If
                bConnected = nRet
                ConnectOpen = nRet
            End Try
        End If
        LogOut("ConnectOpen-99: Err.Number=" & Err.Number & ", Err.Description=" & Err.Description)
    End Function

    ''' <summary>
    ''' Drops the proxy; later operations need a fresh ConnectOpen.
    ''' </summary>
    Public Sub ConnectClose()
        LogOut("ConnectClose-01")
        m_serConnectService = Nothing

        bConnected = False

    End Sub

    ''' <summary>
    ''' Depends on UserName, so it must run after ConnectOpen. "" gives
    ''' "/personal/&lt;UserName&gt;", "docs" gives "/personal/&lt;UserName&gt;/docs", "/sites/a/"
    ''' gives "/sites/a", and "/" trims to empty and gives "/".
    ''' </summary>
    Public Function SetWorkSpace(ByVal Workspace As String) As Boolean
        LogOut("SetWorkSpace-01: Workspace=" & Workspace)
        ' Nothing is treated as empty so the comparison and Trim below do not fail.
        If Workspace Is Nothing Then
            Workspace = ""
        End If

        ' The name check runs on the untrimmed value and fails with 1003. VB And does not
        ' short-circuit, so NameCheck is called for an empty string too, but its result only
        ' matters for non-empty input.
        If Workspace <> "" And NameCheck(Workspace) = False Then
            ErrorCode = 1003
            SetWorkSpace = False
        Else
            Workspace = Workspace.Trim()

            If Workspace = "" Then
                strWorkSpace = "/" & AFFIX_PERSONAL & "/" & UserName
            Else
                ' Trailing slashes are dropped so CreateURL can always append "/" and a name; a
                ' leading slash marks a server-relative path that is used as given.
                Workspace = Workspace.TrimEnd("/"c)
                If (Workspace.Length = 0) Then
                    strWorkSpace = "/"
                ElseIf (Workspace.Substring(0, 1) = "/") Then
                    strWorkSpace = Workspace
                Else
                    strWorkSpace = "/" & AFFIX_PERSONAL & "/" & UserName & "/" & Workspace
                End If

            End If

            SetWorkSpace = True
        End If

        LogOut("SetWorkSpace-02: strWorkSpace=" & strWorkSpace)
    End Function

    ''' <summary>
    ''' Returns True only when webFolderExist reports 1. Results -2 and -3 jump to the handler,
    ''' which maps them through SetErrorCode to 1010 and 1011; other results return False and leave
    ''' ErrorCode untouched.
    ''' </summary>
    Public Function IsVersionFolder(ByVal Folder As String) As Boolean
        LogOut("IsVersionFolder-01: Folder=" & Folder)
        Dim strURL As String
        Dim strErrDesc As String
        Dim nErrNumber As Long
        Dim nRet As Integer

        IsVersionFolder = False

        On Error GoTo Err_Handling

        ' An invalid name fails with 1000 before any server call.
        If NameCheck(Folder) = False Then
            ErrorCode = 1000
            LogOut("IsVersionFolder-02")
            Exit Function
        End If

        ' With an empty folder argument, the folder name takes the file position, so the URL is
        ' relative to the workspace.
        strURL = PreCreateURL("", Folder)

        LogOut("IsVersionFolder-03: strURL=" & strURL)

        nRet = m_serConnectService.webFolderExist(strURL)

        LogOut("IsVersionFolder-04: lRet=" & nRet.ToString)

        If nRet = 1 Then
            IsVersionFolder = True
        ElseIf nRet = -2 Or nRet = -3 Then
            GoTo Err_Handling
        Else
            IsVersionFolder = False
        End If

        LogOut("IsVersionFolder-05: lRet=" & nRet.ToString & ", Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        Exit Function

    ' The handler also catches exceptions; nRet then still holds 0, so SetErrorCode falls to its
    ' default of 1000, and the original error text survives only in the log.
    Err_Handling:
        nErrNumber = Err.Number
        strErrDesc = Err.Description
        IsVersionFolder = False
        Err.Number = nRet
        Err.Description = "File does not exit."
        Call SetErrorCode()
        LogOut("IsVersionFolder-99: lRet=" & nRet.ToString & ", Err.Number=" & nErrNumber.ToString & ", Err.Desc=" & strErrDesc)
    End Function

    ''' <summary>
    ''' Returns -1 for an invalid name, an exception or a server status of -1, and 1 for status 1.
    ''' For status 2 or 3 it returns 0 when the current user holds the checkout and 2 otherwise. Any
    ''' other status leaves nRet at its default of 0.
    ''' </summary>
    Public Function IsFileStatus(ByVal Folder As String, ByVal File As String) As Short
        LogOut("IsFileStatus-01: Folder=" & Folder & ", File=" & File)
        Dim nRet, nStatus As Short
        Dim strURL, strCheckedOutBy As String

        On Error GoTo Err_Handling

        ' An empty or invalid file name returns -1 with ErrorCode 5, without contacting the
        ' server.
        If File = "" Or NameCheck(File) = False Then
            IsFileStatus = -1
            ErrorCode = 5
            Exit Function
        End If

        ' A folder that already contains "://" is taken as an absolute URL and bypasses the
        ' workspace.
        If InStr(Folder, "://", CompareMethod.Text) > 0 Then
            strURL = Folder & "/" & File
        Else
            strURL = PreCreateURL(Folder, File)
        End If
        LogOut("IsFileStatus-02: strURL=" & strURL)

        nStatus = CShort(m_serConnectService.webFileStatus(strURL))

        LogOut("IsFileStatus-03: nStatus=" & nStatus.ToString)

        Select Case nStatus
            Case -1
                nRet = -1
            Case 1
                nRet = 1
            Case 2, 3
                strCheckedOutBy = m_serConnectService.webGetFileCheckOutBy(strURL)
                LogOut("IsFileStatus-04: strCheckedOutBy=" & strCheckedOutBy)
                ' Ownership decides between 0 and 2: Save refuses 2 but proceeds with 0.
                If CompareUserName(strCheckedOutBy) Then
                    nRet = 0
                Else
                    nRet = 2
                End If
        End Select
        LogOut("IsFileStatus-05: RC=" & nRet.ToString)

        IsFileStatus = nRet
        Exit Function

    ' Any exception is mapped through SetErrorCode and returns -1, which Save treats as no file
    ' present.
    Err_Handling:
        nRet = -1
        Call SetErrorCode()
        LogOut("IsVersionFolder-99: RC=" & nRet.ToString & ", Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        IsFileStatus = nRet
    End Function

    ''' <summary>
    ''' Prefers the server's view of the logged-in account. If webGetLoginUser returns a non-empty
    ''' name, the result is a case-insensitive comparison of the two full strings, with no
    ''' splitting. Only if that call fails or returns empty does it compare against the locally
    ''' parsed UserName and Domain.
    ''' </summary>
    Public Function CompareUserName(ByVal Name As String) As Boolean
        LogOut("CompareUserName-01: Name=" & Name)
        Dim strLoginUser As String
        Dim strUserNameTmp, strDomainTmp As String
        Dim nPos As Integer
        Try
            strLoginUser = ""
            strLoginUser = m_serConnectService.webGetLoginUser(CreateURL(""))
            LogOut("CompareUserName-02: strLoginUser=" & strLoginUser)
            If strLoginUser <> "" Then
                If StrComp(UCase(strLoginUser), UCase(Name), vbTextCompare) = 0 Then
                    CompareUserName = True
                Else
                    CompareUserName = False
                End If
                Exit Function
            End If
        Catch
            LogOut("CompareUserName-03")
        End Try

        ' In the fallback, an empty name never matches.
        If Name = "" Then
            CompareUserName = False
            Exit Function
        End If

        nPos = InStr(Name, "\", CompareMethod.Text)
        If nPos > 0 Then
            strDomainTmp = Left(Name, nPos - 1)
            strUserNameTmp = Mid(Name, nPos + 1)
        Else
            nPos = InStr(Name, "@", CompareMethod.Text)
            If nPos > 0 Then
                strUserNameTmp = Left(Name, nPos - 1)
                strDomainTmp = Mid(Name, nPos + 1)
            Else
                strDomainTmp = ""
                strUserNameTmp = Name
            End If
        End If

        LogOut("CompareUserName-04: strUserNameTmp=" & strUserNameTmp & ", strDomainTmp=" & strDomainTmp _
               & ", UserName=" & UserName & ", Domain=" & Domain)

        If StrComp(UCase(strUserNameTmp), UCase(UserName), vbTextCompare) = 0 And (StrComp(UCase(strDomainTmp), UCase(Domain), vbTextCompare) = 0 _
                     Or strDomainTmp = "" Or Domain = "") Then
            CompareUserName = True
        Else
            CompareUserName = False
        End If
    End Function

    ''' <summary>
    ''' Wraps Save with input checks. An OverWrite outside 1 to 3 is forced to 1, the mode that
    ''' refuses to replace an existing file.
    ''' </summary>
    Public Function SaveFile(ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String) As Boolean
        LogOut("SaveFile-01: Folder=" & Folder & ", LocalFolder=" & LocalFolder & ", File=" & File)
        ErrorCode = 0
        SaveFile = False

        If Connect.OverWrite < 1 Or Connect.OverWrite > 3 Then
            Connect.OverWrite = 1
        End If

        If File = "" Then
            ErrorCode = 5
            Exit Function
        End If

        If Save(Folder, LocalFolder, File) = False Then
            LogOut("SaveFile-02: ErrorCode=" & ErrorCode.ToString)
            ' A 1004 from Save is reported to the caller as 1006.
            If ErrorCode = 1004 Then
                ErrorCode = 1006
            End If
        Else
            SaveFile = True
        End If
        LogOut("SaveFile-03: RC=" & SaveFile.ToString)
    End Function

    ''' <summary>
    ''' Checks the server state, applies the overwrite rule, confirms the local file, then uploads
    ''' in one piece or in chunks. Returns True without uploading when the user declines the
    ''' overwrite prompt.
    ''' </summary>
    Public Function Save(ByVal Folder As String, ByVal LocalFolder As String, ByVal FileName As String) As Boolean
        LogOut("Save-01: Folder=" & Folder & ", LocalFolder=" & LocalFolder & ", FileName=" & FileName)
        Dim nRet As Integer
        Dim nTimeOut As Integer

        Dim strSrcURL, strMessageText, strURL As String
        Dim strDataPath As String
        Dim oResource As System.Resources.ResourceManager

        ' Read before the handler is set, so the handler and both upload helpers can restore the
        ' timeout they change.
        nTimeOut = m_serConnectService.Timeout

        On Error GoTo Err_Handling

        ErrorCode = 0
        oResource = getResourceManager()

        strSrcURL = LocalFolder & "\" & FileName

        LogOut("Save-02: Folder=" & Folder & ", FileName=" & FileName)
        strURL = PreCreateURL(Folder, FileName)

        nRet = 0
        LogOut("Save-03: nRet=" & nRet.ToString)
        nRet = IsFileStatus(Folder, FileName)

        ' Status 1, or 2 (checked out by another user), blocks the save with 1006.
        If nRet = 1 Or nRet = 2 Then
            LogOut("Save-04: nRet=" & nRet.ToString)
            Save = False
            ErrorCode = 1006
            Exit Function
        End If

        ' Applies only when the target exists with status 0: OverWrite 1 fails with 3003, 2 asks
        ' the user, and 3 overwrites without asking.
        If Not (nRet = -1) And Connect.OverWrite < 3 Then
            LogOut("Save-05: nRet=" & nRet.ToString & ", OverWrite=" & Connect.OverWrite.ToString)
            If Connect.OverWrite = 2 Then
                ' Resource "str146" is a template whose "%" is replaced by the file name; "str147"
                ' is the box title.
                strMessageText = Replace(oResource.GetString("str146"), "%", FileName)
                If (MsgBox(strMessageText, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, oResource.GetString("str147")) <> MsgBoxResult.Yes) Then
                    Return True
                End If
            Else
                LogOut("Save-06: OverWrite=" & Connect.OverWrite.ToString)
                Save = False
                ErrorCode = 3003
                Exit Function
            End If
        End If

        If Connect.ShowDialog Then
            Connect.RefreshConDlg()
        End If

        ' The local file is LocalFolder & "\" & FileName; a missing file fails with 3002.
        If Not System.IO.File.Exists(strSrcURL) Then
            LogOut("Save-07: URL=" & strSrcURL)
            ErrorCode = 3002
            Exit Function
        End If

        ' Marker files in the common application data folder force an upload mode: the "-S" file
        ' selects the single upload and the "-M" file the chunked one, and "-S" wins if both
        ' exist.
        strDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
        If System.IO.File.Exists(strDataPath & "\ScandAllPRO\SPS-CLT-MODE-S.txt") Then
            Return SaveWhole(strSrcURL, strURL, nTimeOut)
        End If
        If System.IO.File.Exists(strDataPath & "\ScandAllPRO\SPS-CLT-MODE-M.txt") Then
            Return SaveChunked(strSrcURL, strURL, nTimeOut)
        End If
        ' Without a marker, a failed single upload is retried in chunks after ErrorCode is
        ' cleared, so the caller sees only the chunked attempt's code.
        Save = SaveWhole(strSrcURL, strURL, nTimeOut)
        If Not Save Then
            ErrorCode = 0
            Return SaveChunked(strSrcURL, strURL, nTimeOut)
        End If
        Exit Function

Err_Handling:
        LogOut("Save-98: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        Save = False
        Call SetErrorCode()
        ' The proxy settings are restored here too, because an exception may come after a helper
        ' has changed them.
        m_serConnectService.PreAuthenticate = True
        m_serConnectService.Timeout = nTimeOut
    End Function

    ''' <summary>
    ''' Reads the whole file into one byte array and sends it with webAddFile. Any non-zero result
    ''' fails, -2 with 3004 and other values with 3003; an open failure gives 3005. nTimeOut is the
    ''' timeout to restore.
    ''' </summary>
    Private Function SaveWhole(ByVal srcUrl As String, ByVal strURL As String, ByRef nTimeOut As Integer) As Boolean
        LogOut("Save0-01: srcUrl=" & srcUrl)
        On Error GoTo Err_fileOpen
        Dim Fs As System.IO.FileStream = System.IO.File.OpenRead(srcUrl)

        On Error GoTo Err_Handling

        Dim nRet As Integer

        LogOut("Save0-02: FileSize=" & Fs.Length.ToString)
        ' An upper bound of Length - 1 gives exactly Length bytes, and an empty file gives an
        ' empty array.
        Dim fileArray((Fs.Length - 1)) As Byte

        LogOut("Save0-03: Allocat Buffer OK")

        Fs.Read(fileArray, 0, Fs.Length)
        Fs.Close()

        LogOut("Save0-04: Read OK")

        ' During the upload, pre-authentication is off and the timeout is -1, which the web
        ' service client treats as no limit; every exit below restores both.
        m_serConnectService.PreAuthenticate = False
        m_serConnectService.Timeout = -1

        nRet = m_serConnectService.webAddFile(strURL, fileArray)

        If nRet <> 0 Then
            LogOut("Save0-12: nRet=" & nRet.ToString & ", Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
            m_serConnectService.PreAuthenticate = True
            m_serConnectService.Timeout = nTimeOut
            If nRet = -2 Then
                ErrorCode = 3004
            Else
                ErrorCode = 3003
            End If
            Return False
        End If

        m_serConnectService.PreAuthenticate = True
        m_serConnectService.Timeout = nTimeOut
        SaveWhole = True

        LogOut("Save0-12")

        Exit Function

Err_Handling:
        LogOut("Save0-98: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        SaveWhole = False
        Fs.Close()
        Call SetErrorCode()
        m_serConnectService.PreAuthenticate = True
        m_serConnectService.Timeout = nTimeOut
        Exit Function

' Open failures land here before Fs exists, so no stream is closed; the error is cleared after
' being reported as 3005.
Err_fileOpen:
        LogOut("Save0-99: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        SaveWhole = False
        ErrorCode = 3005
        Err.Clear()
        Exit Function
    End Function

    ''' <summary>
    ''' Sends the file in pieces of at most 4 MB (&amp;H400000 = 4194304 bytes) through webSendData,
    ''' then asks webAddFile2 to store it under strURL using SendFileName. Chunk failures give 3005,
    ''' and webAddFile2 results map as in SaveWhole.
    ''' </summary>
    Private Function SaveChunked(ByVal srcUrl As String, ByVal strURL As String, ByRef nTimeOut As Integer) As Boolean
        ' サーバーへの負荷分散手法。
        LogOut("Save1-01: srcUrl=" & srcUrl)

        ' This handler stays active through the whole chunk loop, so read and send exceptions
        ' there also end as 3005 and close the stream.
        On Error GoTo Err_fileOpen
        Dim Fs As System.IO.FileStream = System.IO.File.OpenRead(srcUrl)

        Dim nRet As Integer

        LogOut("Save1-08: FileSize=" & Fs.Length.ToString)
        Dim intFileSize As Integer
        intFileSize = Fs.Length
        ' SendMode is 0 for the first call, 1 for the following ones and 2 for the last.
        Dim SendMode As Integer = 0
        Dim SendFileName As String = ""
        Dim bodyArray As Byte()
        Dim chunkDataSize As Integer

        ' Trace for 10 MB (10485760 bytes): 4 MB with mode 0, 4 MB with mode 1, then 2 MB with
        ' mode 1 leaves 0, so mode becomes 2 and one more call sends an empty array before the
        ' loop exits. A file of up to 4 MB therefore takes two calls, the second one empty.
        While (True)
            chunkDataSize = &H400000 ' 4MB
            If (chunkDataSize > intFileSize) Then
                chunkDataSize = intFileSize
            End If
            ReDim bodyArray(chunkDataSize - 1)

            Fs.Read(bodyArray, 0, chunkDataSize)

            LogOut("Save1-09: sendMode=" & SendMode.ToString & ", sendFileName=" _
                   & SendFileName & ", sendSize=" & chunkDataSize.ToString)

            nRet = m_serConnectService.webSendData(SendMode, SendFileName, bodyArray)
            ' Any non-zero chunk result closes the stream and stops the upload with 3005.
            If (nRet <> 0) Then
                LogOut("Save1-10: nRet=" & nRet.ToString)
                Fs.Close()
                ErrorCode = 3005
                Err.Clear()
                Return False
            End If
            If (SendMode = 2) Then
                Fs.Close()
                Exit While
            End If
            SendMode = 1
            intFileSize = intFileSize - chunkDataSize
            If intFileSize = 0 Then
                SendMode = 2
            End If
        End While
        LogOut("Save1-10")

        On Error GoTo Err_Handling

        ' The no-timeout, no-pre-authentication settings cover only the final store call; the
        ' chunk calls above use the proxy's normal settings.
        m_serConnectService.PreAuthenticate = False
        m_serConnectService.Timeout = -1

        nRet = m_serConnectService.webAddFile2(strURL, SendFileName)

        If nRet <> 0 Then
            LogOut("Save1-12: nRet=" & nRet.ToString & ", Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
            m_serConnectService.PreAuthenticate = True
            m_serConnectService.Timeout = nTimeOut
            If nRet = -2 Then
                ErrorCode = 3004
            Else
                ErrorCode = 3003
            End If
            Return False
        End If

        m_serConnectService.PreAuthenticate = True
        m_serConnectService.Timeout = nTimeOut
        SaveChunked = True

        LogOut("Save1-12")

        Exit Function

Err_Handling:
        LogOut("Save1-98: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        SaveChunked = False
        Call SetErrorCode()
        m_serConnectService.PreAuthenticate = True
        m_serConnectService.Timeout = nTimeOut
        Exit Function

Err_fileOpen:
        LogOut("Save1-99: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        SaveChunked = False
        If Fs IsNot Nothing Then Fs.Close()
        ErrorCode = 3005
        Err.Clear()
        Exit Function
    End Function

    ''' <summary>
    ''' Has no error handler, so exceptions from the service call reach the caller; the server's
    ''' number is returned as is.
    ''' </summary>
    Public Function GetFieldList(ByVal Folder As String, ByVal File As String) As Integer
        LogOut("GetFieldList-01: Folder=" & Folder & ", File=" & File)
        Dim nRet As Integer = 0
        Dim strURL As String

        strURL = PreCreateURL(Folder, File)
        LogOut("GetFieldList-02: strURL=" & strURL)

        nRet = m_serConnectService.webGetFieldList(strURL)

        LogOut("GetFieldList-03: GetFieldList=" & nRet.ToString)
        GetFieldList = nRet
    End Function

    ''' <summary>
    ''' Returns the server's version ID, or -1 on any exception.
    ''' </summary>
    Public Function GetVersionID(ByVal Folder As String, ByVal File As String) As Integer
        LogOut("GetVersionID-01: Folder=" & Folder & ", File=" & File)
        Dim nRet As Integer
        Dim strURL As String

        On Error GoTo Err_Handling
        strURL = PreCreateURL(Folder, File)
        LogOut("GetVersionID-02: strURL=" & strURL)

        nRet = m_serConnectService.webGetVersionID(strURL)

        LogOut("GetVersionID-03: GetVersionID=" & nRet.ToString)
        GetVersionID = nRet

        Exit Function
Err_Handling:
        LogOut("GetVersionID-99: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        GetVersionID = -1

    End Function

    ''' <summary>
    ''' Passes nVerStart and nVerEnd to the server unchanged and returns its result; an exception
    ''' gives False and leaves ErrorCode untouched.
    ''' </summary>
    Public Function DeleteVersions(ByVal Folder As String, ByVal File As String, _
                                   ByVal nVerStart As Integer, ByVal nVerEnd As Integer) As Boolean
        LogOut("DeleteVersions-01: Folder=" & Folder & ", File=" & File _
               & ", nVerStart=" & nVerStart.ToString & ", nVerEnd=" & nVerEnd.ToString)
        Dim strURL As String

        On Error GoTo Err_Handling
        strURL = PreCreateURL(Folder, File)
        LogOut("DeleteVersions-02: strURL=" & strURL)

        DeleteVersions = m_serConnectService.webDeleteVersions(strURL, nVerStart, nVerEnd)

        LogOut("DeleteVersions-03: DeleteVersions=" & DeleteVersions.ToString)

        Exit Function
Err_Handling:
        LogOut("DeleteVersions-99: Err.Number=" & Err.Number.ToString & ", Err.Desc=" & Err.Description)
        DeleteVersions = False

    End Function

    ''' <summary>
    ''' Sends the check-in comment, title, keywords and description from Connect along with the URL;
    ''' a result of 0 is success.
    ''' </summary>
    Public Function CheckIn(ByVal Folder As String, ByVal File As String) As Boolean
        LogOut("CheckIn-01: Folder=" & Folder & ", File=" & File)
        CheckIn = False
        Dim strURL As String
        Dim nRet As Integer

        On Error GoTo Err_Handling

        strURL = PreCreateURL(Folder, File)
        LogOut("CheckIn-02: strURL=" & strURL)

        nRet = m_serConnectService.webCheckIn(strURL, Connect.CheckInComment, Connect.Title, Connect.Keywords, Connect.Description)

        LogOut("CheckIn-03: iIndex=" & nRet.ToString)
        If nRet = 0 Then
            CheckIn = True
            Exit Function
        End If

' Reached both by a non-zero result falling through and by an exception. After an exception nRet
' is usually 0, which maps to 1000.
Err_Handling:
        LogOut("CheckIn-99: iIndex=" & nRet.ToString)
        CheckIn = False
        ' Server codes go through Err.Number, so SetErrorCode turns -2 into 1010, -3 into 1011, 5
        ' into 5 and other values into 1000.
        Err.Number = nRet
        If nRet = -2 Then
            Err.Description = "File is not checked in or out."
        ElseIf nRet = -3 Then
            Err.Description = "File does not exit."
        Else
            Err.Description = "File check in failed."
        End If
        Call SetErrorCode()
    End Function

    ''' <summary>
    ''' Same pattern as CheckIn: 0 is success, a non-zero result falls through into the handler, and
    ''' an exception arrives there with nRet 0, which maps to 1000.
    ''' </summary>
    Public Function CheckOut(ByVal Folder As String, ByVal File As String) As Boolean
        LogOut("CheckOut-01: Folder=" & Folder & ", File=" & File)
        CheckOut = False
        Dim strURL As String
        Dim nRet As Integer

        On Error GoTo Err_Handling

        strURL = PreCreateURL(Folder, File)

        LogOut("CheckOut-02: strURL=" & strURL)
        nRet = m_serConnectService.webCheckOut(strURL)
        LogOut("CheckOut-03: iIndex=" & nRet.ToString)

        If nRet = 0 Then
            CheckOut = True
            Exit Function
        End If

Err_Handling:
        LogOut("CheckOut-99: iIndex=" & nRet.ToString)
        CheckOut = False
        Err.Number = nRet
        If nRet = -2 Then
            Err.Description = "File is not checked in or out."
        ElseIf nRet = -3 Then
            Err.Description = "File does not exit."
        Else
            Err.Description = "File check out failed."
        End If
        Call SetErrorCode()
    End Function

    Public Function Publish(ByVal Folder As String, ByVal File As String) As Boolean
        LogOut("Publish-01: Folder=" & Folder & ", File=" & File)
        Dim strURL As String
        Dim nRet As Integer

        Publish = False

        On Error GoTo Err_Handling

        strURL = PreCreateURL(Folder, File)
        LogOut("Publish-02: strURL=" & strURL)

        ' The file name is passed separately, in addition to the full URL.
        nRet = m_serConnectService.Publish(strURL, File)

        LogOut("Publish-03: iIndex=" & nRet.ToString)
        If nRet = 0 Then
            Publish = True
            Exit Function
        End If

Err_Handling:
        LogOut("Publish-99: iIndex=" & nRet.ToString)
        Publish = False
        ' The result still goes through SetErrorCode, so -2 and -3 give 1010 and 1011 even though
        ' the description is generic.
        Err.Number = nRet
        Err.Description = "Publish failed"
        Call SetErrorCode()
    End Function

    Public Function PreCreateURL(ByVal strFolder As String, ByVal strFile As String) As String
        Dim strURL As String

        strFolder = strFolder.Replace("\", "/")

        If strFile = "" Then
            strURL = ""
        ElseIf strFolder = "" Then
            strURL = CreateURL(strFile)
        Else
            strURL = CreateURL(strFolder & "/" & strFile)
        End If
        Return strURL
    End Function

    Public Function CreateURL(ByVal strFolderPath As String) As String
        Dim URL As String

        strFolderPath = strFolderPath.Replace("\", "/")

        ' Before ConnectOpen sets HostWithPort, the result is an empty string.
        If HostWithPort <> "" Then
            URL = MakeUrlHost()

            If strFolderPath = "" Then
                URL = URL & strWorkSpace
            ElseIf strWorkSpace = "/" Then
                URL = URL & "/" & strFolderPath
            Else
                URL = URL & strWorkSpace & "/" & strFolderPath
            End If
        Else
            URL = ""
        End If

        CreateURL = URL
    End Function

    ''' <summary>
    ''' Shows SiteDlg modally with one root node for the host URL, kept in the node's Tag. Returns
    ''' SelectFlag after the form closes; an exception shows a message box and sets 1000.
    ''' </summary>
    Public Function SiteDialog() As Boolean
        ErrorCode = 0
        Dim SiteForm As SiteDlg
        Dim nodParent, node As TreeNode

        On Error GoTo Err_Handling
        SiteDialog = False
        SiteForm = New SiteDlg
        SiteForm.TreeView1.BeginUpdate()
        SiteForm.TreeView1.Nodes.Clear()
        Dim OpnURL As String
        OpnURL = MakeUrlHost()
        nodParent = New TreeNode(MakeUrlHost, 0, 0)
        nodParent.Tag = OpnURL
        SiteForm.TreeView1.Nodes.Add(nodParent)

        ' The empty child gives the root node an expand marker in the tree.
        node = New TreeNode("", 0, 0)
        nodParent.Nodes.Add(node)
        SiteForm.SetData(Connect, Me)
        SiteForm.TreeView1.EndUpdate()
        SiteForm.ShowDialog()
        SiteDialog = SelectFlag
        SiteForm.Close()
        Exit Function

Err_Handling:
        MsgBox(Err.Description)
        ErrorCode = 1000
        SiteForm.Close()
    End Function

    ''' <summary>
    ''' Lists the document libraries of the site at wsURL that have BaseType "1" and Hidden not
    ''' "True", adds them as children of nodParent, and fills each with its folders through
    ''' AddFolder. Any exception sets 1000 and returns False.
    ''' </summary>
    Private Function AddWorkSpaces(ByRef nodParent As TreeNode, ByVal wsURL As String) As Boolean
        On Error GoTo Err_Handling

        Dim nPos As Integer
        Dim oListService As ListService.Lists
        Dim nodChild As TreeNode

        oListService = New ListService.Lists()

        oListService.Url = wsURL & "/_vti_bin/lists.asmx"
        oListService.Credentials = NetCredentials
        oListService.PreAuthenticate = True

        Dim ndListCollection As Xml.XmlNode
        Dim strLibraryPath As String
        With oListService
            ndListCollection = .GetListCollection()
        End With
        Dim node As Xml.XmlNode

        For Each node In ndListCollection
            If node.Attributes("BaseType").Value = "1" And node.Attributes("Hidden").Value <> "True" Then

                strLibraryPath = node.Attributes("DefaultViewUrl").Value
                ' Removing the last segment twice turns a view URL such as
                ' "/personal/u/Docs/Forms/AllItems.aspx" into the library path "/personal/u/Docs".
                nPos = InStrRev(strLibraryPath, "/", , CompareMethod.Text)
                If nPos > 0 Then
                    strLibraryPath = Left(strLibraryPath, nPos - 1)
                End If
                nPos = InStrRev(strLibraryPath, "/", , CompareMethod.Text)
                If nPos > 0 Then
                    strLibraryPath = Left(strLibraryPath, nPos - 1)
                End If
                nodChild = New TreeNode(node.Attributes("Title").Value, 3, 3)

                ' When the parent Tag is longer than "/", its length is cut from the front, so
                ' with Tag "/personal/u" the path above becomes "/Docs", which AddFolder appends
                ' to wsURL. This relies on the view URL starting with the Tag.
                If Len(nodParent.Tag) > 1 Then
                    strLibraryPath = Mid(strLibraryPath, Len(nodParent.Tag) + 1)
                End If
                nodChild.Tag = strLibraryPath
                ' The tooltip omits the leading slash.
                nodChild.ToolTipText = Mid(nodChild.Tag, 2)
                nodParent.Nodes.Add(nodChild)
                ' Cleared so the repeat check in AddFolder never compares against another
                ' library's result.
                previousXmlListItems = Nothing
                Call AddFolder(node, oListService, nodChild, wsURL)

            End If

        Next
        Return True
Err_Handling:
        ErrorCode = 1000
        Return False

    End Function

    ''' <summary>
    ''' Recursively adds the folders under nodParent for one list, querying the folder at wsURL
    ''' &amp; nodParent.Tag. Returns False on any exception and keeps the nodes already added.
    ''' </summary>
    Private Function AddFolder(ByVal xmlnode As Xml.XmlNode, ByVal ListService As ListService.Lists, ByVal nodParent As TreeNode, ByVal wsURL As String) As Boolean
        On Error GoTo Err_Handling
        Dim xmlPoint As Xml.XmlNode, xmlQuery As Xml.XmlNode
        Dim nodChild As TreeNode
        Dim strXml As String = ""
        Dim lInd1, lInd2, intStart As Integer
        lInd1 = 0
        lInd2 = 0
        intStart = 0
        Dim strFolderName As String = ""
        Dim strFolderPath As String = ""
        Dim xdoc As New Xml.XmlDocument

        xmlQuery = xdoc.CreateNode(Xml.XmlNodeType.Element, "QueryOptions", "")

        ' The folder URL is XML-escaped so characters such as "&" in names keep the query markup
        ' valid.
        xmlQuery.InnerXml = "<IncludeMandatoryColumns>" _
             + "FALSE</IncludeMandatoryColumns>" + "<DateInUtc>" + "TRUE</DateInUtc>" + "<Folder>" + System.Security.SecurityElement.Escape(wsURL & nodParent.Tag) + "</Folder>"
        Dim colItems As Xml.XmlNode = ListService.GetListItems(xmlnode.Attributes("Title").Value, Nothing, Nothing, Nothing, Nothing, xmlQuery)
        ' If this query returns the same children as the previous one, this branch ends without
        ' adding nodes.
        If CompareXmlChildNode(colItems, previousXmlListItems) Then
            Exit Function
        Else
            previousXmlListItems = colItems.Clone
        End If

        ' Collects each "<z:row .../>" substring of the result in order. Each match moves the
        ' search on by 2 characters, and IndexOf returning -1 sets lInd1 to -1 and ends the loop.
        ' The result's inner XML is then replaced by these rows alone.
        Do While lInd1 > -1
            If intStart > -1 Then
                intStart = colItems.InnerXml.IndexOf("<z:row", intStart)
            End If
            If intStart > -1 Then
                lInd2 = colItems.InnerXml.IndexOf("/>", intStart)
            End If
            If intStart > -1 And lInd2 > -1 Then
                strXml = strXml + colItems.InnerXml.Substring(intStart, lInd2 - intStart + 2)
            End If
            lInd1 = intStart
            intStart = intStart + 2
        Loop
        colItems.InnerXml = strXml
        For Each xmlPoint In colItems

            ' Rows whose FSObjType ends with ";#1" are folders; all other rows are skipped.
            If xmlPoint.Attributes("ows_FSObjType").Value.EndsWith(";#1") = True Then

                strFolderName = xmlPoint.Attributes("ows_FileLeafRef").Value
                ' The leaf name is what follows the first ";#", so "12;#Invoices" becomes
                ' "Invoices".
                strFolderName = strFolderName.Remove(0, strFolderName.IndexOf(";#") + 2)

                ' The child Tag extends the parent's, e.g. "/Docs" and "Invoices" give
                ' "/Docs/Invoices", which becomes the Folder of the next query.
                strFolderPath = nodParent.Tag & "/" & strFolderName
                nodChild = New TreeNode(strFolderName, 3, 3)
                nodChild.Tag = strFolderPath
                nodChild.ToolTipText = Mid(nodChild.Tag, 2)
                nodParent.Nodes.Add(nodChild)
                Call AddFolder(xmlnode, ListService, nodChild, wsURL)
            End If

        Next
        AddFolder = True
        xdoc = Nothing
        Exit Function
Err_Handling:
        AddFolder = False
        xdoc = Nothing
    End Function
    ''' <summary>
    ''' True only when both nodes are non-Nothing, have the same number of children and each child
    ''' pair has identical inner XML, so the first call after a reset always reports a difference.
    ''' </summary>
    Private Function CompareXmlChildNode(ByVal xml1 As Xml.XmlNode, ByVal xml2 As Xml.XmlNode) As Boolean
        If xml1 Is Nothing Or xml2 Is Nothing Then
            Return False
        End If

        Dim i As Integer
        Dim nodeList1 As Xml.XmlNodeList = xml1.ChildNodes
        Dim nodeList2 As Xml.XmlNodeList = xml2.ChildNodes

        If nodeList1.Count = nodeList2.Count Then
            For i = 0 To nodeList1.Count - 1
                If nodeList1.Item(i).InnerXml <> nodeList2.Item(i).InnerXml Then
                    Return False
                End If
            Next
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds the folder tree for the current workspace. The root node is labeled and tagged with
    ''' strWorkSpace, and the site URL is the host plus the workspace unless the workspace is "/".
    ''' Returns False without showing the form when AddWorkSpaces fails.
    ''' </summary>
    Public Function FolderDialogB() As Boolean
        Dim FolderForm As FolderDlgB
        Dim nodParent As TreeNode
        Dim strSiteUrl As String

        On Error GoTo Err_Handling

        FolderForm = New FolderDlgB
        FolderDialogB = False
        ErrorCode = 0

        FolderForm.TreeView1.BeginUpdate()
        FolderForm.TreeView1.Nodes.Clear()
        FolderForm.TreeView1.ShowNodeToolTips = True

        ' Nothing becomes "", so the comparison and concatenation below work; an empty workspace
        ' also yields the bare host URL.
        If strWorkSpace Is Nothing Then
            strWorkSpace = ""
        End If
        If strWorkSpace = "/" Then
            strSiteUrl = MakeUrlHost()
        Else
            strSiteUrl = MakeUrlHost() & strWorkSpace
        End If

        FolderForm.strSite = strSiteUrl

        nodParent = New TreeNode(strWorkSpace, 1, 1)
        nodParent.Tag = strWorkSpace
        FolderForm.TreeView1.Nodes.Add(nodParent)
        If AddWorkSpaces(nodParent, strSiteUrl) Then
            'ニードは下にある
        Else
            Exit Function
        End If

        FolderForm.SetData(Connect, Me)

        FolderForm.TreeView1.EndUpdate()
        FolderForm.ShowDialog()
        FolderDialogB = SelectFlag
        FolderForm.Close()

        Exit Function

Err_Handling:
        MsgBox(Err.Description)
        ErrorCode = 1000
        FolderForm.Close()
    End Function
    ''' <summary>
    ''' Translates the current Err.Number into ErrorCode: -2 becomes 1010, -3 becomes 1011, 5 stays
    ''' 5, and unlisted numbers give 1000. Err is cleared afterwards, so callers must read Err
    ''' before calling this.
    ''' </summary>
    Private Sub SetErrorCode()
        Select Case Err.Number
            Case 3705
                ErrorCode = 2
            Case -2147217911
                ErrorCode = 1004
            Case -2147217895
                ErrorCode = 1007
            Case 3002
                ErrorCode = 1008
            Case -2147217768
                ErrorCode = 1005
            Case -2147024891
                ErrorCode = 1006
            Case -2
                ErrorCode = 1010
            Case -3
                ErrorCode = 1011
            Case 5
                ErrorCode = 5
            Case Else
                ErrorCode = 1000
        End Select
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Only checks that SetWorkSpace has produced a path, with no server call; a Nothing or empty
    ''' workspace gives False with ErrorCode 3.
    ''' </summary>
    Public Function ConnectWorkspace() As Boolean

        '返値:
        '   ConnectWorkspace: True:   正常終了
        '                     False:  エラー終了
        'エラー値:
        '   0:     なし
        '   1000:  一般エラー
        '   1001:  XMLドキュメントのパースができなかった。
        '   1002:  指定されたサーバが网存在しません。
        '   1003:  指定したワークスペースは存在しません
        '   5:     ファイル名が未入力です

        If strWorkSpace <> "" Then
            ConnectWorkspace = True
            Exit Function
        Else
            ErrorCode = 3
            ConnectWorkspace = False
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Asks the service for the personal site path of userAccount on this host and drops trailing
    ''' slashes. Any failure, including a Nothing result that makes TrimEnd throw, returns "".
    ''' </summary>
    Public Function GetPersonalPath(ByVal userAccount As String) As String
        '個人用URL取得
        On Error GoTo Err_Handling
        Dim strUrlHost As String
        Dim strPersonalPath As String
        strUrlHost = MakeUrlHost()
        strPersonalPath = m_serConnectService.webPersonalPath(strUrlHost, userAccount)
        Return strPersonalPath.TrimEnd("/"c)
Err_Handling:

        Return ""
    End Function

    Public Sub New()

    End Sub

End Class
