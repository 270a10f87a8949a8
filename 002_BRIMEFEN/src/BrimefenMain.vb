' A splash form that runs the whole application session the first time it is activated. mMain
' takes a single-instance mutex, runs the startup checks, opens the database and checks the system
' version. Depending on whether a config file exists, it also checks the OS. It then builds the
' shared global objects and shows the menu modally. After the menu closes, the database is closed,
' and the cycle starts again from scratch if EcoSysInfo.F01_Restoration_Flg is set. Otherwise the
' database is compacted, the mutex is released, and the caller ends the process.
Option Strict Off
Option Explicit On

Imports System.Threading

Partial Public Class BrimefenMain

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化処理を追加します。
	End Sub

	Private ExitFlg As Boolean = False
	Private Callflg As Boolean = False
	Private configName As String = "JEMAIconfig.xml"

	'Form Load
	Private Sub BrimefenMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Me.Text = "システム起動中・・・"
		Message.Text = "エコリーフ環境ラベル支援システムを初期化しています。"
		WaitMessage.Text = "しばらくお待ちください"
	End Sub

	'Form Active 
	Private Sub BrimefenMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

		' Activated fires again each time mMain shows or hides this form, so Callflg lets the
		' startup run only once.
		If Callflg Then Exit Sub
		Callflg = True

		If ExitFlg = False Then

			ExitFlg = True

			mMain()

			' However mMain returns, the form is then closed and End stops the process.
			Me.Close()
			End
		End If
	End Sub

	Sub mMain()

		' The mutex is created without initial ownership. On later loop passes this thread already
		' owns it, and because Mutex is reentrant, WaitOne still succeeds.
		Dim mu As New Mutex(False, Application.ProductName) ' 起動中の重複をチェック
		Dim Ret_File As String

		While True     's 2002/10/09
			Dim Limit_Result As Integer ' 使用期限情報

			TopMost = True
			Me.Text = "システム起動中・・・"
			Message.Text = "エコリーフ環境ラベル支援システムを初期化しています。"
			Me.Update()
			Me.Show()
			Application.DoEvents()

			'システム制御変数
			EcoSysInfo = New システム制御変数
			EcoItemInfo = New 入力項目管理

			'メッセージクラス
			EMsg = New EcoMsg("エコリーフ環境ラベル作成支援システム")

			'起動中の重複をチェック
			If (Not mu.WaitOne(0, False)) Then
				' Another process holds the mutex named after the product, so this instance stops.
				EMsg.Eco_MsgBox_Cri("既にシステムが起動されています。")
				Exit Sub
			End If

			'========================================================================
			'	システムの起動時的に行われるチェックを行う
			'========================================================================
			Ret_File = System_Start_Check()
			' A non-empty result from System_Start_Check is an error message, which is shown
			' before quitting.
			If Ret_File.Length > 0 Then
				EMsg.Eco_MsgBox_Cri(Ret_File)
				Exit Sub
			End If

			Try
				'データベースのオープン
				EcoMDB = New Eco_DataBase("JEMAIデータ", "BRIMEFEN", "")
			Catch exp1 As IO.IOException
				EMsg.Eco_MsgBox_Cri("データベースに接続できません。" & vbLf & exp1.ToString())
				End       '
			Catch exp2 As Exception
				EMsg.Eco_MsgBox_Cri("指定されたデータベースファイルが存在しません。")
				End       '
			End Try

			Dim EcoDB As New EcoDbMente '監視Db  2009/05/26 ダミー

			'システムバージョン取得
			Message.Text = "システムバージョンを確認しています。"
			Sys_ver = New システムバージョン
			If Not (Sys_ver.CheckSystemVersions()) Then
				'システムバージョンエラー
				EcoMDB.Close()      '2009/05/26 ダミー
				End
			End If

			' The config file is looked for two folders above Get_Path, under system\prog. Whether
			' it exists decides if the OS check is applied.
			Dim token As String = Get_Path() & "\..\..\system\prog\" & configName
			If BRIMEFEN_Dir(token, 0) = "" Then
				' The OS check is enforced only when the config file is absent.
				If Not (System_Os_Check()) Then
					EMsg.Eco_MsgBox_Cri("本システムは、現在ご利用いただいている環境に対応しておりません。")
					End
				End If
			Else

				Dim InitFileSer As System.Xml.Serialization.XmlSerializer   'XML検索用
				Dim xins As InitFile
				Dim myFileStream As IO.FileStream
				Try
					InitFileSer = New System.Xml.Serialization.XmlSerializer(GetType(InitFile))
					myFileStream = New IO.FileStream(token, IO.FileMode.Open)
					' Any open or parse failure is ignored, and Finally closes the stream only if
					' it was opened.
					xins = CType(InitFileSer.Deserialize(myFileStream), InitFile)
				Catch e As Exception
				Finally
					If Not (myFileStream Is Nothing) Then
						myFileStream.Close()
					End If
				End Try
			End If

			'使用期限情報のオブジェクト生成
			EcoLimit = New 使用期限情報()

			'使用期限のチェック処理
			EcoLimit.Check_Status(Limit_Result)

			'設定から上手く行く物を移動
			'設定数値
			EcoDef = New 設定数値()
			EcoDef.GetData()

			'ユーザーフォルダーの重複のチェック、作成
			SystemFolderMake()

			'制限文字
			EcoChrLimit = New 制限文字()
			EcoChrLimit.GetData()

			'マスタ情報
			EcoMstInfo = New マスタ情報状態()
			EcoItemInfo = New 入力項目管理()
			EcoItemInfo.Length_Get()

			' メニュー
			Dim F01 As New BRIMEFEN.F01_メニュー()
			' Limit_Result, as left after Check_Status, is passed to the menu as pubendday.
			F01.pubendday = Limit_Result
			F01.F01_メニュー初期化()

			TopMost = False
			Me.Hide()
			' The splash is hidden while the menu runs, and ShowDialog blocks until the menu
			' closes.
			F01.ShowDialog(Me)

			F01.Dispose()

			'終了
			Application.DoEvents()
			Message.Text = "システムを終了しています。"
			TopMost = True
			Me.Show()
			Me.Update()
			Application.DoEvents()

			'データベースのクローズ処理
			EcoMDB.Close()


			' Only a set F01_Restoration_Flg restarts the session. In that case the globals are
			' cleared so that the next pass rebuilds each one.
			If EcoSysInfo.F01_Restoration_Flg = False Then
				Exit While
			End If
			'解放
			EMsg = Nothing
			EcoMDB = Nothing
			EcoLimit = Nothing
			EcoDef = Nothing
			EcoChrLimit = Nothing
			EcoMstInfo = Nothing
			EcoSysInfo = Nothing
			EcoItemInfo = Nothing

			F01 = Nothing
		End While
		' Runs pending finalizers for the objects released above before the database is compacted.
		System.GC.WaitForPendingFinalizers()
		Application.DoEvents()

		Message.Text = "データベースを最適化しています。"
		Me.Text = "システム終了中・・・"
		Application.DoEvents()

		Try
			'Acess
			EcoMDB1 = New Eco_CompactDatabase("JEMAIデータ", "BRIMEFEN", "")
		Catch exp As Exception

		Finally

		End Try
		EcoMDB1 = Nothing

		' KeepAlive stops the mutex from being collected before this point, so the single-instance
		' lock holds for the whole session.
		System.GC.KeepAlive(mu)

		mu.Close()
	End Sub

	' システムの 稼働OSのチェック
	Private Function System_Os_Check() As Boolean
		Dim ov As OperatingSystem = Environment.OSVersion

		' Any branch that assigns nothing returns the Boolean default, False.
		Select Case ov.Platform
			Case PlatformID.Win32NT
				' On NT, major versions 3 and 4, and 5.0 and 5.1, pass. 6.0 and 6.1 fail
				' explicitly, and all other versions fall through to False.
				Select Case ov.Version.Major
					Case 6     'Vista
						Select Case ov.Version.Minor
							Case 0			'Longhornの判断はここに
								System_Os_Check = False
							Case 1			'Longhornの判断はここに
								System_Os_Check = False
							Case Else
						End Select
					Case 5     '2000
						Select Case ov.Version.Minor
							Case 0
								System_Os_Check = True    ' 組み込み対象外
							Case 1
								System_Os_Check = True
							Case Else
						End Select
					Case 4     'NT
						System_Os_Check = True
					Case 3     'NT 3.x
						System_Os_Check = True
					Case Else
				End Select
			Case PlatformID.Win32Windows
				System_Os_Check = True
			' Win32S and WinCE assign nothing, so they return False.
			Case PlatformID.Win32S, PlatformID.WinCE

			Case Else
				System_Os_Check = False
		End Select
	End Function

End Class
