' Runs a dialog that picks or creates an inventory name entry and writes its Japanese name,
' category code and key into the current row of a grid owned by a calling screen. The caller sets
' Grid_Name, HColumnN and the matching stage form reference before showing it. Cascading combo
' boxes and list boxes are filled from recordsets returned by Cls03_名称単位選択, and each visible list
' is kept index-aligned with hidden lists that hold the codes. OK either inserts a new inventory
' row or takes an existing entry, writes the grid cells, then calls the owning form's follow-up
' methods chosen by the grid's Name. The maintenance lists on the same form rename or delete
' inventory entries, refusing deletes that are still referenced in the database or in the open
' grids.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Public Class F14_名称単位選択入力
	Inherits System.Windows.Forms.Form

#Region "　Windows フォーム デザイナのサポートに必要です "

	''' <summary>
	''' IntPtr overload of GetSystemMenu; the constructor passes Me.Handle, an IntPtr, so this one
	''' is chosen there.
	''' </summary>
	<DllImportAttribute("USER32.DLL")> _
	Private Shared Function GetSystemMenu( _
	 ByVal hWnd As IntPtr, _
	 ByVal bRevert As Integer) As IntPtr
	End Function

	''' <summary>
	''' IntPtr overload of RemoveMenu, used with the menu handle the IntPtr GetSystemMenu returns.
	''' </summary>
	<DllImportAttribute("USER32.DLL")> _
	Private Shared Function RemoveMenu( _
	 ByVal hMenu As IntPtr, _
	 ByVal nPosition As Integer, _
	 ByVal wFlags As Integer) As Integer
	End Function

	''' <summary>
	''' Integer overload of the same API, chosen in the Load handler because it passes
	''' Handle.ToInt32.
	''' </summary>
	Private Declare Function GetSystemMenu Lib "user32" _
	 (ByVal hWnd As Integer, ByVal bRevert As Integer) As Integer

	''' <summary>
	''' Integer overload of RemoveMenu, paired with the Integer GetSystemMenu in the Load handler.
	''' </summary>
	Private Declare Function RemoveMenu Lib "user32" _
	 (ByVal hMenu As Integer, _
	  ByVal nPosition As Integer, _
	  ByVal wFlags As Integer) As Integer

	''' <summary>
	''' System menu command id for Close, removed by command (MF_BYCOMMAND) so the title bar close
	''' button is gone.
	''' </summary>
	Private Shared SC_CLOSE As Integer = &HF060
	Private Shared MF_BYCOMMAND As Integer = &H0

	''' <summary>
	''' Reading Me.Handle after InitializeComponent forces the window handle to exist, so the system
	''' menu can be edited before the form is shown.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		Dim hMenu As IntPtr
		'[X]Closeボタンを消去するためには、下記の行を追加します。
		hMenu = GetSystemMenu(Me.Handle, 0)
		RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
	End Sub
#End Region

    ''' <summary>
    ''' Shared backing field for DefInstance; replaced only when it is Nothing or the form it holds
    ''' has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As F14_名称単位選択入力
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns one shared form, building a fresh one on first use or after the previous instance
    ''' was closed and disposed, so callers can keep using DefInstance after Close.
    ''' </summary>
    Public Shared Property DefInstance() As F14_名称単位選択入力
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New F14_名称単位選択入力()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As F14_名称単位選択入力)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' A separate F03_内訳データ入力 created with this form; it is re-enabled and shown when this dialog
    ''' closes.
    ''' </summary>
    Public f03 As New F03_内訳データ入力
    ''' <summary>
    ''' Data access object behind every TM_ query, insert, update and delete on this form.
    ''' </summary>
    Dim Cls03_名称単位選択 As New C03_名称単位選択入力
    '---090911-------------------------------------
    Public Grid_Name As New C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Column indexes in Grid_Name: 0 receives the Japanese name, 1 the category code and 2 the
    ''' four-part key; delete and rename scans match against columns 2 and 0.
    ''' </summary>
    Public HColumnN(2) As Integer
    '---090911-------------------------------------
    Public clsF03_ステージ用_使用 As F03_ステージ_使用
    Public clsF03_製造サイト用 As F03_製造サイト用
    Public clsF03_ステージ用_物流 As F03_ステージ用_物流
    Public clsF03_ステージ用_廃棄 As F03_ステージ用_廃棄
    Public clsF03_ステージ用_リサイクル As F03_ステージ用_リサイクル
    Public Myparent As Object

#Region "フォームボタン機能"
    ''' <summary>
    ''' Closes without writing anything; the Closed handler still re-enables and shows f03.
    ''' </summary>
    Private Sub F14_Button_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Button_Cancel.Click
        Me.Close()
    End Sub

    Private Sub F14_Button_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Button_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Delete runs all usage checks and a confirmation inside F14_Delete_Main.
    ''' </summary>
    Private Sub F14_Button_Del_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Button_Del.Click
        Call F14_Delete_Main()
    End Sub

    'OKボタン
    Private Sub F14_Button_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Button_OK.Click
        ' OK gathers name, category code and key into WBeid from whichever mode is selected, exits
        ' early if validation fails, then writes the three cells, notifies the owning form and
        ' closes.
        Dim BSEQNO As String
        Dim BPEIDS As String
        Dim BENG As String
        Dim WNoOldDate As String
        Dim WBeid(2) As String 'PEIDSコード
        Dim WICode(2) As Integer 'インベントリコード
        Dim WNo As String
        Dim W_Peid As String
        Dim SAdo As New ADODB.Recordset
        Dim CateBack As String
        Dim InventInsert As Integer
        Dim D1 As Integer

        '既存のインベントリ項目か新しいインベントリか
        If F14_Option_Input.Checked = True Then
            ' New-entry mode: validation and the insert happen in F14_OK_New_Main, which also
            ' fills F14_Text_Key with the generated key used below.
            If F14_OK_New_Main() = False Then
                Exit Sub
            End If
            WBeid(0) = F14_Text_IColJ.Text
            WBeid(1) = "2"
            WBeid(2) = F14_Text_Key.Text
        ElseIf F14_Option_EntrySel.Checked = True Then
            If F14_OK_EntrySel_Main() = False Then
                Exit Sub
            End If
            WBeid(0) = F14_List_EntryData_0.Text
            If F14_Combo_Cate.Text = "特性化係数" Then
                WBeid(1) = "2"
            Else
                WBeid(1) = CStr(F14_Combo_Cate.SelectedIndex)
            End If
            ' EntryData_1 is index-aligned with EntryData_0, so the selected row's key comes from
            ' the same index.
            WBeid(2) = F14_List_EntryData_1.Items(F14_List_EntryData_0.SelectedIndex)
            '特性化係数カテゴリーなら、Inventoryへ保存に行き、無ければインサート。
            If F14_Combo_Cate.Text = "特性化係数" Then
                ' The stored code for a characterisation factor is 縦軸キー-シーケンスNO. The first 14
                ' characters identify the factor and the part after the last "-" gives its sequence
                ' number. The code must be at least 14 characters long or Substring throws.
                W_Peid = WBeid(2).Substring(0, 14)
                ' Everything after the last "-" of the key, e.g. "0007" for a key ending in
                ' "-0007".
                CateBack = WBeid(2).Substring(WBeid(2).LastIndexOf("-") + 1)
                SAdo = Cls03_名称単位選択.TM_特性化係数選択取得(W_Peid, CateBack)
                ' When no matching factor row exists all four values become empty and the
                ' inventory insert below is skipped.
                If SAdo.EOF = False Then
                    BSEQNO = SAdo.Fields(0).Value
                    BPEIDS = Null_Check(SAdo.Fields(1)) '日本語Inventory比重
                    BENG = Null_Check(SAdo.Fields(2)) '英語Inventory比重
                    WNoOldDate = Null_Check(SAdo.Fields(3))
                Else
                    BSEQNO = ""
                    BPEIDS = ""
                    BENG = ""
                    WNoOldDate = ""
                End If
                SAdo.Close()
                If BSEQNO.Length > 0 Then
                    'Inventoryへ追加
                    SAdo = Cls03_名称単位選択.TM_インベントリ取得(BSEQNO)
                    If SAdo.EOF = False Then
                        ' Next inventory sequence is the returned value plus one, or 1 when
                        ' nothing comes back.
                        InventInsert = SAdo.Fields(0).Value + 1
                    Else
                        InventInsert = 1
                    End If
                    SAdo.Close()
                    WNo = BSEQNO & "-" & WNoOldDate 'インベントリNo用
                    ' BSEQNO is read as dash-separated four-digit groups; "0012-0003-0045-0001"
                    ' gives codes 12, 3 and 45.
                    WICode(0) = CInt(Mid(BSEQNO, 1, 4))
                    WICode(1) = CInt(Mid(BSEQNO, 6, 4))
                    WICode(2) = CInt(Mid(BSEQNO, 11, 4))
                    ' Insert first, then set the factor's flag to D1 = 1, then add the factor row;
                    ' all three use the same W_Peid and CateBack.
                    Call Cls03_名称単位選択.TM_インベントリ追加(WNo, WICode, InventInsert, BPEIDS, BENG)
                    '特性化係数テーブルカテゴリーフラグ更新
                    D1 = 1
                    Call Cls03_名称単位選択.TM_特性化係数選択更新(D1, W_Peid, CateBack)
                    '特性化係数テーブルへ追加
                    Call Cls03_名称単位選択.TM_特性化係数追加(W_Peid, CateBack)
                End If
            End If
        End If

        'グリッドへデータ格納
        f03.Enabled = True
        ' Cells go into the grid's current row, so the caller must leave Row on the target line
        ' before opening the dialog.
        Grid_Name.SetData(Grid_Name.Row, HColumnN(0), WBeid(0)) '----090911

        Grid_Name.SetData(Grid_Name.Row, HColumnN(1), WBeid(1)) '----090911

        Grid_Name.SetData(Grid_Name.Row, HColumnN(2), WBeid(2)) '----090911

        Grid_Name.Focus()
        ' Follow-up depends on the grid's Name; a grid with any other name only gets the three
        ' cell writes.
        If Grid_Name.Name = "F03_サイト消耗Grid" Or Grid_Name.Name = "F03_サイト排出Grid" Then
            clsF03_製造サイト用.f04_Update_Flg_On()
            If Grid_Name.Name = "F03_サイト消耗Grid" Then
            ElseIf Grid_Name.Name = "F03_サイト排出Grid" Then
                clsF03_製造サイト用.F04_SH_Grid_Chk(clsF03_製造サイト用.F03_サイト排出Grid, Grid_Name.Row)
            End If
        ElseIf Grid_Name.Name = "F05_Grid_Buturyu" Then
            ' Each stage form gets the same sequence: set its changed flag, run its F14 end
            ' routine for the row, then check that row.
            clsF03_ステージ用_物流.F05_Kousin_Flg_Set(True)
            clsF03_ステージ用_物流.F05_F14_End_Func((Grid_Name.Row))
            clsF03_ステージ用_物流.F05_Grid_Data_Chk_Row((Grid_Name.Row))

        ElseIf Grid_Name.Name = "F06_Grid_list" Then
            clsF03_ステージ用_使用.F06_Kousin_Flg_Set(True)
            clsF03_ステージ用_使用.F06_F14_End_Func((Grid_Name.Row))

            clsF03_ステージ用_使用.F06_Grid_Data_Chk_Row((Grid_Name.Row))

        ElseIf Grid_Name.Name = "F07_Grid_list" Then
            clsF03_ステージ用_廃棄.F07_Kousin_Flg_Set(True)
            clsF03_ステージ用_廃棄.F07_F14_End_Func((Grid_Name.Row))

            clsF03_ステージ用_廃棄.F07_Grid_Data_Chk_Row((Grid_Name.Row))

        ElseIf Grid_Name.Name = "F08_Grid_list" Then
            With clsF03_ステージ用_リサイクル
                .F08_Kousin_Flg_Set(True)
                .F08_F14_End_Func((Grid_Name.Row))
                .F08_Grid_Data_Chk_Row((Grid_Name.Row))
            End With
        End If

        ' Closing fires the Closed handler, which re-enables and shows f03.
        Me.Close()
    End Sub

    '更新ボタン
    Private Sub F14_Button_Update_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Button_Update.Click
        ' Rename needs a maintenance row selected; F14_Update_Main reads the old name and key from
        ' that index.
        If F14_List_Mente_0.SelectedIndex = -1 Then
            Call EMsg.Eco_MsgBox_Cri("更新するリストを選択してください。")
            Exit Sub
        End If
        Call F14_Update_Main()
    End Sub
#End Region

#Region "Combo Selectでの機能"
    ''' <summary>
    ''' Changing the category reloads the method combo and clears the entry lists, with a wait
    ''' cursor during the queries.
    ''' </summary>
    Private Sub F14_Combo_Cate_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Combo_Cate.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call F14_SKind_Combo_Set()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Shared handler for the first two level combos: level 1 reloads level 2 (and clears level 3),
    ''' level 2 reloads level 3, and the refilled combo's colour is reset.
    ''' </summary>
    Private Sub F14_Combo_Kind_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Combo_Kind_0.SelectedIndexChanged, F14_Combo_Kind_1.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If eventSender.Equals(F14_Combo_Kind_0) Then
            Call F14_Peids_Scd_Combo_Set()
            F14_Combo_Kind_2.BackColor = System.Drawing.SystemColors.Window
        Else
            Call F14_Peids_Thd_Combo_Set()
            F14_Combo_Kind_3.BackColor = System.Drawing.SystemColors.Window
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Picking a method loads the matching entries into the four aligned EntryData lists.
    ''' </summary>
    Private Sub F14_Combo_SKind_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Combo_SKind_0.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call F14_SKind_ColumnDetail_Set()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

