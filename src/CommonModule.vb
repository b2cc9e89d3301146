Option Strict Off
Option Explicit On

Module CommonModule

    ''' <summary>
    ''' Returns False for an empty name or one holding any of : * ? " \ | &lt; &gt;.
    ''' </summary>
    Function NameCheck(ByVal Name As String) As Boolean
        '使用禁止文字の探索
        Dim Flag As Boolean = True
        ' A Nothing name also takes this branch, since VB compares Nothing as equal to "". The
        ' ElseIf chain stops at the first forbidden character found.
        If Name = "" Then
            Flag = False
        ElseIf InStr(Name, ":") Then
            ' InStr returns the 1-based position of the character or 0, and Option Strict Off lets
            ' a nonzero position count as True.
            Flag = False
        ElseIf InStr(Name, "*") Then
            Flag = False
        ElseIf InStr(Name, "?") Then
            Flag = False
        ElseIf InStr(Name, """") Then
            Flag = False
        ElseIf InStr(Name, "\") Then
            Flag = False
        ElseIf InStr(Name, "|") Then
            Flag = False
        ElseIf InStr(Name, "<") Then
            Flag = False
        ElseIf InStr(Name, ">") Then
            Flag = False
        End If
        NameCheck = Flag
    End Function

    ''' <summary>
    ''' Builds a new ResourceManager on every call; callers may keep the result.
    ''' </summary>
    Public Function getResourceManager() As System.Resources.ResourceManager
        Dim assm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim myName As String = assm.GetName().Name

        ' For an assembly named "Foo" this is "Foo.ProjectResources".
        Dim resName As String = myName + ".ProjectResources"
        ' A missing resource set shows up only at the first lookup, not here.
        Dim rm As New System.Resources.ResourceManager(resName, assm)

        Return rm
    End Function
End Module
