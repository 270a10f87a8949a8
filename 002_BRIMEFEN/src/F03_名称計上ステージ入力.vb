' Implements a dialog for creating a sheet, either as a new sheet or as a copy of an existing one,
' with a name, a stage and an impact type. On Load, CProc supplies parallel arrays of display
' names and numbers, and each pair goes into a hashtable keyed by the display text so a combo
' selection can later be turned into its number. Choosing a source part fills the copy-source
' sheet combo and コピー元SheetNo. The OK button runs F03_Input_Chk and closes the form only when it
' passes; Close_Type records which button closed it.
Option Strict Off
Option Explicit On

Public Class F03_名称計上ステージ入力
	'計上ステージメニューにて選択されているシート名リスト格納用ハッシュテーブル
	Public 計上ステージNo_Combo_List As New Collections.Hashtable
	'コピーシートコンボボックス選択時にシートＮＯをセットするハッシュテーブル
	Public コピー元SheetNo As New Collections.Hashtable
	''' <summary>
	''' Holds "Ok_Button" or "Cancel_Button" after a button closes the form, and stays Nothing until
	''' then.
	''' </summary>
	Public Close_Type As String
	''' <summary>
	''' Starts True and is overwritten with the result of F03_Input_Chk on every OK press.
	''' </summary>
	Public Input_Status As Boolean = True

	Private Product_Data As 製品概要画面情報
	Private CProc As New C03_名称計上ステージ入力
	Private 計上ステージ名_Combo_List() As String
	Private コピー元Sheet() As String
	Private 影響種別_Combo_list() As String
	Private 影響種別_No_Combo_List As New Collections.Hashtable
	Private カレント画面番号 As Integer = -1
	Private 複写部組_Combo_list() As String
	Private 複写部組_No_Combo_List As New Collections.Hashtable
	Private FirstFlg As Short

	''' <summary>
	''' Stays 0 until Load has finished; while it is 0, F03_Input_Chk returns False without checking
	''' anything.
	''' </summary>
	Private init_flg As Integer = 0

    ''' <summary>
    ''' Lets the Activated handler set the initial focus only on the first activation.
    ''' </summary>
    Private first_disp_flg = 0
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Const SC_CLOSE As Integer = &HF060
    Const MF_BYCOMMAND As Integer = &H0

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Removing SC_CLOSE from the system menu takes away the title-bar close command, which
        ' leaves the two buttons as the way to close the dialog and set Close_Type.
        Dim cmenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(cmenu, SC_CLOSE, MF_BYCOMMAND)

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Load reads Product_Data.Gai_No and Product_Data.Bukumi, so the form has to be built through
    ''' this constructor. c is the screen number that chooses the initial stage selection.
    ''' </summary>
    Public Sub New(ByRef c As Integer, ByRef p As 製品概要画面情報)
        Me.New()
        Product_Data = p
        カレント画面番号 = c
    End Sub

    Private Sub F03_名称計上ステージ入力_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'フォーム表示完了フラグ
		FirstFlg = 0

		'ステージコンボボックス生成
		F03_シート作成_TabControl.SelectedTab.Name = "新規追加_Tab"

		'計上ステージコンボボックスリスト生成
		計上ステージ名_Combo_List = CProc.Get_計上ステージ名Combo_Data

		'計上ステージＮｏテーブル作成(コンボボックスデータＮｏ）
		Dim 計上ステージＮｏ_List() As String
		計上ステージＮｏ_List = CProc.Get_計上ステージNoCombo_Data

		' Index i of the number array pairs with index i of the name array, so the name array must
		' be at least as long. A repeated name overwrites its earlier number because the Item
		' setter replaces existing keys.
		Dim コンボボックスId As Integer
		For コンボボックスId = 0 To 計上ステージＮｏ_List.Length - 1
			計上ステージNo_Combo_List.Item(計上ステージ名_Combo_List(コンボボックスId)) = 計上ステージＮｏ_List(コンボボックスId)
		Next

		F03_Combo_keijou_名称.Items.Clear()
		F03_Combo_keijou2_名称.Items.Clear()

		F03_Combo_keijou_名称.Items.AddRange(計上ステージ名_Combo_List)
		F03_Combo_keijou2_名称.Items.AddRange(計上ステージ名_Combo_List)

		'影響種別コンボボックスリスト生成
		影響種別_Combo_list = CProc.Get_影響種別Combo_Data

		'影響種別Ｎｏテーブル作成(コンボボックスデータＮｏ）
		Dim 影響種別_No_List() As String
		影響種別_No_List = CProc.Get_影響種別NoCombo_Data

		For コンボボックスId = 0 To 影響種別_No_List.Length - 1
			影響種別_No_Combo_List.Item(影響種別_Combo_list(コンボボックスId)) = 影響種別_No_List(コンボボックスId)
		Next

		F03_Combo_影響範囲1.Items.Clear()
		F03_Combo_影響範囲2.Items.Clear()

		F03_Combo_影響範囲1.Items.AddRange(影響種別_Combo_list)
		F03_Combo_影響範囲2.Items.AddRange(影響種別_Combo_list)

		'影響種別選択
		F03_Combo_影響範囲1.SelectedIndex = 0
		F03_Combo_影響範囲2.SelectedIndex = 0

		' Screen numbers map to stage indexes: 1 and 2 select 0, 3 selects 2, 4 selects 3, and 5
		' and 6 select 4. Any other value, including the default -1, leaves the stage combos
		' unselected.
		Select Case カレント画面番号
			Case 1
				'計上ステージ選択
				F03_Combo_keijou_名称.SelectedIndex = 0
				F03_Combo_keijou2_名称.SelectedIndex = 0
			Case 2
				'計上ステージ選択
				F03_Combo_keijou_名称.SelectedIndex = 0
				F03_Combo_keijou2_名称.SelectedIndex = 0
			Case 3
				'計上ステージ選択
				F03_Combo_keijou_名称.SelectedIndex = 2
				F03_Combo_keijou2_名称.SelectedIndex = 2
			Case 4
				'計上ステージ選択
				F03_Combo_keijou_名称.SelectedIndex = 3
				F03_Combo_keijou2_名称.SelectedIndex = 3
			Case 5
				'計上ステージ選択
				F03_Combo_keijou_名称.SelectedIndex = 4
				F03_Combo_keijou2_名称.SelectedIndex = 4
			Case 6
				'計上ステージ選択
				F03_Combo_keijou_名称.SelectedIndex = 4
				F03_Combo_keijou2_名称.SelectedIndex = 4
		End Select

		'複写部組ハッシュテーブル作成
		複写部組_Combo_list = CProc.Get_複写部組Combo_Data(Product_Data.Gai_No)

		'複写部組Ｎｏテーブル作成(コンボボックスデータＮｏ）
		Dim 複写部組_No_List() As String
		複写部組_No_List = CProc.Get_複写部組NoCombo_Data(Product_Data.Gai_No)
		For コンボボックスId = 0 To 複写部組_No_List.Length - 1
			複写部組_No_Combo_List.Item(複写部組_Combo_list(コンボボックスId)) = 複写部組_No_List(コンボボックスId)
		Next

		F03_Combo_複写元部組.Items.Clear()
		F03_Combo_複写元部組.Items.AddRange(複写部組_Combo_list)
		' Takes the segment after the first backslash, so a Bukumi of "A\B" selects "B". A value
		' without a backslash throws here. When the item exists, the selection fires
		' SelectedIndexChanged, which fills the copy-source sheet list.
		F03_Combo_複写元部組.SelectedItem = Product_Data.Bukumi.Split("\"c)(1)


		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		' Validation is only enabled from here on.
		init_flg = 1
		F03_Command_OK_名称.Enabled = True

        MaximizeBox = False
        MinimizeBox = False

		' Sets these combos to light yellow (255,255,192). F03_Input_Chk later resets the first
		' stage combo and the copy combo to white.
		F03_Combo_keijou_名称.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		F03_Combo_影響範囲1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		F03_Combo_複写元部組.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		F03_Combo_copy_名称.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		F03_Combo_keijou2_名称.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		F03_Combo_影響範囲2.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))


    End Sub

    Private Sub F03_名称計上ステージ入力_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Without the flag, focus would jump back to the name box every time the dialog is
        ' reactivated.
        If first_disp_flg = 0 Then
            F03_Text_meisyou_名称.Focus()
            first_disp_flg = 1
        End If
    End Sub

	Private Sub F03_Command_OK_名称_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Command_OK_名称.Click
		' On failure the form stays open and the failing control is left focused and red.
		Input_Status = F03_Input_Chk()
		If Input_Status = True Then
			Close_Type = "Ok_Button"
			Me.Close()
		End If
	End Sub

	Private Sub F03_Command_Cacel_名称_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Command_Cacel_名称.Click
		Close_Type = "Cancel_Button"
		Me.Close()
	End Sub

	''' <summary>
	''' Resets the highlight colours, then checks the fields of the active tab in order: name
	''' present, no reserved character, length, and stage selected. The first failure focuses the
	''' control, paints it red (OLE &amp;HFF), and jumps to NG_Exit with rtn still False. A passing
	''' name is then checked for duplicates within the product. The length check raises no message
	''' box in this method.
	''' </summary>
	Function F03_Input_Chk() As Boolean
		Dim rtn As Boolean
		Dim sts As Short
		Dim 設定名称 As String = ""

		If init_flg <> 0 Then

			rtn = False

			' 初期表示

			' 計上ステージ入力チェック
			'  空白式計上ステージの表示
			F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
			F03_Combo_keijou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
			F03_Combo_copy_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
			F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

			' 新規追加Tab
			If F03_シート作成_TabControl.SelectedTab.Name = "新規追加_Tab" Then
				' シート名称の入力チェック
				If F03_Text_meisyou_名称.Text = "" Then
					Call EMsg.Eco_MsgBox_Cri("名称が入力されていません。")
					F03_Text_meisyou_名称.Focus()
					F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' 入力禁止文字のチェック
				If Not EcoChrLimit.ReserveWord_Chk(F03_Text_meisyou_名称.Text) Then
					Call EMsg.Eco_MsgBox_Cri("名称の入力値が不正です。" & vbCrLf & _
						"入力禁止文字(')が入力されています。")
					F03_Text_meisyou_名称.Focus()
					F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' シート名称の文字数チェック
				If Not EcoChrLimit.Sheet_Name_Check(F03_Text_meisyou_名称.Text) Then
					F03_Text_meisyou_名称.Focus()
					F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' 計上ステージ選択
				If F03_Combo_keijou_名称.Text = "" Then
					Call EMsg.Eco_MsgBox_Cri("計上ステージが選択されていません。")
					F03_Combo_keijou_名称.Focus()
					F03_Combo_keijou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				設定名称 = F03_Text_meisyou_名称.Text
			Else
				' 複写追加時にコピー元シートの選択チェック
				If F03_Combo_copy_名称.Text = "" Then
					Call EMsg.Eco_MsgBox_Cri("コピー元シートが選択されていません。")
					F03_Combo_copy_名称.Focus()
					F03_Combo_copy_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' 複写する新しいシート名称
				If F03_Text_meisyou2_名称.Text = "" Then
					Call EMsg.Eco_MsgBox_Cri("名称が入力されていません。")
					F03_Text_meisyou2_名称.Focus()
					F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' 入力禁止文字のチェック
				If Not EcoChrLimit.ReserveWord_Chk(F03_Text_meisyou2_名称.Text) Then
					Call EMsg.Eco_MsgBox_Cri("名称の入力値が不正です。" & vbCrLf & _
						"入力禁止文字(')が入力されています。")
					F03_Text_meisyou2_名称.Focus()
					F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' シート名称の文字数チェック
				If Not EcoChrLimit.Sheet_Name_Check(F03_Text_meisyou2_名称.Text) Then
					F03_Text_meisyou2_名称.Focus()
					F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				' 計上ステージ選択
				If F03_Combo_keijou2_名称.Text = "" Then
					Call EMsg.Eco_MsgBox_Cri("計上ステージが選択されていません。")
					F03_Combo_keijou2_名称.Focus()
					F03_Combo_keijou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
					GoTo NG_Exit
				End If

				設定名称 = F03_Text_meisyou2_名称.Text
			End If
			' 部組,シート名称の重複をチェック
            sts = 0

            ' The duplicate check always uses the product's own Bukumi, not the source part chosen
            ' on the copy tab.
            If Product_Data.G_Sheet_Name_Check(0, Product_Data.Bukumi, 設定名称) = True Then
                sts = 1
            End If

			If sts = 1 Then
				Call EMsg.Eco_MsgBox_Cri("入力した名称は指定製品内に既に登録されています。" & vbCrLf & _
					"名称を変更してください。")
				' Focus 表示
				If F03_シート作成_TabControl.SelectedTab.Name = "新規追加_Tab" Then
					F03_Text_meisyou_名称.Focus()
					F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
				Else
					F03_Text_meisyou2_名称.Focus()
					F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
				End If
			Else
				rtn = True
			End If
		End If
NG_Exit:
		F03_Input_Chk = rtn
	End Function



	''' <summary>
	''' Rebuilds the copy-source sheet list for the chosen part.
	''' </summary>
	Private Sub F03_Combo_複写元部組_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Combo_複写元部組.SelectedIndexChanged

		コピー元SheetNo.Clear()
		F03_Combo_copy_名称.Items.Clear()

		Dim SheetNo() As String
		' If the combo text is not a key, the hashtable lookup passes Nothing. The call fills both
		' コピー元Sheet and SheetNo for the loop below.
		CProc.Get_SheetCombo_Data(Product_Data.Gai_No.ToString, 複写部組_No_Combo_List.Item(F03_Combo_複写元部組.Text), カレント画面番号, コピー元Sheet, SheetNo)

		' A Nothing result means the part has no sheets to copy, so OK is disabled. The copy tab
		' is not disabled again in that case.
		If Not IsNothing(コピー元Sheet) Then
			複製追加_Tab.Enabled = True
			F03_Command_OK_名称.Enabled = True
			Dim コンボボックスId As Integer
			For コンボボックスId = 0 To SheetNo.Length - 1
				コピー元SheetNo.Item(コピー元Sheet(コンボボックスId)) = SheetNo(コンボボックスId)
			Next
			F03_Combo_copy_名称.Items.AddRange(コピー元Sheet)

		Else
			F03_Command_OK_名称.Enabled = False
		End If


	End Sub

	''' <summary>
	''' Editing either name, or choosing a copy source, clears the red error highlights left by
	''' F03_Input_Chk.
	''' </summary>
	Private Sub F03_Text_meisyou_名称_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Text_meisyou_名称.TextChanged
		F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Combo_keijou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Combo_copy_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
	End Sub


	Private Sub F03_Combo_copy_名称_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Combo_copy_名称.SelectedIndexChanged
		F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Combo_keijou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Combo_copy_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
	End Sub

	Private Sub F03_Text_meisyou2_名称_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_Text_meisyou2_名称.TextChanged
		F03_Text_meisyou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Combo_keijou_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Combo_copy_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
		F03_Text_meisyou2_名称.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
	End Sub


	''' <summary>
	''' On the copy tab, OK is only usable when the copy-source list has entries. Returning to the
	''' new tab always re-enables it.
	''' </summary>
	Private Sub F03_シート作成_TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F03_シート作成_TabControl.SelectedIndexChanged
		If F03_シート作成_TabControl.SelectedTab.Name = "新規追加_Tab" Then
			F03_Text_meisyou_名称.Focus()
			F03_Command_OK_名称.Enabled = True
		Else
			F03_Combo_複写元部組.Focus()
			If F03_Combo_copy_名称.Items.Count = 0 Then
				F03_Command_OK_名称.Enabled = False
			Else
				F03_Command_OK_名称.Enabled = True
			End If
		End If
	End Sub


    ''' <summary>
    ''' Trimming turns a name made only of spaces into "", which the empty-name check then rejects.
    ''' Only the new-sheet name box is trimmed.
    ''' </summary>
    Private Sub F03_Text_meisyou_名称_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles F03_Text_meisyou_名称.LostFocus
        F03_Text_meisyou_名称.Text = F03_Text_meisyou_名称.Text.Trim
    End Sub
End Class
