' The host's part. The scanning application loads the connector over COM and calls ConnectTahoe;
' this console program stands in for it. It makes the connector as a COM client does, then reads one
' call a line from standard input: a member's name and its arguments separated by tabs, or
' Name=value to set a property. It prints what each call gives back and GetLastError(), and ends at
' the end of the input.
Module ExampleHost
    <STAThread()>
    Sub Main()
        Dim connector As Object = CreateObject("ScandAllSPSConnector.ConnectTahoe")
        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing
            Dim parts As String() = line.Split(ControlChars.Tab)
            Try
                If parts.Length = 1 AndAlso line.Contains("=") Then
                    Dim name As String = line.Substring(0, line.IndexOf("="))
                    CallByName(connector, name, CallType.Let, line.Substring(name.Length + 1))
                    Console.WriteLine(name & " = " & CStr(CallByName(connector, name, CallType.Get)))
                ElseIf parts(0) <> "" Then
                    Dim result As Object = CallByName(connector, parts(0), CallType.Method, parts.Skip(1).ToArray())
                    Console.WriteLine(parts(0) & " -> " & CStr(result) & "    GetLastError " & connector.GetLastError())
                End If
            Catch ex As Exception
                Console.WriteLine(parts(0) & " failed: " & ex.Message)
            End Try
            line = Console.ReadLine()
        Loop
    End Sub
End Module
