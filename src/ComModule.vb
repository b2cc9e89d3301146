' Writes timestamped diagnostic lines to a log file and finds a window to act as the parent for
' child windows. MainWinHandleEx takes the current process's main window or, when there is none,
' the window of a same-named process that sits highest in the z-order. SetParentEx reparents a
' child window to that fallback window. Both log their steps through LogOut, which builds the log
' path once and caches it in logFile.
Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices

Module ComModule

	''' <summary>
	''' Stays empty until the first LogOut call builds the path, and stays empty if the common
	''' application data folder cannot be resolved, so the next call tries again.
	''' </summary>
	Private logFile As String = ""

	''' <summary>
	''' These are Win32 GetWindow commands: the first window in z-order among the given window's
	''' siblings, and the window just below it.
	''' </summary>
	Const	GW_HWNDFIRST	as Integer	= 0
	Const	GW_HWNDNEXT		as Integer	= 2


	Private Declare Function GetWindow Lib "user32" _
		( ByVal hWnd As IntPtr, _
		  ByVal wFlag As Integer ) As IntPtr

	Private Declare Function SetParent Lib "user32" _
				(ByVal hWndChild As IntPtr, _
				ByVal hWndNewParent As IntPtr) As IntPtr


	Friend Sub LogOut(ByVal outStr As String)

		' Any failure, such as a missing or unwritable folder, jumps to the end, so logging never
		' raises to callers and that line is lost.
		On Error GoTo ErrorExit

		If logFile.Length = 0 Then
			Dim AppFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
			If AppFolder.Length = 0 Then
				Exit Sub
			End If

			logFile = AppFolder & "\ScandAllPRO\ScandAllSPSLog\ScandAllSPSClt.log"
		End If

		Dim logStr As StreamWriter = File.AppendText(logFile)
		logStr.WriteLine(DateTime.Now.ToString("[yyMMdd-HHmmss.fff] ") & outStr)
		logStr.Close()

ErrorExit:

	End Sub


	Friend Function MainWinHandleEx() As Integer

        '親プロセスウィンドウのハンドル取得
		Dim myProcess As Process = Process.GetCurrentProcess

		LogOut("===<Own-Process>===")
		LogOut("MainWindowhandle=" & myProcess.MainWindowHandle.ToString)
		LogOut("ProcessName=" & myProcess.ProcessName & " : " & myProcess.MainWindowTitle)
		LogOut("Handle=" & myProcess.Handle.ToString & ", Id=" & myProcess.Id.ToString)
		LogOut("SessionId=" & myProcess.SessionId.ToString)
		LogOut("MainModule.FileName=" & myProcess.MainModule.FileName)

        Dim myHnd As Integer = myProcess.MainWindowHandle.ToInt32
         
        '自アプリの場合
        If myHnd = 0 Then

            ' Handles are stored as Integer so that IndexOf below can match the values GetWindow
            ' returns after the same conversion.
            Dim myHndLst As New ArrayList
            '全プロセスから、自分と同じアプリ
            For Each ctProcess As Process In Process.GetProcesses
                '自分と同じプロセスがあればハンドル取得
                If Not ctProcess.MainWindowHandle.Equals(IntPtr.Zero) AndAlso _
                        ctProcess.ProcessName = myProcess.ProcessName Then
                    myHndLst.Add(ctProcess.MainWindowHandle.ToInt32)


                    LogOut("---<Match-Process>---")
                    LogOut("ProcessName=" & ctProcess.ProcessName & " : " & ctProcess.MainWindowTitle)
                    LogOut("Handle=" & ctProcess.Handle.ToString & ", Id=" & ctProcess.Id.ToString)
                    LogOut("MainWindowhandle=" & ctProcess.MainWindowHandle.ToString & ", SessionId=" & ctProcess.SessionId.ToString)
                    LogOut("MainModule.FileName=" & ctProcess.MainModule.FileName)


                End If
            Next

            myHnd = 0

            If myHndLst.Count = 0 Then
                '無い場合
                LogOut("No Window-Handle!!")

            Else

                Dim ctHnd As Integer
                Dim ctIdx As Integer

                ctHnd = myHndLst(0)

                ' Jump to the top of the z-order among the first match's siblings and walk down;
                ' the first window found in the list wins. For example, matches A and B with a
                ' z-order of C, B, A give B.
                ctHnd = CType(GetWindow(CType(ctHnd, IntPtr), GW_HWNDFIRST), Integer)
                Do While ctHnd <> 0

                    ctIdx = myHndLst.IndexOf(ctHnd)
                    If ctIdx >= 0 Then
                        myHnd = myHndLst(ctIdx)
                        LogOut("Exit: Hit-Handle=" & myHnd)
                        Exit Do
                    End If

                    ' GetWindow returns 0 past the last sibling, which ends the loop and leaves
                    ' myHnd at 0 if nothing matched.
                    ctHnd = CType(GetWindow(CType(ctHnd, IntPtr), GW_HWNDNEXT), Integer)
                Loop
            End If

        End If


		MainWinHandleEx = myHnd

	End Function

	'Windowハンドル設定
	Friend Function SetParentEx(ByVal ChildHnd As IntPtr) As IntPtr

		LogOut("SetParentEx: ChidHnd=" & ChildHnd.ToString)

		'通常の方法
		Dim NewParentHnd As IntPtr = Process.GetCurrentProcess.MainWindowHandle
		If NewParentHnd <> IntPtr.Zero Then
			LogOut("MainWindowhandle=" & NewParentHnd.ToString)
			SetParentEx = NewParentHnd
			Exit Function
		End If

		' With no main window in this process, fall back to the same-named process window and
		' reparent ChildHnd to it. The result is the previous parent returned by SetParent, or
		' zero when no window was found.
		NewParentHnd = CType(MainWinHandleEx(), IntPtr)
		LogOut("ParentHnd=" & NewParentHnd.ToString)
		If NewParentHnd <> IntPtr.Zero Then
			Dim OldHnd As IntPtr
			OldHnd = SetParent(ChildHnd, NewParentHnd)
			LogOut("SetParent: OldParentHnd=" & OldHnd.ToString)
			SetParentEx = OldHnd
		Else
			SetParentEx = IntPtr.Zero
		End If

	End Function

End Module