#Region "リスト選択機能"

    ''' <summary>
    ''' Resets the error colour set by F14_OK_EntrySel_Chk, but only when the first item is picked.
    ''' </summary>
    Private Sub F14_List_EntryData_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_List_EntryData_0.SelectedIndexChanged
        If F14_List_EntryData_0.SelectedIndex = 0 Then
            F14_List_EntryData_0.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Selecting a maintenance row copies its names into the edit boxes and enables update and
    ''' delete.
    ''' </summary>
    Private Sub F14_List_Mente_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_List_Mente_0.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call F14_Edit_ListData_Click()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

    '既存のインベントリ項目選択の場合の機能
    Private Sub F14_Option_EntrySel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Option_EntrySel.CheckedChanged
        ' CheckedChanged fires for both the checked and the unchecked button, so only the newly
        ' checked one reconfigures the controls.
        If eventSender.Checked Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            F14_Text_IColJ.Enabled = False
            F14_Text_IColJ.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
            F14_Text_IColE.Enabled = False
            F14_Text_IColE.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
            F14_Combo_Cate.Enabled = True
            F14_Combo_Cate.BackColor = System.Drawing.SystemColors.Window
            F14_Combo_SKind_0.Enabled = True
            F14_Combo_SKind_0.BackColor = System.Drawing.SystemColors.Window
            F14_List_EntryData_0.Enabled = True
            F14_List_EntryData_0.BackColor = System.Drawing.SystemColors.Window
            F14_Combo_Kind_0.Enabled = False
            F14_Combo_Kind_1.Enabled = False
            F14_Combo_Kind_2.Enabled = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    '新規入力がチェックされた場合の機能
    Private Sub F14_Option_Input_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Option_Input.CheckedChanged
        ' Switches to new-entry mode: name boxes and the three level combos on, category, method
        ' and entry list off.
        If eventSender.Checked Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            F14_Text_IColJ.Enabled = True
            F14_Text_IColJ.BackColor = System.Drawing.SystemColors.Window
            F14_Text_IColE.Enabled = True
            F14_Text_IColE.BackColor = System.Drawing.SystemColors.Window
            F14_Combo_Cate.Enabled = False
            F14_Combo_Cate.BackColor = System.Drawing.SystemColors.Window
            F14_Combo_SKind_0.Enabled = False
            F14_Combo_SKind_0.BackColor = System.Drawing.SystemColors.Window
            F14_List_EntryData_0.Enabled = False
            F14_List_EntryData_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
            F14_Combo_Kind_0.Enabled = True
            F14_Combo_Kind_1.Enabled = True
            F14_Combo_Kind_2.Enabled = True
            Call F14_Peid_Disp_Enabel(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If
    End Sub
    '英語インベントリ項目名の機能
    Private Sub F14_Text_IColE_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Text_IColE.Enter
        ' English names are typed without the IME.
        F14_Text_IColE.ImeMode = System.Windows.Forms.ImeMode.Off
    End Sub

    Private Sub F14_Text_IColE_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Text_IColE.Leave
        ' Bn pads or cuts the text to 30 Shift_JIS bytes; the trailing spaces it adds are removed
        ' again by the Trim in the insert check.
        F14_Text_IColE.Text = Bn(F14_Text_IColE.Text, 30)
    End Sub

    '日本語インベントリ項目名の機能
    Private Sub F14_Text_IColJ_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Text_IColJ.TextChanged
        ' Clears the error colour that F14_Insert_Chk sets once the user edits the name.
        F14_Text_IColJ.BackColor = System.Drawing.SystemColors.Window
    End Sub

    ''' <summary>
    ''' Same 30-byte Bn fitting as the English box.
    ''' </summary>
    Private Sub F14_Text_IColJ_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Text_IColJ.Leave
        F14_Text_IColJ.Text = Bn(F14_Text_IColJ.Text, 30)
    End Sub

    ''' <summary>
    ''' Fits the maintenance Japanese name to 30 bytes; F14_Update_Chk trims it before saving.
    ''' </summary>
    Private Sub F14_Text_Mente_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Text_Mente.Leave
        F14_Text_Mente.Text = Bn(F14_Text_Mente.Text, 30)
    End Sub

    Private Sub F14_Text_MenteS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F14_Text_MenteS.Leave
        F14_Text_MenteS.Text = Bn(F14_Text_MenteS.Text, 30)
    End Sub

#Region "フォームロード・クローズ"
    ''' <summary>
    ''' Load prepares existing-entry mode as the default, fills the first level combo and the
    ''' maintenance lists, then applies the yellow input colours last so they win over colours set
    ''' earlier.
    ''' </summary>
    Private Sub F14_名称単位選択入力_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim hMenu As Integer
        Dim sts As Integer
        '[X]Closeボタンを消去するためには、下記の行を追加する。
        hMenu = GetSystemMenu(Handle.ToInt32, 0)
        ' Second removal of Close through the Integer overloads; the constructor already did it
        ' through the IntPtr ones.
        sts = RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)

        ' Flag 0 marks the title with the administrator suffix.
        If EcoLimit.G_BRIMEFEN_Company_Flg = 0 Then
            Me.Text = Me.Text + " [管理者用]"
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '既存のインベントリ項目選択の場合の機能
        F14_Combo_Cate.SelectedIndex = 0
        ' Setting SelectedIndex above already raised the category handler, and checking this
        ' button raises its own handler, so the combos are filled before the lines below run.
        F14_Option_EntrySel.Checked = True
        F14_Text_IColJ.Enabled = False
        F14_Text_IColJ.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        F14_Text_IColE.Enabled = False
        F14_Text_IColE.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        F14_Combo_Cate.Enabled = True
        F14_Combo_Cate.BackColor = System.Drawing.SystemColors.Window
        F14_List_EntryData_0.Enabled = True
        F14_List_EntryData_0.BackColor = System.Drawing.SystemColors.Window
        ' Fills the level 1 combo and its hidden code list; levels 2 and 3 stay empty until a
        ' level is chosen.
        Call F14_Peids_Combo_Set()
        '名称単位リスト編集の設定
        Call F14_Edit_ListData_Set()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        ' Color.FromArgb(255,255,192) marks the category, method and level combos as inputs.
        F14_Combo_Cate.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        F14_Combo_SKind_0.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        F14_Combo_Kind_0.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        F14_Combo_Kind_1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        F14_Combo_Kind_2.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
    End Sub

    ''' <summary>
    ''' Cancels a close that reaches this handler through the window's system command, detected by
    ''' method names at fixed depths of the call stack; closes raised through Me.Close pass.
    ''' </summary>
    Private Sub F14_名称単位選択入力_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim Cancel As Boolean

        'Winodows終了ボタン
        Dim st As StackTrace = New StackTrace(True)
        Dim sf As System.Diagnostics.StackFrame
        ' Frame 7 is expected to be CallWindowProc when the close came through the window
        ' procedure.
        sf = st.GetFrame(7)
        Cancel = eventArgs.Cancel
        If sf.GetMethod.Name = "CallWindowProc" Then
            If st.FrameCount > 14 Then
                sf = st.GetFrame(14)
                ' Frame 14 named WmSysCommand means the close came from a system command, so it is
                ' cancelled.
                If sf.GetMethod.Name = "WmSysCommand" Then
                    Cancel = True
                    eventArgs.Cancel = Cancel

                    Exit Sub
                End If
            End If

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Every close, including OK, cancel and the close button, hands control back to f03 by
    ''' enabling and showing it.
    ''' </summary>
    Private Sub F14_名称単位選択入力_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        f03.Enabled = True
        f03.Show()

    End Sub
