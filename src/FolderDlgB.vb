' Folder-picking dialog: SetData stores the connection and server objects, clears the server's
' SelectFlag and disables OK. Selecting a node enables OK unless its image index is 0 or 1. OK
' stores the chosen folder in the connection, sets SelectFlag and hides the form.
Option Strict Off
Option Explicit On
Friend Class FolderDlgB
	Inherits System.Windows.Forms.Form
	
	Dim nodSelected As System.Windows.Forms.TreeNode
	Dim ConnectObject As ConnectTahoe
	Dim ServerClass  As ServerClass
    Public strSite As String
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' Cancel leaves SelectFlag as SetData left it, so no selection is reported.
        Me.Hide()
		Me.TreeView1.Nodes.Clear()
	End Sub

    Private Sub FolderDlgB_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim res As System.Resources.ResourceManager = CommonModule.getResourceManager()
        Me.Text = res.GetString("str105")
        OKButton.Text = res.GetString("str106")
        CancelButton_Renamed.Text = res.GetString("str107")
    End Sub
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		nodSelected = Me.TreeView1.SelectedNode
		
		If nodSelected.ImageIndex <> 1 Then
			' Mid drops the tag's first character, so a tag of "Xabc" gives "abc".
			ConnectObject.SelectFolder = Mid(nodSelected.Tag, 2)
		Else
			ConnectObject.SelectFolder = ""
		End If
		' Only this path sets SelectFlag to True.
		ServerClass.SelectFlag = True
		Me.Hide()
		Me.TreeView1.Nodes.Clear()
	End Sub
	Public Sub SetData(ByVal Connect As ConnectTahoe, ByVal [Server] As ScandAllSPSConnector.ServerClass)
		
		' Any error jumps to L0 and skips the remaining assignments.
		On Error GoTo L0
		Me.TreeView1.ExpandAll()
		ConnectObject = Connect
		Me.ServerClass = [Server]
		OKButton.Enabled = False
		Me.ServerClass.SelectFlag = False
		Exit Sub
L0: 
	End Sub
	
	
	
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim n As TreeNode
        n = TreeView1.SelectedNode
        ' Image indexes 0 and 1 cannot be chosen.
        If n.ImageIndex = 0 Or n.ImageIndex = 1 Then
            OKButton.Enabled = False
        Else
            OKButton.Enabled = True
        End If
    End Sub
End Class
