''' <summary>
''' Shows a please-wait message and, when Timer1 ticks, runs the server operation chosen by the
''' mode, stores its return value in ServerClass.TimerResult and hides itself. SetData or SetData2
''' must run before the timer fires, because the tick handler uses the server object and mode they
''' store. SetData2 also stores the folder and file arguments that the save branch passes on.
''' </summary>
Friend Class ConnectDialog
	Inherits System.Windows.Forms.Form

	'----------------------------------------------------------------------------
	'	変数
	'----------------------------------------------------------------------------

	'**********************************************************************
	'*	メッセージ表示クラス
	'**********************************************************************
	Private ServerClass As ServerClass

	''' <summary>
	''' Compared case-sensitively with "open" and "save"; any other value makes a tick only hide the
	''' form.
	''' </summary>
	Private DialogMode As String
	Private m_Folder As String
	Private m_LocalFolder As String
	Private m_File As String


	'----------------------------------------------------------------------------
	'	初期化処理
	'----------------------------------------------------------------------------
	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

	Private Sub ConnectDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

	End Sub

	''' <summary>
	''' Disabling the timer before the long call makes the operation run only once each time the
	''' timer is enabled.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        '待機カーソルへ変更
        Cursor.Current = Cursors.WaitCursor

        '処理中は Enabled を false に
        Timer1.Enabled = False

		If DialogMode = "open" Then
			ServerClass.TimerResult = ServerClass.ConnectOpen()
		ElseIf DialogMode = "save" Then
			ServerClass.TimerResult = ServerClass.SaveFile(m_Folder, m_LocalFolder, m_File)
		End If
		Me.Hide()
	End Sub

    Public Sub SetData(ByVal Server As ServerClass, ByVal Mode As String)

        Dim resManager As System.Resources.ResourceManager = getResourceManager()


        'Server情報
        ServerClass = Server

        '表示形式
        DialogMode = Mode


        '//==========================================================================
        '//  画面表示
        '//==========================================================================
        'キャプション
        Me.Text = resManager.GetString("str128")
        Label1.Text = resManager.GetString("str101")                        '接続中、しばらくお待ちください。
        ' A resource value of the literal "NULL" suppresses the second line, so each resource set
        ' can leave the extra text out.
        If resManager.GetString("str148") <> "NULL" Then
            Label1.Text = Label1.Text & vbCrLf & resManager.GetString("str148")
        End If

    End Sub
	
	'ConnectDialogの品種データのセット（SharePointサイトのアップロード用）
	Public Sub SetData2(ByVal Server As ServerClass, ByVal Mode As String, ByVal Folder As String, ByVal LocalFolder As String, ByVal File As String)

        Dim resManager As System.Resources.ResourceManager = getResourceManager()

		ServerClass = Server

		DialogMode = Mode
		' These are read only by the save branch of the tick handler; SetData leaves them
		' unchanged.
		m_Folder = Folder
		m_LocalFolder = LocalFolder
		m_File = File

		'//==========================================================================
		'//  画面表示
		'//==========================================================================
		'キャプション
        Me.Text = resManager.GetString("str143")
        Label1.Text = resManager.GetString("str142")


	End Sub

End Class