#End Region

#Region "Sub,Function"
    ''' <summary>
    ''' Fills level 1 names into Kind_0 and their codes into hidden Kind_3 at the same indexes;
    ''' later code maps a selection in Kind_0 to a code through Kind_3.
    ''' </summary>
    Private Sub F14_Peids_Combo_Set()
        Dim SAdo As New ADODB.Recordset

        SAdo = Cls03_名称単位選択.TM_インベントリ名称1取得()
        F14_Combo_Kind_0.Items.Clear()
        F14_Combo_Kind_3.Items.Clear()
        Do Until SAdo.EOF = True
            F14_Combo_Kind_0.Items.Add(SAdo.Fields(0).Value)
            F14_Combo_Kind_3.Items.Add(SAdo.Fields(1).Value)
            SAdo.MoveNext()
        Loop
        SAdo.Close()
    End Sub
    '小分類1が変更された場合の機能
    Private Sub F14_Peids_Scd_Combo_Set()
        ' Reloads level 2 (Kind_1 with codes in Kind_4) for the chosen level 1 code, and empties
        ' level 3 because it depended on the old level 2.
        Dim SAdo As New ADODB.Recordset

        F14_Combo_Kind_1.SelectedIndex = -1
        F14_Combo_Kind_2.SelectedIndex = -1
        F14_Combo_Kind_1.Items.Clear()
        F14_Combo_Kind_4.Items.Clear()
        F14_Combo_Kind_2.Items.Clear()
        F14_Combo_Kind_5.Items.Clear()

        ' With no level 1 selected the lower levels stay empty.
        If F14_Combo_Kind_0.SelectedIndex = -1 Then Exit Sub
        ' The query takes the level 1 code, not the displayed name, read from Kind_3 at Kind_0's
        ' index.
        SAdo = Cls03_名称単位選択.TM_インベントリ名称2取得(F14_Combo_Kind_3.Items(F14_Combo_Kind_0.SelectedIndex))
        Do Until SAdo.EOF = True
            F14_Combo_Kind_1.Items.Add(SAdo.Fields(0).Value)
            F14_Combo_Kind_4.Items.Add(SAdo.Fields(1).Value)
            SAdo.MoveNext()
        Loop
        SAdo.Close()
    End Sub
    Private Sub F14_Peids_Thd_Combo_Set()
        Dim SAdo As New ADODB.Recordset

        ' Reloads level 3 (Kind_2 with codes in Kind_5) from the level 1 and level 2 codes.
        F14_Combo_Kind_2.SelectedIndex = -1
        F14_Combo_Kind_2.Items.Clear()
        F14_Combo_Kind_5.Items.Clear()


        ' Both upper levels must be chosen; otherwise level 3 stays empty.
        If F14_Combo_Kind_0.SelectedIndex = -1 Or F14_Combo_Kind_1.SelectedIndex = -1 Then Exit Sub
        SAdo = Cls03_名称単位選択.TM_インベントリ名称3取得(F14_Combo_Kind_3.Items(F14_Combo_Kind_0.SelectedIndex), F14_Combo_Kind_4.Items(F14_Combo_Kind_1.SelectedIndex))
        Do Until SAdo.EOF = True
            F14_Combo_Kind_2.Items.Add(SAdo.Fields(0).Value)
            F14_Combo_Kind_5.Items.Add(SAdo.Fields(1).Value)
            SAdo.MoveNext()
        Loop
        SAdo.Close()
    End Sub

    '入力方法コンボボックスセット
    Private Sub F14_SKind_Combo_Set()
        ' Rebuilds the method combo for the current category: the entry lists and method selection
        ' are cleared first, then SKind_0 gets display values and SKind_1 the aligned keys.
        Dim SAdo As ADODB.Recordset
        Dim WF As Boolean

        SAdo = New ADODB.Recordset
        F14_List_EntryData_0.SelectedIndex = -1
        F14_List_EntryData_1.SelectedIndex = -1
        F14_List_EntryData_2.SelectedIndex = -1

        F14_List_EntryData_0.Items.Clear()
        F14_List_EntryData_1.Items.Clear()
        F14_List_EntryData_2.Items.Clear()

        F14_Combo_SKind_0.SelectedIndex = -1

        ' Only these three category texts load data; any other text leaves SAdo as the freshly
        ' created, unopened Recordset.
        Select Case F14_Combo_Cate.Text
            Case "原単位"
                SAdo = Cls03_名称単位選択.TM_原単位選択取得()
            Case "特性化係数"
                SAdo = Cls03_名称単位選択.TM_特性化係数名称取得()
            Case "インベントリ項目"
                SAdo = Cls03_名称単位選択.TM_インベントリ名称3_1取得()

        End Select
        F14_Combo_SKind_0.Items.Clear() '------------090921
        F14_Combo_SKind_1.Items.Clear() '------------090921
        Do Until SAdo.EOF = True
            F14_Combo_SKind_0.Items.Add(SAdo.Fields(0).Value)
            F14_Combo_SKind_1.Items.Add(SAdo.Fields(1).Value)
            SAdo.MoveNext()
        Loop
        SAdo.Close()
        ' WF is never assigned here, so this always passes False and greys out the three level
        ' combos.
        Call F14_Peid_Disp_Enabel(WF)
    End Sub

    'リストにデータを表示
    Private Sub F14_SKind_ColumnDetail_Set()
        ' Loads the entries for the selected method into four aligned lists: 0 names, 1 keys, 2
        ' the four codes joined with commas, 3 the English text.
        Dim SAdo As New ADODB.Recordset

        ' Nothing is loaded while no method is selected, which also happens when SKind_Combo_Set
        ' resets it to -1.
        If F14_Combo_SKind_0.SelectedIndex = -1 Then Exit Sub
        Select Case F14_Combo_Cate.Text
            Case "原単位"
                SAdo = Cls03_名称単位選択.TM_原単位選択1取得(F14_Combo_SKind_0.Text)
            Case "特性化係数"
                SAdo = Cls03_名称単位選択.TM_特性化係数選択1取得(F14_Combo_SKind_1.Items(F14_Combo_SKind_0.SelectedIndex))
            Case "インベントリ項目"
                SAdo = Cls03_名称単位選択.TM_インベントリ3取得(F14_Combo_SKind_1.Items(F14_Combo_SKind_0.SelectedIndex)) '------090921

        End Select
        F14_List_EntryData_0.Items.Clear()
        F14_List_EntryData_1.Items.Clear()
        F14_List_EntryData_2.Items.Clear()
        F14_List_EntryData_3.Items.Clear()

        Do Until SAdo.EOF = True
            F14_List_EntryData_0.Items.Add(SAdo.Fields(0).Value)
            F14_List_EntryData_1.Items.Add(SAdo.Fields(1).Value)
            ' Stored as "a,b,c,d" so F14_IKey_Rtn can split it back into three codes and a
            ' sequence.
            F14_List_EntryData_2.Items.Add(SAdo.Fields(2).Value & "," & SAdo.Fields(3).Value & "," & SAdo.Fields(4).Value & "," & SAdo.Fields(5).Value)
            F14_List_EntryData_3.Items.Add(SAdo.Fields(6).Value)
            SAdo.MoveNext()
        Loop
        SAdo.Close()
    End Sub

    '名称単位リスト表示
    Private Sub F14_Edit_ListData_Set()
        ' Fills the five aligned maintenance lists: 0 "Japanese English" for display, 1 Japanese,
        ' 2 English, 3 comma-joined codes, 4 the item key; every edit and delete reads them by the
        ' same index.
        Dim SAdo As New ADODB.Recordset

        F14_List_Mente_0.SelectedIndex = -1
        SAdo = Cls03_名称単位選択.TM_インベントリ2取得()
        F14_List_Mente_0.Items.Clear() '----------090921
        F14_List_Mente_1.Items.Clear() '----------090921
        F14_List_Mente_2.Items.Clear() '----------090921
        F14_List_Mente_3.Items.Clear() '----------090921
        F14_List_Mente_4.Items.Clear() '--------090921
        Do Until SAdo.EOF = True
            F14_List_Mente_0.Items.Add(SAdo.Fields(0).Value & Space(1) & SAdo.Fields(1).Value)
            F14_List_Mente_1.Items.Add(SAdo.Fields(0).Value)
            F14_List_Mente_2.Items.Add(SAdo.Fields(1).Value)
            F14_List_Mente_3.Items.Add(SAdo.Fields(2).Value & "," & SAdo.Fields(3).Value & "," & SAdo.Fields(4).Value & "," & SAdo.Fields(5).Value)
            F14_List_Mente_4.Items.Add(SAdo.Fields(6).Value)
            SAdo.MoveNext()
        Loop
        ' When no inventory entries exist the editing controls are turned off.
        If SAdo.RecordCount = 0 Then Call F14_EntryData_EOff()
        SAdo.Close()
    End Sub


    '名称(単位)リストクリック（入力された情報をエディットボックスに展開）
    Private Sub F14_Edit_ListData_Click()
        If F14_List_Mente_0.Items.Count = -1 Then
            Exit Sub
        End If
        ' Nothing to copy until a row is selected.
        If F14_List_Mente_0.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' Japanese and English names come from the hidden lists at the selected index, not from
        ' the combined display text.
        F14_Text_Mente.Text = F14_List_Mente_1.Items(F14_List_Mente_0.SelectedIndex)
        F14_Text_MenteS.Text = F14_List_Mente_2.Items(F14_List_Mente_0.SelectedIndex)
        F14_Button_Update.Enabled = True
        F14_Button_Del.Enabled = True
    End Sub


    'インベントリ名称編集（金額・環境）の削除
    Private Sub F14_Delete_Main()
        ' Deletes the selected maintenance entry after three checks: database tables, the open
        ' grids and the site sheet tables; any hit shows a message and stops before anything is
        ' removed.
        Dim BICode1 As Integer
        Dim BICode2 As Integer
        Dim BICode3 As Integer
        Dim BICode4 As Integer
        Dim WI_key As String
        Dim SFG() As C1.Win.C1FlexGrid.C1FlexGrid
        Dim GMaxNo As Short
        Dim SFr As Integer
        Dim iNo As Integer
        ' Index captured once and reused for the confirmation text and for removing the row from
        ' all five lists.
        Dim WIndex As Integer = F14_List_Mente_0.SelectedIndex

        If WIndex = -1 Then
            Call EMsg.Eco_MsgBox_Cri("削除するリストを選択してください。")
            Exit Sub
        End If
        Call F14_IKey_Rtn(BICode1, BICode2, BICode3, BICode4, F14_List_Mente_3.Items(F14_List_Mente_0.SelectedIndex))
        ' Rebuilds the key in grid form; codes 12,3,45,7 become "0012-0003-0045-0007".
        WI_key = Format(BICode1, "0000") & "-" & Format(BICode2, "0000") & "-" & Format(BICode3, "0000") & "-" & Format(BICode4, "0000")

        ' Any of the six sheet tables holding this key with 区分 = 2 blocks the delete.
        If Inv_Check_Main(WI_key) = True Then
            Call EMsg.Eco_MsgBox_Cri("選択されたデータは使用中のため削除できません。")
            Exit Sub
        End If

        ' SFG uses slots 1 and 2 only; slot 0 stays empty.
        ReDim SFG(2)
        ' Site grids are checked together because an entry chosen from either may sit in both.
        If Grid_Name.Name = "F03_サイト消耗Grid" Or Grid_Name.Name = "F03_サイト排出Grid" Then
            'グリッドの中にいる可能性があるか調べる
            SFG(1) = clsF03_製造サイト用.F03_サイト消耗Grid
            SFG(2) = clsF03_製造サイト用.F03_サイト排出Grid
            GMaxNo = 2
        Else
            SFG(1) = Grid_Name
            GMaxNo = 1
        End If

        For SFr = 1 To GMaxNo
            ' Row 0 is skipped as the header row; column HColumnN(2) holds the key written by OK.
            For iNo = 1 To SFG(SFr).Rows.Count - 1 '----------090911
                If SFG(SFr).GetData(iNo, HColumnN(2)) = WI_key Then '----------090911
                    'データが入っています
                    Call EMsg.Eco_MsgBox_Cri("選択されたデータは使用中のため削除できません。")
                    Exit Sub
                End If
            Next iNo
        Next SFr

        ' Final database check against the site consumables and emissions sheets, keyed by the
        ' item key in List_Mente_4.
        If F14_Delete_Chk() = False Then
            Exit Sub
        End If
        '削除処理
        If EMsg.Eco_MsgBox_QueOKCanDef2(Me, "選択された行を削除します。よろしいですか？" & vbCrLf & "日本語名称(" & _
                                    F14_List_Mente_1.Items(WIndex) & ")" & vbCrLf & "英語名称（" & _
                                    F14_List_Mente_2.Items(WIndex) & ")") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The database row is removed before the lists so the dialog mirrors what was deleted.
        Call Cls03_名称単位選択.TM_インベントリ削除(BICode1, BICode2, BICode3, BICode4)

        ' All five lists lose the same index to stay aligned.
        F14_List_Mente_0.Items.RemoveAt(WIndex)
        F14_List_Mente_1.Items.RemoveAt(WIndex)
        F14_List_Mente_2.Items.RemoveAt(WIndex)
        F14_List_Mente_3.Items.RemoveAt(WIndex)
        F14_List_Mente_4.Items.RemoveAt(WIndex)
        F14_Text_Mente.Text = ""
        F14_Text_MenteS.Text = ""
        ' The category's method combo is rebuilt so the deleted entry disappears from it too.
        If F14_Combo_Cate.Text = "インベントリ項目" Then Call F14_SKind_Combo_Set()
        ' When the last entry is gone, focus moves to the active input area and editing is turned
        ' off.
        If F14_List_Mente_0.Items.Count = 0 Then
            If F14_Option_Input.Checked = True Then
                F14_Text_IColJ.Focus()
            Else
                F14_List_EntryData_0.Focus()
            End If
            Call F14_EntryData_EOff()
        End If
        F14_Button_Update.Enabled = False
        F14_Button_Del.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    '検索キーのコード分割
    Private Sub F14_IKey_Rtn(ByRef Key_Code1 As Integer, ByRef Key_Code2 As Integer, ByRef Key_Code3 As Integer, ByRef Key_Seq As Integer, ByRef WKeyBuf As Object)
        ' Splits "a,b,c,d" into four integers via ByRef; "12,3,45,7" gives 12, 3, 45 and 7. The
        ' text must hold three commas with numbers between them, or CInt raises an error.
        Dim From As Integer
        Dim T_From As Integer 'Temp_From

        '大分類用
        From = InStr(1, WKeyBuf, ",")
        ' Text before the first comma is the first code.
        Key_Code1 = CInt(Mid(WKeyBuf, 1, From - 1))


        '種類１用
        T_From = From
        ' Each next code lies between the previous comma and the next one found after it.
        From = InStr(From + 1, WKeyBuf, ",")
        Key_Code2 = CInt(Mid(WKeyBuf, T_From + 1, From - T_From - 1))

        '種類２用
        T_From = From
        From = InStr(From + 1, WKeyBuf, ",")
        Key_Code3 = CInt(Mid(WKeyBuf, T_From + 1, From - T_From - 1))

        '種類３用
        Key_Seq = CInt(Mid(WKeyBuf, From + 1))

    End Sub

    'インベントリ名称リスト編集の変更機能
    Private Sub F14_Update_Main()
        ' Renames the selected inventory entry, then replaces the old Japanese name in the name
        ' column of the caller's grids and reloads the maintenance lists.
        Dim iCode(1) As Integer
        Dim WN, WNs As String

        ' Old name is read before the update so matching grid cells can still be found afterwards.
        If F14_List_Mente_0.SelectedIndex <> -1 Then
            WN = Trim(F14_List_Mente_1.Items(F14_List_Mente_0.SelectedIndex))
        Else
            WN = ""
        End If
        ' Both selections are saved because the list reloads below reset them.
        iCode(0) = F14_List_Mente_0.SelectedIndex
        iCode(1) = F14_List_EntryData_0.SelectedIndex

        'キー、名称、英語、単位の値確認
        If F14_Update_Chk() = False Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        '変更処理
        Call F14_Update()
        ' New name as stored; by now F14_Update_Chk has trimmed it.
        WNs = F14_Text_Mente.Text
        ' The display row is updated in place before the full reload at the end.
        F14_List_Mente_0.Items(iCode(0)) = F14_Text_Mente.Text & Space(1) & F14_Text_MenteS.Text
        ' Items.Count is never negative, so this reloads the entries whenever the category is
        ' inventory items, restoring the earlier entry selection.
        If F14_Combo_Cate.Text = "インベントリ項目" And F14_List_EntryData_0.Items.Count >= 0 Then
            Call F14_SKind_ColumnDetail_Set()
            F14_List_EntryData_0.SelectedIndex = iCode(1)
        End If

        Call F14_Inb_BackCol_Def()

        'サイト、物流各GridのEntryInputのデータを変更
        Dim iNo As Integer
        ' Scans start at row 0; every cell in column HColumnN(0) equal to the old name gets the
        ' new one, across both site grids when the caller uses one of them.
        If Grid_Name.Name = "F03_サイト消耗Grid" Or Grid_Name.Name = "F03_サイト排出Grid" Then
            With clsF03_製造サイト用
                For iNo = 0 To .F03_サイト消耗Grid.Rows.Count - 1 '--090911
                    If .F03_サイト消耗Grid.GetData(iNo, HColumnN(0)) = WN Then
                        Call .F03_サイト消耗Grid.SetData(CInt(iNo), HColumnN(0), WNs)
                    End If
                Next iNo
                For iNo = 0 To .F03_サイト排出Grid.Rows.Count - 1 '--090911
                    If .F03_サイト排出Grid.GetData(iNo, HColumnN(0)) = WN Then
                        Call .F03_サイト排出Grid.SetData(CInt(iNo), HColumnN(0), WNs)
                    End If
                Next iNo
            End With
        ElseIf Grid_Name.Name = "F05_Grid_Buturyu" Then
            With clsF03_ステージ用_物流
                For iNo = 0 To .F05_Grid_Buturyu.Rows.Count - 1 '--090911
                    If .F05_Grid_Buturyu.GetData(iNo, HColumnN(0)) = WN Then
                        Call .F05_Grid_Buturyu.SetData(CInt(iNo), HColumnN(0), WNs)
                    End If
                Next iNo
            End With
        ElseIf Grid_Name.Name = "F06_Grid_list" Then
            For iNo = 0 To clsF03_ステージ用_使用.F06_Grid_list.Rows.Count - 1 '--090911
                If clsF03_ステージ用_使用.F06_Grid_list.GetData(iNo, HColumnN(0)) = WN Then
                    Call clsF03_ステージ用_使用.F06_Grid_list.SetData(CInt(iNo), HColumnN(0), WNs)
                End If
            Next iNo
        ElseIf Grid_Name.Name = "F07_Grid_list" Then
            For iNo = 0 To clsF03_ステージ用_廃棄.F07_Grid_list.Rows.Count - 1 '--090911
                If clsF03_ステージ用_廃棄.F07_Grid_list.GetData(iNo, HColumnN(0)) = WN Then
                    Call clsF03_ステージ用_廃棄.F07_Grid_list.SetData(CInt(iNo), HColumnN(0), WNs)
                End If
            Next iNo
        End If

        F14_Text_Mente.Clear()
        F14_Text_MenteS.Clear()
        Call F14_Edit_ListData_Set()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    '更新チェック
    Private Function F14_Update_Chk() As Boolean
        ' Returns True only when the trimmed Japanese name is non-empty, has no apostrophe and
        ' matches no other row's Japanese name; on failure the box is focused and coloured &HFF.
        Dim SEQ_Def As Short
        Dim WF As Boolean

        WF = False
        'データ入力（日本語名称）のチェック
        F14_Text_Mente.Text = F14_Text_Mente.Text.Trim
        F14_Text_MenteS.Text = F14_Text_MenteS.Text.Trim
        If F14_Text_Mente.Text.Length = 0 Then
            Call EMsg.Eco_MsgBox_Cri("日本語名称が入力されていません。")
            F14_Text_Mente.Focus()
            F14_Text_Mente.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If
        ' Apostrophes are refused since the names end up inside quoted SQL text.
        If Me.ReserveWord_Chk(F14_Text_Mente.Text) = False Then
            Call EMsg.Eco_MsgBox_Cri("日本語名称の入力値が不正です。" & vbCrLf & "入力禁止文字(')が入力されています。")
            F14_Text_Mente.Focus()
            F14_Text_Mente.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If

        SEQ_Def = 0
        '名称重複チェック
        For iNo As Integer = 0 To (F14_List_Mente_0.Items.Count - 1)
            ' The selected row is skipped, so saving an entry under its own name is allowed.
            If iNo <> F14_List_Mente_0.SelectedIndex Then
                If F14_List_Mente_1.Items(iNo) = F14_Text_Mente.Text Then
                    SEQ_Def = 1
                    Exit For
                End If
            End If
        Next
        If SEQ_Def = 1 Then
            Call EMsg.Eco_MsgBox_Cri("入力した日本語名称は既に登録されています。")
            F14_Text_Mente.Focus()
            F14_Text_Mente.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If
        WF = True
        F14_Update_Chk = WF
    End Function

    'インベントリ名称リスト編集（金額・環境）の変更
    Private Sub F14_Update()
        ' Sends the edited names to TM_インベントリ更新 keyed by the four codes parsed from List_Mente_3
        ' at the selected row.
        Dim BICode1 As Integer
        Dim BICode2 As Integer
        Dim BICode3 As Integer
        Dim BICode4 As Integer
        Dim iNo As Integer
        Dim SAdo As New ADODB.Recordset

        iNo = F14_List_Mente_0.SelectedIndex
        Call F14_IKey_Rtn(BICode1, BICode2, BICode3, BICode4, F14_List_Mente_3.Items(F14_List_Mente_0.SelectedIndex))
        Call Cls03_名称単位選択.TM_インベントリ更新(F14_Text_Mente.Text, F14_Text_MenteS.Text, BICode1, BICode2, BICode3, BICode4)
    End Sub

    '使用中の場合のエントリーデータテキストボックスの関係Offくなる
    Private Sub F14_EntryData_EOff()
        ' Greys out and disables the maintenance list, edit boxes and their buttons, used when no
        ' entries remain.
        F14_List_Mente_0.Enabled = False
        F14_List_Mente_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        F14_Text_Mente.Enabled = False
        F14_Text_Mente.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        F14_Text_MenteS.Enabled = False
        F14_Text_MenteS.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        F14_Button_Update.Enabled = False
        F14_Button_Del.Enabled = False
    End Sub

    '新規入力の場合のインベントリ名称追加終了処理と他、いくつかのグリッドへのデータセット
    Public Function F14_OK_New_Main() As Boolean
        ' Returns True only after validation passes and the new row has been written by
        ' F14_OK_New(1).
        Dim WF As Boolean

        WF = False
        If F14_Insert_Chk() = False Then Exit Function
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call F14_OK_New(1)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        WF = True
        F14_OK_New_Main = WF
    End Function

    '既存のインベントリ名称選択の件
    Public Function F14_OK_EntrySel_Main() As Boolean
        ' Returns True when an entry is selected; nothing is written in this mode at this point.
        Dim WF As Boolean

        WF = False
        If F14_OK_EntrySel_Chk() = False Then Exit Function
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        WF = True
        F14_OK_EntrySel_Main = WF
    End Function

    'データチェック（入力内容に問題はないかチェックをおこなう）
    Private Function F14_Insert_Chk() As Boolean
        ' New-entry check, in order: non-empty name, no apostrophe, name not in List_Mente_1, all
        ' three levels chosen, and no inventory row yet for the name in the database.
        Dim WF As Boolean
        Dim SEQ_Def As Short
        WF = False
        SEQ_Def = 0

        'データ入力（日本語名称）のチェック
        F14_Text_IColJ.Text = F14_Text_IColJ.Text.Trim
        F14_Text_IColE.Text = F14_Text_IColE.Text.Trim
        If F14_Text_IColJ.Text.Length = 0 Then
            Call EMsg.Eco_MsgBox_Cri("日本語名称が入力されていません。")
            F14_Text_IColJ.Text = ""
            F14_Text_IColJ.Focus()
            F14_Text_IColJ.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If
        If Me.ReserveWord_Chk(F14_Text_IColJ.Text) = False Then
            Call EMsg.Eco_MsgBox_Cri("日本語名称の入力値が不正です。" & vbCrLf & "入力禁止文字(')が入力されています。")
            F14_Text_IColJ.Focus()
            F14_Text_IColJ.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If

        '名称重複チェック
        For iNo As Integer = 0 To (F14_List_Mente_0.Items.Count - 1)
            ' Unlike the update check no row is excluded; any existing Japanese name counts as a
            ' duplicate.
            If F14_List_Mente_1.Items(iNo) = F14_Text_IColJ.Text Then
                SEQ_Def = 1
                Exit For
            End If
        Next
        If SEQ_Def = 1 Then
            Call EMsg.Eco_MsgBox_Cri("入力した日本語名称は既に登録されています。")
            F14_Text_IColJ.Focus()
            F14_Text_IColJ.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If

        ' Levels are checked before the database lookup so an unchosen level is reported first.
        If F14_Peids_Chk() = False Then Exit Function
        If F14_TMI_Input_Chk(F14_Text_IColJ.Text) = False Then Exit Function
        WF = True
        F14_Insert_Chk = WF
    End Function

    'インベントリ名称追加終了処理 =ADD=
    Private Sub F14_OK_New(ByRef SW As Short) 'New SW=1,EntrySel SW =2
        ' Inserts one inventory row: SW = 1 takes codes from the level combos and names from the
        ' text boxes, any other SW takes codes and names from the selected entry; both get the
        ' next free sequence for the three codes.
        Dim W_SAdo As New ADODB.Recordset
        Dim BICode(2) As Integer
        Dim BICode4 As Integer


        If SW = 1 Then '新規入力
            ' Codes come from the hidden lists at the visible combos' indexes, so each level must
            ' be selected or the indexing fails.
            BICode(0) = CInt(F14_Combo_Kind_3.Items(F14_Combo_Kind_0.SelectedIndex))
            BICode(1) = CInt(F14_Combo_Kind_4.Items(F14_Combo_Kind_1.SelectedIndex))
            BICode(2) = CInt(F14_Combo_Kind_5.Items(F14_Combo_Kind_2.SelectedIndex))
            ' Next sequence for this code triple, e.g. highest 4 gives 5.
            BICode4 = Me.F14_Seq_Rtn(BICode(0), BICode(1), BICode(2))
            ' Key shown back to the user and read by the OK handler as the value for the grid's
            ' key column.
            F14_Text_Key.Text = Format(BICode(0), "0000") & "-" & Format(BICode(1), "0000") & "-" & Format(BICode(2), "0000") & "-" & Format(BICode4, "0000")
        Else
            ' Only the three codes are kept from the parsed text; the sequence is replaced on the
            ' next line.
            Call F14_IKey_Rtn(BICode(0), BICode(1), BICode(2), BICode4, F14_List_EntryData_2.Items(F14_List_EntryData_0.SelectedIndex))
            BICode4 = Me.F14_Seq_Rtn(BICode(0), BICode(1), BICode(2))
        End If
        ' Recordset opened for update so AddNew and Update can append the row.
        W_SAdo = Cls03_名称単位選択.TM_インベントリ4取得_Update()
        W_SAdo.AddNew()
        ' Key column in the same zero-padded dash form that the grids and delete checks compare
        ' against.
        W_SAdo.Fields(0).Value = Format(BICode(0), "0000") & "-" & Format(BICode(1), "0000") & "-" & Format(BICode(2), "0000") & "-" & Format(BICode4, "0000")
        W_SAdo.Fields(1).Value = BICode(0)
        W_SAdo.Fields(2).Value = BICode(1)
        W_SAdo.Fields(3).Value = BICode(2)
        W_SAdo.Fields(4).Value = BICode4 'コード
        ' The mode value is stored in field 5 alongside the row.
        W_SAdo.Fields(5).Value = SW '=1,New() SW=2 EntrySel
        If SW = 1 Then
            W_SAdo.Fields(6).Value = F14_Text_IColJ.Text
            W_SAdo.Fields(7).Value = F14_Text_IColE.Text
        Else
            W_SAdo.Fields(6).Value = F14_List_EntryData_0.Text
            ' An empty English text from EntryData_3 is stored as DBNull instead of an empty
            ' string.
            If Len(F14_List_EntryData_3.Items(F14_List_EntryData_0.SelectedIndex)) > 0 Then
                W_SAdo.Fields(7).Value = F14_List_EntryData_3.Items(F14_List_EntryData_0.SelectedIndex)
            Else
                W_SAdo.Fields(7).Value = System.DBNull.Value
            End If
        End If
        W_SAdo.Update()
        W_SAdo.Close()

    End Sub

    '大・小分類適格性チェック
    Private Function F14_Peids_Chk() As Boolean
        ' Checks the three level combos in order; the first empty one is reported, focused and
        ' coloured &HFF, and the function returns False.
        Dim WF As Boolean

        WF = False
        If F14_Combo_Kind_0.Text.Length = 0 Then
            Call EMsg.Eco_MsgBox_Cri("小分類1が入力されていません。")
            F14_Combo_Kind_0.Focus()
            F14_Combo_Kind_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If
        If F14_Combo_Kind_1.Text.Length = 0 Then
            Call EMsg.Eco_MsgBox_Cri("小分類2が入力されていません。")
            F14_Combo_Kind_1.Focus()
            F14_Combo_Kind_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If
        '2009/04/14
        If F14_Combo_Kind_2.Text.Length = 0 Then
            Call EMsg.Eco_MsgBox_Cri("小分類3が入力されていません。")
            F14_Combo_Kind_2.Focus()
            F14_Combo_Kind_2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If

        WF = True
        F14_Peids_Chk = WF
    End Function

    'ユニークな連番を呼び出す
    Private Function F14_Seq_Rtn(ByRef WCode1 As Integer, ByRef WCode2 As Integer, ByRef WCode3 As Integer) As Integer
        ' A DBNull maximum means no row yet for this code triple, so numbering starts at 1;
        ' otherwise it continues from the returned value.
        Dim SAdo As New ADODB.Recordset

        SAdo = Cls03_名称単位選択.TM_インベントリ5取得(WCode1, WCode2, WCode3)
        If IsDBNull(SAdo.Fields(0).Value) = True Then
            F14_Seq_Rtn = 1
        Else
            F14_Seq_Rtn = SAdo.Fields(0).Value + 1
        End If
        SAdo.Close()
    End Function

    ''' <summary>
    ''' Enables or disables the three level combos together and gives each the matching &amp;HFFFFFF
    ''' or &amp;HC0C0C0 background.
    ''' </summary>
    Private Sub F14_Peid_Disp_Enabel(ByRef WBol As Boolean)
        F14_Combo_Kind_0.Enabled = WBol
        If WBol = True Then
            F14_Combo_Kind_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        Else
            F14_Combo_Kind_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        End If
        F14_Combo_Kind_1.Enabled = WBol
        If WBol = True Then
            F14_Combo_Kind_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        Else
            F14_Combo_Kind_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        End If
        F14_Combo_Kind_2.Enabled = WBol
        If WBol = True Then
            F14_Combo_Kind_2.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        Else
            F14_Combo_Kind_2.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        End If
    End Sub


    ''' <summary>
    ''' Existing-entry mode needs a row picked in EntryData_0; otherwise the list is focused and
    ''' coloured &amp;HFF.
    ''' </summary>
    Private Function F14_OK_EntrySel_Chk() As Boolean
        Dim WF As Boolean

        WF = False
        If F14_List_EntryData_0.SelectedIndex = -1 Then
            Call EMsg.Eco_MsgBox_Cri("項目が選択されていません。")
            Call F14_List_EntryData_0.Focus()
            F14_List_EntryData_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            Exit Function
        End If
        WF = True
        F14_OK_EntrySel_Chk = WF
    End Function

    '特性化係数重複チェックフラグ更新
    Private Sub F14_TKS_Chk_Update()
        ' Parses the selected entry's comma-joined codes and passes all four to TM_特性化係数選択更新.
        Dim BICode1 As Integer
        Dim BICode2 As Integer
        Dim BICode3 As Integer
        Dim BICode4 As Integer

        Call F14_IKey_Rtn(BICode1, BICode2, BICode3, BICode4, F14_List_EntryData_2.Items(F14_List_EntryData_0.SelectedIndex))
        Call Cls03_名称単位選択.TM_特性化係数選択更新(BICode1, BICode2, BICode3, BICode4)

    End Sub

    '特性化係数INSERTデータ再チェック
    Private Function F14_TMI_Input_Chk(ByRef WBuf As String) As Boolean
        ' Returns True only when TM_インベントリ6取得 finds nothing for the name, i.e. the name is not yet
        ' registered.
        Dim SAdo As New ADODB.Recordset
        Dim WF As Boolean

        WF = False
        SAdo = Cls03_名称単位選択.TM_インベントリ6取得(WBuf)
        If SAdo.EOF = True Then WF = True Else WF = False
        SAdo.Close()
        F14_TMI_Input_Chk = WF
    End Function

    ' 09/09/28 追加 -------------------------------　'｢TT_サイト用シート_サイト消耗品｣で使用中なら削除不可
    Private Function F14_Delete_Chk() As Boolean
        ' Returns False when the item key of the selected maintenance row appears with 区分 = 2 in
        ' the site consumables table, checked first, or the site emissions table.
        Dim Sgetdata As String
        Dim Sname As String
        Dim S_where As String
        Dim BFlg As Boolean

        Sgetdata = "製品分類NO"
        Sname = "TT_サイト用シート_サイト消耗品"
        ' The key is appended to "" so a null item becomes empty text, and apostrophes are doubled
        ' for the SQL literal.
        S_where = "区分=2 AND 名称項目キー='" & Replace(F14_List_Mente_4.Items(F14_List_Mente_0.SelectedIndex) & "", "'", "''") & "'"
        ' data_code_chg returns "" when no row matches, so any non-empty result means the entry is
        ' in use.
        If Len(data_code_chg(Sgetdata, Sname, S_where)) > 0 Then
            Call EMsg.Eco_MsgBox_Cri("選択されたデータは既に、サイト消耗品にて登録されています。" & vbCrLf & "削除することはできません。")
            BFlg = False
        Else
            Sgetdata = "製品分類NO"
            Sname = "TT_サイト用シート_サイト排出物"
            S_where = "区分=2 AND 名称項目キー='" & Replace(F14_List_Mente_4.Items(F14_List_Mente_0.SelectedIndex) & "", "'", "''") & "'"
            If Len(data_code_chg(Sgetdata, Sname, S_where)) > 0 Then
                Call EMsg.Eco_MsgBox_Cri("選択されたデータは既に、サイト排出物にて登録されています。" & vbCrLf & "削除することはできません。")
                BFlg = False
            Else
                BFlg = True
            End If
        End If
        F14_Delete_Chk = BFlg
    End Function
    '=== 20090609 added -------------------------------------------------------------------------------
    Private Function data_code_chg(ByRef kname As String, ByRef tname As String, ByRef where_sql As String) As String
        ' Runs "select kname from tname where where_sql" on EcoMDB.Conect and returns the first
        ' row's first column, or "" when no row matches; the where text is used as given.
        Dim T_Rs As New ADODB.Recordset
        Dim sql As String

        sql = "select " & kname & " from " & tname & " where " & where_sql
        Call T_Rs.Open(sql, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If T_Rs.EOF = False Then
            data_code_chg = T_Rs.Fields(0).Value
        Else
            data_code_chg = ""
        End If
        Call T_Rs.Close()

    End Function

    'Grid Title Back Color Define
    Private Sub F14_Inb_BackCol_Def()

        ' Resets the maintenance boxes' background after a successful rename.
        F14_Text_Mente.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
        F14_Text_MenteS.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

    End Sub

    '変数byte数
    Private Function Bn(ByVal w_str As Object, ByVal nLen As Long) As String

        '全角文字数を考慮してのデータの長さの設定
        Dim encoding As System.Text.Encoding = _
           System.Text.Encoding.GetEncoding("Shift_JIS")

        ' Fits text to exactly nLen Shift_JIS bytes, where full-width characters take two bytes
        ' and half-width ones one.
        Dim bytes() As Byte
        Dim lenInByte As Integer
        Dim str As String

        ' Byte length in Shift_JIS, which can exceed the character count.
        lenInByte = encoding.GetByteCount(w_str)
        '引数のチェック
        If nLen < 1 Or w_str.Length < 1 Then Exit Function

        ' Short text is padded with one-byte spaces up to nLen bytes.
        If lenInByte <= nLen Then
            ' Pads to nLen minus the extra bytes as a character count: "あい" is 4 bytes in 2
            ' characters, so with nLen 30 it pads to 28 characters, 26 spaces, giving 30 bytes.
            Return (w_str.PadRight(nLen - (lenInByte - w_str.Length), " "))
        End If

        ' Longer text is cut at nLen bytes. When the cut splits a full-width character, only
        ' nLen - 1 bytes are decoded and one space is added, keeping the length at nLen bytes.
        bytes = encoding.GetBytes(w_str)
        str = encoding.GetString( _
            bytes, _
            0, _
            nLen _
            )

        '全角文字の先頭のバイトが欠けた場合は、半角スペースで補う
        If (str.EndsWith(vbNullChar) = True) Or Not encoding.GetString(bytes).StartsWith(str, StringComparison.Ordinal) Then
            ' Example with nLen 5 and "あいう" (6 bytes): the first 5 bytes end in half of "う", so
            ' the decoded text is not a prefix of the full one; 4 bytes decode to "あい" and a space
            ' makes 5.
            str = encoding.GetString(bytes, 0, nLen - 1) + " "
        End If
        Return (str)

    End Function

    'スペース、ダッシュのチェック
    Private Function ReserveWord_Chk(ByRef WStr As String) As Boolean
        ' Returns False when the text contains an apostrophe, otherwise True.
        Dim WF As Boolean

        WF = False
        If InStr(1, WStr, "'") > 0 Then
            Exit Function
        End If
        WF = True
        ReserveWord_Chk = WF
    End Function

    ''' <summary>
    ''' Checks the six sheet tables in order and stops at the first that holds the key with 区分 = 2;
    ''' True means the entry is in use.
    ''' </summary>
    Private Function Inv_Check_Main(ByRef Inv_Key As String) As Boolean
        Dim WF As Boolean

        WF = False
        '使用しているテーブル
        If Inventory_Use_Check(Inv_Key, "TT_製品用シート_製品DS項目", "製品DS項目キー") = True Then
            WF = True
        ElseIf Inventory_Use_Check(Inv_Key, "TT_サイト用シート_サイト消耗品", "名称項目キー") = True Then
            WF = True
        ElseIf Inventory_Use_Check(Inv_Key, "TT_サイト用シート_サイト排出物", "名称項目キー") = True Then
            WF = True
        ElseIf Inventory_Use_Check(Inv_Key, "TT_物流シート_物流データ", "名称項目キー") = True Then
            WF = True
        ElseIf Inventory_Use_Check(Inv_Key, "TT_使用シート_使用データ", "名称項目キー") = True Then
            WF = True
        ElseIf Inventory_Use_Check(Inv_Key, "TT_廃棄シート_廃棄データ", "名称項目キー") = True Then
            WF = True
        End If
        Inv_Check_Main = WF

    End Function

    Private Function Inventory_Use_Check(ByRef Inv_Key As String, _
                                         ByRef Tb_Name As String, _
                                         ByRef Koumoku_Name As String) As Boolean
        Dim SAdo As New ADODB.Recordset
        Dim S_Q As String

        ' Starts as True, so the key counts as used unless the query comes back with zero records.
        Inventory_Use_Check = True
        S_Q = ""
        S_Q = S_Q & " SELECT " & Koumoku_Name
        S_Q = S_Q & " From " & Tb_Name
        S_Q = S_Q & " WHERE 区分 = 2 And "
        S_Q = S_Q & Koumoku_Name & " = '" & Replace(Inv_Key, "'", "''") & "'"
        ' Key with apostrophes doubled, matched against the given column under 区分 = 2, on a keyset
        ' cursor so RecordCount is available.
        Call SAdo.Open(S_Q, EcoMDB.Conect, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        '2007/01/31-----修正[12]---↓
        If SAdo.RecordCount = 0 Then
            ' Only an empty result clears the in-use result.
            Inventory_Use_Check = False
        End If
        '2007/01/31-----修正[12]---↑
        Call SAdo.Close()
    End Function
#End Region
End Class
