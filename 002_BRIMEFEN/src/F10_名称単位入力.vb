' A dialog that adds and renames inventory items for the product form that opened it. It fills its
' category and item lists from the database through a c03_名称単位入力 instance and validates the input.
' It then writes the record, appends matching columns to three grids on the F03_製品用 form and adds
' entries to two lists on the F09_製品用項目選択 form. Each visible list is paired with private combo
' boxes filled in the same loop, so a selected index also reads the code, English name or key at
' that index. The form must be built with the two-argument constructor, because loading already
' reads the F03 form's sheet selection; on close the F09 form is enabled and shown again.
Option Strict Off
Option Explicit On

Public Class F10_名称単位入力
    'システムメニューの閉じるを無効にする --start 2016.05.11
    'p//
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' Command identifier and flag passed to RemoveMenu, so the Close entry is removed by its
    ''' command rather than by its menu position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060I
    Private Shared MF_BYCOMMAND As Integer = &H0I
    'p\\
    'システムメニューの閉じるを無効にする --end 2016.05.11
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'p//
        'システムメニューの閉じるを無効にする --start 2016.05.11
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND) '
        'システムメニューの閉じるを無効にする --end 2016.05.11
        'p\\

        AddHandler F10_Button_del.Click, AddressOf F10_Button_del_Click
    End Sub
    Public Sub New(ByRef aobjValue2 As F03_製品用, ByRef f09 As F09_製品用項目選択)
        ' The parameterless constructor runs first, so the components and the system-menu change
        ' exist before the two forms are stored.
        Me.New()

        ' Both references are used from Load onward: CF03 for the sheet lookup and the grids, fn09
        ' for its lists and for showing it again on close.
        CF03_製品用 = aobjValue2
        fn09 = f09
    End Sub
    Private fn09 As F09_製品用項目選択
    Private Grid_Color As C03_Grid_Color = New C03_Grid_Color
    ''' <summary>
    ''' Set to 1 after each successful addition so the close button can show its notice; Load resets
    ''' it to 0.
    ''' </summary>
    Private データ追加フラグ As Integer
    ''' <summary>
    ''' Its methods return ADODB recordsets for the three category levels and the inventory master,
    ''' and perform the insert and the rename.
    ''' </summary>
    Dim CLS03_名称単位入力 As New c03_名称単位入力
    Private CLS_03_グリット属性 As New C03_内訳データ入力_グリット
    ''' <summary>
    ''' Filled by the init routine from the sheet query's first field, with 0 when that field is
    ''' null.
    ''' </summary>
    Private Seq_NO As Short

    ''' <summary>
    ''' These private combo boxes act as parallel value lists. Each is filled row by row alongside a
    ''' visible list, so the same index gives the English name, code or key of the displayed entry.
    ''' </summary>
    Private F10_Combo_Ename As New System.Windows.Forms.ComboBox
    Private F10_Combo_name_sno As New System.Windows.Forms.ComboBox
    Private F10_Combo_no1 As New System.Windows.Forms.ComboBox
    Private F10_Combo_name_no As New System.Windows.Forms.ComboBox

    Private F10_Combo_name As New System.Windows.Forms.ComboBox

    'クラスグローバル変数
    Private CF03_製品用 As F03_製品用

    '---------------------------------------------------------
    'イベント名      :F10_Fun_Form_Load
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :項目入力画面のLOAD処理
    '---------------------------------------------------------
    Private Sub F10_名称単位入力_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Init fills every list and resets the inputs; the flag is reset afterwards so a freshly
        ' opened form reports no additions.
        F10_名称単位入力_Init()

        データ追加フラグ = 0

        Me.MaximizeBox = False
        Me.MinimizeBox = False

        F10_Combo_B01.BackColor = System.drawing.Color.FromArgb(255, 255, 192)
        F10_Combo_B02.BackColor = System.drawing.Color.FromArgb(255, 255, 192)
        F10_Combo_B03.BackColor = System.drawing.Color.FromArgb(255, 255, 192)

    End Sub
    '---------------------------------------------------------
    'プロジェクト名  :env-makescm
    'イベント名      :F10_名称単位入力_Init
    'イベント引数    :ARGS2 (none)
    'イベント戻り値  :なし
    '概要            :初期表示処理
    '機能説明        :
    '備考            :
    '---------------------------------------------------------
    Private Sub F10_名称単位入力_Init()

        'ローカル関数
        Dim T_RecordsetSet As New ADODB.Recordset


        'インベントリ項目名称１取得
        T_RecordsetSet = CLS03_名称単位入力.TM_インベントリ名称1取得
        ' Level-1 names and codes are added in the same loop, which ties index i of B01 to index i
        ' of no1; the OK handler and the B01 change handler rely on this.
        F10_Combo_B01.Items.Clear()
        F10_Combo_no1.Items.Clear()
        Do While Not T_RecordsetSet.EOF = True
            F10_Combo_B01.Items.Add(T_RecordsetSet.Fields(0).Value)
            F10_Combo_no1.Items.Add(T_RecordsetSet.Fields(1).Value)
            'レコードセットの取得
            T_RecordsetSet.MoveNext()
        Loop
        T_RecordsetSet.Close()

        'インベントリマスタ
        T_RecordsetSet = CLS03_名称単位入力.TM_インベントリ取得


        ' The visible list and the four value combos are cleared and refilled together so their
        ' indexes stay aligned; the update and list-selection handlers address all of them by the
        ' list's selected index.
        F10_List_001.Items.Clear()
        F10_Combo_name.Items.Clear()
        F10_Combo_Ename.Items.Clear()
        F10_Combo_name_no.Items.Clear()
        F10_Combo_name_sno.Items.Clear()

        Dim Str_Buf As String

        Do While Not T_RecordsetSet.EOF = True

            ' These lists are cleared above together with F10_List_001.
            F10_Combo_name.Items.Add(Publication.Null_Check(T_RecordsetSet.Fields(0)))
            F10_Combo_Ename.Items.Add(Publication.Null_Check(T_RecordsetSet.Fields(1)))
            F10_Combo_name_no.Items.Add(Publication.Null_Check(T_RecordsetSet.Fields(2)))
            F10_Combo_name_sno.Items.Add(Publication.Null_Check(T_RecordsetSet.Fields(3)))
            ' Display text is the Japanese name, three spaces and the English name, e.g. "鉄
            ' Iron". The list-selection handler splits this text again at its first space.
            Str_Buf = Publication.Null_Check(T_RecordsetSet.Fields(0)) & "   " & Publication.Null_Check(T_RecordsetSet.Fields(1))

            F10_List_001.Items.Add(Str_Buf)

            'レコードセットの取得
            T_RecordsetSet.MoveNext()
        Loop
        T_RecordsetSet.Close()



        'シート 工程名称とシートコードと、PEIDSシートコードの呼込
        T_RecordsetSet = CLS03_名称単位入力.TT_製品用シート_製品DS項目取得(CF03_製品用.Product_Data.Gai_No, CF03_製品用.F03_Combo_Sheet_no.Items(CF03_製品用.F03_Combo_シート名称.SelectedIndex))

        ' The query uses the product number and the sheet code at the index selected in the F03
        ' sheet-name combo, so a sheet must be selected there before this form loads.
        If IsDBNull(T_RecordsetSet.Fields(0).Value) Then

            Seq_NO = 0

        Else
            Seq_NO = Publication.Null_Check(T_RecordsetSet.Fields(0))
        End If

        T_RecordsetSet.Close()

        ' If the checkbox was checked, this change runs its handler, which also re-enables the
        ' shape and clears the three combos.
        F10_Checkbox_リサイクル.Checked = False
        F10_Text_J_Sname.Text = ""
        F10_Text_J_Iname.Text = ""
        F10_Text_E_Sname.Text = ""
        F10_Text_E_Iname.Text = ""
        F10_Combo_B01.SelectedIndex = -1
        F10_Combo_B02.SelectedIndex = -1
        F10_Combo_B03.SelectedIndex = -1
        ' Update and delete stay disabled until a list row is selected.
        F10_Button_updt.Enabled = False
        F10_Button_del.Enabled = False

    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_項目入力ボタン_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :項目入力のボタン処理
    '---------------------------------------------------------
    Private Sub F10_Button_close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Button_close.Click
        ' フォームを閉じる
        If データ追加フラグ = 1 Then '項目の追加があれば
            ' Shown only when at least one item was added while this form was open.
            Publication.EMsg.Eco_MsgBox_Inf(Me, "追加した手入力項目はカテゴリー「インベントリー項目」に追加しました。" & vbLf & "製品用項目選択画面で手入力項目を選択してください。")
        End If
        Me.Close()
    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_項目変換_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :項目入力のボタン処理
    '---------------------------------------------------------
    Private Sub F10_Button_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Button_ok.Click

        '入力値チェック
        If F10_dt_chek() = False Then
            Exit Sub
        End If

        ' Codes are read from the value combos at the indexes selected in the three category
        ' combos; Option Strict Off lets them convert to Integer implicitly.
        Dim ent_cded1, ent_cded2, ent_cded3, sno As Integer

        ent_cded1 = F10_Combo_no1.Items.Item(F10_Combo_B01.SelectedIndex)
        ent_cded2 = F10_Combo_no2.Items.Item(F10_Combo_B02.SelectedIndex)
        ent_cded3 = F10_Combo_no3.Items.Item(F10_Combo_B03.SelectedIndex)
        ' The sequence is computed before the insert, so the key built in F10_Update contains it.
        sno = F10_ikey_make(ent_cded1, ent_cded2, ent_cded3)
        F10_Update(ent_cded1, ent_cded2, ent_cded3, sno)
        データ追加フラグ = 1

        CF03_製品用.F03_update_flgon()

        ' Re-running init reloads the master list, so the new name takes part in later duplicate
        ' checks, and it clears the inputs for the next entry.
        F10_名称単位入力_Init()
    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_項目選択キャンセル_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :項目入力のキャンセル処理
    '---------------------------------------------------------
    Private Sub F10_Button_cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' フォームを閉じる
        Me.Close()

    End Sub
    ''' <summary>
    ''' Renames the item selected in the list. It checks the new Japanese name, updates the database
    ''' row, then mirrors the change in the F09 list, the F03 mass grid, and this form's list and
    ''' name combos.
    ''' </summary>
    Private Sub F10_Button_updt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Button_updt.Click
        'ローカル関数
        Dim K As Int32
        Dim T_RecordsetSet As New ADODB.Recordset
        Dim sno As Short

        ' The list index also indexes the value combos, because init filled them all in one loop.
        sno = F10_List_001.SelectedIndex

        If sno = -1 Then
            Publication.EMsg.Eco_MsgBox_Cri("更新するリストを選択してください。")
            Exit Sub
        End If

        If F10_Text_J_bks.Text = "" Then
            Publication.EMsg.Eco_MsgBox_Cri("インベントリ項目名称は入力必須です。")
            F10_Text_J_bks.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            F10_Text_J_bks.Focus()
            Exit Sub
        End If
        ' The check skips the selected row itself, so keeping the Japanese name and changing only
        ' the English name passes.
        For K = 0 To F10_Combo_name.Items.Count - 1
            If F10_Text_J_bks.Text = F10_Combo_name.Items.Item(K) And sno <> K Then
                Publication.EMsg.Eco_MsgBox_Cri("入力した名称は既に登録されています。")
                F10_Text_J_bks.Focus()
                F10_Text_J_bks.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                Exit Sub
            End If
        Next
        ' When every check has passed, this clears the warning background set above.
        F10_Text_J_bks.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

        CLS03_名称単位入力.TM_インベントリ更新(F10_Text_J_bks.Text, F10_Text_E_bks.Text, F10_Combo_name_no.Items.Item(sno), F10_Combo_name_sno.Items(sno))
        '
        For K = 0 To Me.fn09.F09_List_002.Items.Count - 1
            ' F10_Update adds to F09_List_002 and F09_List_dm2 together, so the key matched at
            ' index K also locates the display text; the F03 grids are read and written at column
            ' K+1 for that item.
            If F10_Combo_name_no.Items.Item(sno) = Me.fn09.F09_List_dm2.Items.Item(K) Then
                ' The display text is rebuilt as the name grid's row-0 text, two spaces and the
                ' new name, or as the new name alone when that cell is empty, the same form
                ' F10_Update builds.
                If CF03_製品用.F03_Grid_材料分類名称.GetData(0, K + 1) = "" Then
                    fn09.F09_List_002.Items.Item(K) = F10_Text_J_bks.Text
                Else
                    fn09.F09_List_002.Items.Item(K) = CF03_製品用.F03_Grid_材料分類名称.GetData(0, K + 1) & "  " & F10_Text_J_bks.Text
                End If
                CF03_製品用.F03_Grid_材料分類質量.SetData(0, K + 1, F10_Text_J_bks.Text)
                Call CF03_製品用.F03_update_flgon()
                ' Only the first matching entry is changed.
                Exit For
            End If
        Next

        ' The rewritten text uses two spaces; the selection handler trims everything after the
        ' first space, so either width parses the same.
        F10_List_001.Items.Item(sno) = F10_Text_J_bks.Text & "  " & F10_Text_E_bks.Text
        F10_Combo_name.Items.Item(sno) = F10_Text_J_bks.Text
        F10_Combo_Ename.Items.Item(sno) = F10_Text_E_bks.Text
    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_Combo_小分類1変更_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :小分類2の一覧取得
    '---------------------------------------------------------
    Private Sub F10_Combo_B01_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Combo_B01.SelectedIndexChanged

        ' Changing level 1 always empties level 2 and its codes, then reloads them for the chosen
        ' level-1 code; with no selection, level 2 stays empty.
        Dim T_RecordsetSet As New ADODB.Recordset

        F10_Combo_B02.Items.Clear()
        F10_Combo_no2.Items.Clear()

        If F10_Combo_B01.SelectedIndex > -1 Then
            T_RecordsetSet = CLS03_名称単位入力.TM_インベントリ名称2取得(F10_Combo_no1.Items.Item(F10_Combo_B01.SelectedIndex))
            Do While Not T_RecordsetSet.EOF = True
                F10_Combo_B02.Items.Add(T_RecordsetSet.Fields(0).Value)
                F10_Combo_no2.Items.Add(T_RecordsetSet.Fields(1).Value)
                'レコードセットの取得
                T_RecordsetSet.MoveNext()
            Loop
            T_RecordsetSet.Close()
        End If

    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_Combo_小分類2変更_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :小分類3の一覧取得
    '---------------------------------------------------------
    Private Sub F10_Combo_B02_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Combo_B02.SelectedIndexChanged
        Dim T_RecordsetSet As New ADODB.Recordset

        ' Level 3 is loaded for the codes at the selected level-1 and level-2 indexes; nothing
        ' happens while level 1 has no selection.
        If F10_Combo_B01.SelectedIndex = -1 Then Exit Sub

        T_RecordsetSet = CLS03_名称単位入力.TM_インベントリ名称3取得(F10_Combo_no1.Items.Item(F10_Combo_B01.SelectedIndex), F10_Combo_no2.Items.Item(F10_Combo_B02.SelectedIndex))

        F10_Combo_B03.Items.Clear()
        F10_Combo_no3.Items.Clear()
        Do While Not T_RecordsetSet.EOF = True
            F10_Combo_B03.Items.Add(T_RecordsetSet.Fields(0).Value)
            F10_Combo_no3.Items.Add(T_RecordsetSet.Fields(1).Value)
            'レコードセットの取得
            T_RecordsetSet.MoveNext()
        Loop
        T_RecordsetSet.Close()
    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_Combo_小分類3変更_Click
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :小分類3の変更処理
    '---------------------------------------------------------
    Private Sub F10_Combo_B03_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Combo_B03.SelectedIndexChanged

        ' Checks only that both upper levels are selected; no further action follows.
        If F10_Combo_B02.SelectedIndex = -1 Or F10_Combo_B01.SelectedIndex = -1 Then Exit Sub


    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_List_入力済みデータ選択
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :選択したデータを修正欄へ表示
    '---------------------------------------------------------
    Private Sub F10_List_001_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_List_001.SelectedIndexChanged
        ' Fills the edit fields from the selected list text, which always has the form Japanese
        ' name, spaces, English name.
        If F10_List_001.Text = "" Then
            Exit Sub
        End If
        Dim Tx1 As String = F10_List_001.Text
        Dim SP_name1 As String
        Dim SP_name2 As String
        Dim SP_name3 As String
        Dim Seq_x As Int16

        ' InStr is 1-based, so Seq_x is the position of the first space. "鉄   Iron" gives 2, then
        ' Substring(0, 1) = "鉄", and Substring(2, 6) = "  Iron", trimmed to "Iron".
        Seq_x = InStr(1, Tx1, " ")
        SP_name1 = Tx1.Substring(0, Seq_x - 1)
        SP_name2 = Tx1.Substring(Seq_x, (Tx1.Length() - Seq_x))
        SP_name3 = SP_name2.Trim()

        ' Each field is overwritten only when its part is non-empty; otherwise the previous text
        ' stays.
        If SP_name1 <> "" Then
            F10_Text_J_bks.Text = SP_name1
        End If
        If SP_name2 <> "" Then
            F10_Text_E_bks.Text = SP_name3
        End If

        ' A list selection is what enables update and delete; init disables them again.
        F10_Button_updt.Enabled = True
        F10_Button_del.Enabled = True

    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_TEXT_英語_英字入力の為
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :英字入力のためIMEをオフにする
    '---------------------------------------------------------
    Private Sub F10_Text_E_Iname_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Text_E_Iname.Enter
        ' Turning the IME off on entry lets the English fields take direct Latin input.
        F10_Text_E_Iname.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_TEXT_英単位名_英字入力の為
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :英字入力のためIMEをオフにする
    '---------------------------------------------------------
    Private Sub F10_Text_E_Sname_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Text_E_Sname.Enter
        F10_Text_E_Sname.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub
    '---------------------------------------------------------
    'イベント名      :F10_TEXT_日インベ項目名_入力警告の為
    'イベント引数    :ARGS2 (項目選択)
    'イベント戻り値  :なし
    '概要            :入力警告の背景色を戻す
    '---------------------------------------------------------
    Private Sub F10_Text_J_Iname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F10_Text_J_Iname.TextChanged
        ' Clears the warning background that validation sets on this field as soon as the text is
        ' edited.
        F10_Text_J_Iname.BackColor = System.Drawing.SystemColors.Window
    End Sub

    ''' <summary>
    ''' Cancels the close only when the frames at fixed depths of the current call stack are
    ''' CallWindowProc and WmSysCommand, that is, when the request comes from window-procedure
    ''' handling of a system command. Closes whose stack does not match proceed.
    ''' </summary>
    Private Sub F10_名称単位入力_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim cancel As Boolean
        Dim st As New System.Diagnostics.StackTrace(True)
        Dim sf As System.Diagnostics.StackFrame = st.GetFrame(7)
        ' Starting from the incoming value keeps any cancel that was already set.
        cancel = eventArgs.Cancel
        If sf.GetMethod.Name = "CallWindowProc" Then
            ' The deeper frame is read only when the stack contains it.
            If st.FrameCount > 14 Then
                Dim sf2 As System.Diagnostics.StackFrame = st.GetFrame(14)
                If sf2.GetMethod.Name = "WmSysCommand" Then
                    cancel = True
                End If
            End If
        End If
        eventArgs.Cancel = cancel
    End Sub

    Private Sub F10_名称単位入力_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' However this form closes, the F09 selection form is enabled and shown again.
        fn09.Enabled = True
        fn09.Show()
    End Sub

    ' 非選択の品目,数量,単位,比重 追加必須 20200912
    Private Sub F10_Update(ByRef cd1 As Integer, ByRef cd2 As Integer, ByRef cd3 As Integer, ByRef sno As Integer)

        ' Inserts the new item and adds one entry to each of the two F09 lists and one column to
        ' each of the three F03 grids. The name and mass grids are written at the same column
        ' index, so they are expected to have the same column count.
        Dim T_RecordsetSet As New ADODB.Recordset

        Dim key As String

        ' Joins the three codes and the sequence, each zero-padded to four digits: codes 3, 12, 5
        ' with sequence 7 give "0003-0012-0005-0007".
        key = Format(cd1, "0000") & "-" & Format(cd2, "0000") & "-" & Format(cd3, "0000") & "-" & Format(sno, "0000")

        Dim リサイクル区分 As Integer
        ' The recycle checkbox is stored as 1 or 0.
        If F10_Checkbox_リサイクル.Checked Then
            リサイクル区分 = 1
        Else
            リサイクル区分 = 0
        End If
        CLS03_名称単位入力.TM_インベントリ追加(cd1, cd2, cd3, sno, key, F10_Text_J_Iname.Text, F10_Text_E_Iname.Text, リサイクル区分)

        Dim Tx1 As String

        ' The F09 display text is the F10_Text_J_Sname text, two spaces and the item name, or the
        ' item name alone when the first is empty.
        If F10_Text_J_Sname.Text <> "" Then
            Tx1 = F10_Text_J_Sname.Text & "  " & F10_Text_J_Iname.Text
        Else
            Tx1 = F10_Text_J_Iname.Text
        End If

        ' The display text and the key are added together so both lists keep matching indexes; the
        ' update handler finds items by this pairing.
        Me.fn09.F09_List_002.Items.Add(Tx1)
        Me.fn09.F09_List_dm2.Items.Add(key)
        ' The new column becomes the current column at row 0 before formatting, because the
        ' attribute call takes .Col as its column range.
        CF03_製品用.F03_Grid_材料分類名称.Cols.Count = CF03_製品用.F03_Grid_材料分類名称.Cols.Count + 1
        CF03_製品用.F03_Grid_材料分類名称.Col = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
        CF03_製品用.F03_Grid_材料分類名称.Row = 0

        ' 追加グリッドのフォーマットを変更
        Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, 0, CF03_製品用.F03_Grid_材料分類名称.Col, 0, CF03_製品用.F03_Grid_材料分類名称.Col, "無色Center", 0)

        CF03_製品用.F03_Grid_材料分類名称.Update()

        ' コード is the name grid's new last column; the mass grid is widened next and written at
        ' this same index.
        Dim コード As Short = CF03_製品用.F03_Grid_材料分類名称.Cols.Count - 1
        ' 非選択の品目,数量,単位,比重 追加必須 20200912
        CF03_製品用.F03_Grid_材料分類名称.SetData(0, コード, F10_Text_J_Sname.Text)   '名称行へ（日本語/英語）
        CF03_製品用.F03_Grid_材料分類名称.SetData(1, コード, 2)                             '名称Noの値を書き込む
        CF03_製品用.F03_Grid_材料分類名称.SetData(2, コード, key)                           'キーの書込み
        CF03_製品用.F03_Grid_材料分類名称.SetData(3, コード, F10_Text_E_Sname.Text)   '名称行へ（日本語/英語）
        CF03_製品用.F03_Grid_材料分類質量.Cols.Count = CF03_製品用.F03_Grid_材料分類質量.Cols.Count + 1
        CF03_製品用.F03_Grid_材料分類質量.SetData(0, コード, F10_Text_J_Iname.Text)

        CF03_製品用.F03_Grid_材料分類名称.Cols.Item(コード).Width = 60 ' 非選択の品目,数量,単位,比重 追加必須 20200912

        ' 変更/追加したグリッドのフォーマットを修正
        Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類名称, 0, CF03_製品用.F03_Grid_材料分類名称.Col, 0, CF03_製品用.F03_Grid_材料分類名称.Col, "無色Center", 0)

        コード = CF03_製品用.F03_Grid_材料分類質量.Cols.Count - 1 ' 非選択の品目,数量,単位,比重 追加必須 20200912

        ' コード now holds the mass grid's own last column, used for its width, current column and
        ' formatting.
        CF03_製品用.F03_Grid_材料分類質量.Update()

        CF03_製品用.F03_Grid_材料分類質量.Cols.Item(コード).Width = 60 ' 非選択の品目,数量,単位,比重 追加必須 20200912
        CF03_製品用.F03_Grid_材料分類質量.Col = コード

        '　タイトル色　追加用（数量、単位）
        Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類質量, 0, CF03_製品用.F03_Grid_材料分類質量.Col, 0, CF03_製品用.F03_Grid_材料分類質量.Col, "無色Center", 0)

        ' The total grid gets its column the same way; its new index is formatted in row 1 and
        ' passed to F03_Grid_SeihinDS_chek.
        CF03_製品用.F03_Grid_材料分類合計.Cols.Count = CF03_製品用.F03_Grid_材料分類合計.Cols.Count + 1
        コード = CF03_製品用.F03_Grid_材料分類合計.Cols.Count - 1 ' 非選択の品目,数量,単位,比重 追加必須 20200912
        CF03_製品用.F03_Grid_材料分類合計.Cols.Item(コード).Width = 60 ' 非選択の品目,数量,単位,比重 追加必須 20200912
        CF03_製品用.F03_Grid_材料分類合計.Col = コード ' 非選択の品目,数量,単位,比重 追加必須 20200912
        CF03_製品用.F03_Grid_材料分類合計.Update()

        '　タイトル色　追加用（数量、単位）
        Call CLS_03_グリット属性.Grid_属性変更(CF03_製品用.F03_Grid_材料分類合計, 1, CF03_製品用.F03_Grid_材料分類合計.Col, 1, CF03_製品用.F03_Grid_材料分類合計.Col, "水色Center", Grid_Color.Pr_Keisan_Color)
        ' 非選択の品目,数量,単位,比重 追加必須 20200912
        CF03_製品用.F03_Grid_SeihinDS_chek(コード)

    End Sub
    ''' <summary>
    ''' Returns the next sequence for a code triple: the query's first field plus one, or 1 when
    ''' that field is null, so 4 gives 5. The caller converts the Object result to Integer.
    ''' </summary>
    Private Function F10_ikey_make(ByRef cd1 As Integer, ByRef cd2 As Integer, ByRef cd3 As Integer) As Object
        'ローカル関数
        Dim key As Object
        Dim T_RecordsetSet As New ADODB.Recordset

        T_RecordsetSet = CLS03_名称単位入力.TM_インベントリ1取得(cd1, cd2, cd3)

        If IsDBNull(T_RecordsetSet.Fields(0).Value) Then
            key = 1
        Else
            key = T_RecordsetSet.Fields(0).Value + 1
        End If

        T_RecordsetSet.Close()

        F10_ikey_make = key
    End Function
    ''' <summary>
    ''' Returns True only when every check passes. At the first failure it shows a message, focuses
    ''' the control and returns False, so only one problem is reported at a time.
    ''' </summary>
    Private Function F10_dt_chek() As Object
        'ローカル関数
        Dim K As Int32

        F10_dt_chek = False

        ' A name of only spaces counts as empty, and the field is cleared.
        If F10_Text_J_Iname.Text.Trim = "" Then
            Publication.EMsg.Eco_MsgBox_Cri("名称が入力されていません。")
            F10_Text_J_Iname.Text = ""
            F10_Text_J_Iname.Focus()
            F10_Text_J_Iname.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If

        If (Not (CLS03_名称単位入力.ReserveWord_Chk(F10_Text_J_Iname.Text))) Then
            Publication.EMsg.Eco_MsgBox_Cri("名称の入力値が不正です。" & vbNewLine & _
                                            "入力禁止文字(')が入力されています。")
            F10_Text_J_Iname.Focus()
            F10_Text_J_Iname.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If

        ' These checks read the combo text, so the texts filled in by the recycle checkbox also
        ' satisfy them.
        If F10_Combo_B01.Text = "" Then
            Publication.EMsg.Eco_MsgBox_Cri("小分類1が選択されていません。")
            F10_Combo_B01.Focus()
            Exit Function
        End If

        If F10_Combo_B02.Text = "" Then
            Publication.EMsg.Eco_MsgBox_Cri("小分類2が選択されていません。")
            F10_Combo_B02.Focus()
            Exit Function
        End If

        If F10_Combo_B03.Text = "" Then
            Publication.EMsg.Eco_MsgBox_Cri("小分類3が選択されていません。")
            F10_Combo_B03.Focus()
            Exit Function
        End If

        ' Exact comparison against every name loaded by init, which after an addition includes the
        ' new item.
        For K = 0 To F10_Combo_name.Items.Count - 1
            If F10_Text_J_Iname.Text = F10_Combo_name.Items.Item(K) Then
                Publication.EMsg.Eco_MsgBox_Cri("入力した名称は既に登録されています。")
                F10_Text_J_Iname.Focus()
                F10_Text_J_Iname.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                Exit Function
            End If
        Next

        F10_dt_chek = True

    End Function
    
    ''' <summary>
    ''' Makes the given column current, then sets its width.
    ''' </summary>
    Sub Col_Width_Change(ByVal Cange_Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Col As Integer, ByVal Width_Size As Integer)
        Cange_Grid.Col = Col
        Cange_Grid.Cols.Item(Col).Width = Width_Size
    End Sub

    ''' <summary>
    ''' Checking recycle disables F10_Shape_005 and fills the three category combos with fixed texts
    ''' in level order. Unchecking re-enables the shape and clears both the selection and the text.
    ''' Init unchecks the box, so each new entry starts unchecked.
    ''' </summary>
    Private Sub F10_Checkbox_リサイクル_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles F10_Checkbox_リサイクル.CheckedChanged
        If F10_Checkbox_リサイクル.Checked = True Then
            F10_Shape_005.Enabled = False
            F10_Combo_B01.Text = "消費負荷"
            F10_Combo_B02.Text = "資源枯渇"
            F10_Combo_B03.Text = "鉱物資源"
        Else
            F10_Shape_005.Enabled = True
            F10_Combo_B01.SelectedIndex = -1
            F10_Combo_B02.SelectedIndex = -1
            F10_Combo_B03.SelectedIndex = -1
            F10_Combo_B01.Text = ""
            F10_Combo_B02.Text = ""
            F10_Combo_B03.Text = ""
        End If
    End Sub
End Class
