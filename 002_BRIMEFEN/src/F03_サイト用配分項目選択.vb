' Lets the user choose a site distribution item, either by typing a new name or by picking an
' existing entry from a list. Checking, deleting and updating are handed to a C03_サイト用配分項目選択
' helper, which Load creates. The caller sets F04_Grid_配分一覧 and HColumnN before the form loads,
' then reads ResultStatus and the two-element Result after it closes. The close command is removed
' from the system menu, and system-command closes are cancelled, so closing goes through the
' buttons. Option Strict Off is required for the late-bound eventSender.Checked in the option
' handlers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports C1.Win.C1FlexGrid
Imports excel = Microsoft.Office.Interop.Excel
Imports System.drawing.color
Imports System.Runtime.InteropServices

Public Class F03_サイト用配分項目選択
	Inherits System.Windows.Forms.Form

    Private Declare Function GetSystemMenu Lib "user32" (ByVal hWnd As Integer, ByVal bRevert As Integer) As Integer
    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' The IntPtr overloads are the ones the constructor binds to, because Me.Handle is an IntPtr.
    ''' </summary>
    <DllImport("USER32.DLL")> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    End Function
    <DllImport("USER32.DLL")> _
    Private Shared Function RemoveMenu(ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    End Function
    ''' <summary>
    ''' SC_CLOSE is the Win32 Close system command. MF_BYCOMMAND (0) makes RemoveMenu treat
    ''' nPosition as that command ID rather than as a menu position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = 0


    ''' <summary>
    ''' Created in Load. Every button and list handler calls through it, so none of them can run
    ''' before Load.
    ''' </summary>
    Dim C03サイト用分配項目 As C03_サイト用配分項目選択

    '施主　項目選択　データグリット
    Public F04_Grid_配分一覧 As C1.Win.C1FlexGrid.C1FlexGrid
    Public F04_Grid_製品一覧 As C1.Win.C1FlexGrid.C1FlexGrid
    Public F04_Grid_製品合計 As C1.Win.C1FlexGrid.C1FlexGrid

    'ソート列番号
    Public HColumnN(2) As Integer

    'オーケーボタン後処理　制御ステータス
    Public ResultStatus As String

    '選択結果
    Public Result(1) As String

    '共通クラス
    Dim 画面共通 As C03_画面共通

    'Grid_Color
    Dim Grid_Color As C03_Grid_Color

    '内訳書入力　グリット属性クラス
    Dim CLS_03_グリット属性 As C03_内訳データ入力_グリット

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        'クローズボタン無効化
        Try
            ' Me.Handle forces the window handle to be created here, so the menu can be edited
            ' before the form is shown. A failure is reported and the form is still built.
            Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, 0)
            RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
        Catch ex As Exception
            Publication.EMsg.Eco_MsgBox_Cri(ex.ToString())
        End Try
    End Sub

    '********************************************************************************
    '*  処理概要　　：フォームロード                                *
    '********************************************************************************
    Private Sub F03_サイト用配分項目選択_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The wait cursor covers the helper's list setup and is reset to Default near the end of
        ' Load.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '処理区分　初期化
        ResultStatus = ""

        'グリット属性クラス　初期化
        CLS_03_グリット属性 = New C03_内訳データ入力_グリット

        '共通クラス
        画面共通 = New C03_画面共通

        'Grid_Color
        Grid_Color = New C03_Grid_Color


        ' Each load gets a new helper, so nothing the helper held is carried over from an earlier
        ' use of the dialog.
        C03サイト用分配項目 = New C03_サイト用配分項目選択

        '新規入力チェック
        C03サイト用分配項目.F13_Entry_List_Set(Me, F04_Grid_配分一覧)


        'イジェクト選択が残ってたらイジェクト
        If F04_Grid_配分一覧.Text.Length > 0 Then F03_List_Entry_サイト用.Text = F04_Grid_配分一覧.Text
        'エントリーリストがあれば、イジェクトを選択
        If F03_List_Entry_サイト用.Items.Count > 0 Then
            ' Setting Checked raises the Entry option handler. The four lines below apply the same
            ' enabled and grey states directly.
            F03_Option_Entry_サイト用.Checked = True


            F03_Text_New_サイト用.Enabled = False
            ' C0C0C0 has the same red and blue byte, so the BGR order of OLE colours does not
            ' change this grey.
            F03_Text_New_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
            F03_List_Entry_サイト用.Enabled = True
            F03_List_Entry_サイト用.BackColor = System.Drawing.SystemColors.Window
        Else
            ' With an empty entry list, checking New makes its handler enable the text box and
            ' grey out the list.
            F03_Option_New_サイト用.Checked = True

        End If

        '作業中カーソル　解除
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Maximize and minimize are turned off only after the content is set up.
        MaximizeBox = False
        MinimizeBox = False

    End Sub

    '********************************************************************************
    '*  処理概要　　：フォームクロージング                          *
    '********************************************************************************
    Private Sub F03_サイト用配分項目選択_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'ｽﾀｯｸﾄﾚｰｽｸﾗｽのｲﾝｽﾀﾝｽ宣言
        Dim st As New StackTrace(True)
        'ｽﾀｯｸﾌﾚｰﾑｸﾗｽのｲﾝｽﾀﾝｽ宣言
        Dim sf As StackFrame

        'ｽﾀｯｸﾌﾚｰﾑｸﾗｽのｲﾝｽﾀﾝｽを生成(呼び出し元のﾒｿｯﾄﾞ情報を持つ最上位のｽﾀｯｸﾌﾚｰﾑ)
        sf = st.GetFrame(7)
        ' Close is cancelled only when the stack shows CallWindowProc at depth 7 and WmSysCommand
        ' at depth 14. That matches a close coming through the window's system-command handling,
        ' while Me.Close from the buttons passes through. Both depths are fixed, so a change in
        ' the call chain changes which closes are blocked.
        If (sf.GetMethod.Name = "CallWindowProc") AndAlso st.FrameCount > 14 Then
            'ｽﾀｯｸﾌﾚｰﾑｸﾗｽのｲﾝｽﾀﾝｽを生成(呼び出し元のﾒｿｯﾄﾞ情報を持つ最上位のｽﾀｯｸﾌﾚｰﾑ)
            sf = st.GetFrame(14)
            If (sf.GetMethod.Name = "WmSysCommand") Then
                eventArgs.Cancel = True
            End If
        End If


    End Sub


    '********************************************************************************
    '*  処理概要　　：キャンセルボタン押下後処理                                  *
    '********************************************************************************
    Private Sub F03_Button_Cancel_サイト用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Cancel_サイト用.Click
        Me.Close()

        ' Only Cancel moves the caller's grid cursor back to the top-left cell. OK and Close leave
        ' it where it was.
        F04_Grid_配分一覧.Row = 0
        F04_Grid_配分一覧.Col = 0


    End Sub
    '********************************************************************************
    '*  処理概要　　：クローズボタン押下後処理                                  *
    '********************************************************************************
    Private Sub F03_Button_Close_サイト用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Close_サイト用.Click
        ' Closes without touching Result, so ResultStatus stays empty from Load.
        Me.Close()
    End Sub

    '********************************************************************************
    '*  処理概要　　：削除ボタン押下後処理                              *
    '********************************************************************************
    Private Sub F03_Button_Del_サイト用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Del_サイト用.Click


        ' The helper gets the caller's grid and the sort columns, so a deletion can reach the
        ' caller's rows.
        C03サイト用分配項目.F13_Delete_Main(Me, F04_Grid_配分一覧, HColumnN)

    End Sub
    '********************************************************************************
    '*  処理概要　　：OKボタン押下後処理                              *
    '********************************************************************************
    Private Sub F03_Button_OK_サイト用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_OK_サイト用.Click
        ' Callers read ResultStatus after the dialog closes. It is set only once the checks pass,
        ' and Load leaves it empty for Cancel and Close.
        '新規入力
        If F03_Option_New_サイト用.Checked = True Then
            ' If the helper returns False, the dialog stays open with ResultStatus still empty so
            ' the input can be corrected.
            If C03サイト用分配項目.F13_OK_New_Main(Me) = False Then
                Exit Sub
            End If
            Result(0) = F03_Text_New_サイト用.Text
            Result(1) = F03_Text_Key_サイト用.Text

            'エントリー
        ElseIf F03_Option_Entry_サイト用.Checked = True Then
            If C03サイト用分配項目.F13_OK_Entry_Main(Me) = False Then
                Exit Sub
            End If
            Result(0) = F03_List_Entry_サイト用.Text
            ' The key comes from the hidden list at the same index as the visible selection, so
            ' the two lists must stay aligned item for item.
            Result(1) = F03_List_Entry_隠し.Items(F03_List_Entry_サイト用.SelectedIndex)

            ' The duplicate check runs only in Entry mode, comparing the chosen key against the
            ' caller's grid. New entries are judged by F13_OK_New_Main alone.
            If C03サイト用分配項目.F13_OK_Repeat_Chk(Me, Result(1), F04_Grid_配分一覧, HColumnN) = False Then
                Exit Sub
            End If
        End If

        ResultStatus = "OK"
        Me.Close()

    End Sub
    '********************************************************************************
    '*  処理概要　　：更新ボタン押下後処理                              *
    '********************************************************************************
    Private Sub F03_Button_Update_サイト用_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Button_Update_サイト用.Click

        ' Works on the caller's grid directly, so changes show there even if the dialog is later
        ' cancelled.
        C03サイト用分配項目.F13_Update_Main(Me, F04_Grid_配分一覧)


    End Sub
    '********************************************************************************
    '*  処理概要　　：エントリーリスト　編集アイテム選択時                      *
    '********************************************************************************
    Private Sub F03_List_Entry_サイト用_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_List_Entry_サイト用.SelectedIndexChanged
        ' Resets the list to the normal window colour as soon as a selection is made, clearing any
        ' other background set on it.
        F03_List_Entry_サイト用.BackColor = System.Drawing.SystemColors.Window

    End Sub

    '********************************************************************************
    '*  処理概要　　：エントリーリスト　編集アイテム選択時                      *
    '********************************************************************************
    Private Sub F03_List_EntryList_サイト用_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_List_EntryList_サイト用.SelectedIndexChanged
        ' Each selection change in the edit list is handed to the helper along with the whole
        ' form.
        C03サイト用分配項目.F13_Edit_ListData_Click(Me)
    End Sub

    '********************************************************************************
    '*  処理概要　　：エントリーオプションチェック時                         *
    '********************************************************************************
    Private Sub F03_Option_Entry_サイト用_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Option_Entry_サイト用.CheckedChanged


        ' eventSender is an Object, so Checked is resolved at run time. This works only because
        ' Option Strict is Off.
        If eventSender.Checked Then
            F03_Text_New_サイト用.Enabled = False
            F03_Text_New_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
            F03_List_Entry_サイト用.Enabled = True
            F03_List_Entry_サイト用.BackColor = System.Drawing.SystemColors.Window

        End If

    End Sub
    '********************************************************************************
    '*  処理概要　　：新規チェック時                                *
    '********************************************************************************
    Private Sub F03_Option_New_サイト用_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Option_New_サイト用.CheckedChanged


        ' Runs only for the box being checked. The handler of the option being unchecked does
        ' nothing.
        If eventSender.Checked Then
            F03_Text_New_サイト用.Enabled = True
            F03_Text_New_サイト用.BackColor = System.Drawing.SystemColors.Window
            F03_List_Entry_サイト用.Enabled = False
            F03_List_Entry_サイト用.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

        End If

    End Sub
    Private Sub F03_Text_EntryText_サイト用_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_EntryText_サイト用.TextChanged
        ' Typing restores the normal background, clearing any other colour set on this box.
        F03_Text_EntryText_サイト用.BackColor = System.Drawing.SystemColors.Window
    End Sub
    '***********************************************
    '* 名前　：F03_Text_EntryText_サイト用_Leave
    '* 機能　：新規入力箇所の全角→半角チェック
    '* 　　　：
    '***********************************************
    Private Sub F03_Text_EntryText_サイト用_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_EntryText_サイト用.Leave

        ' This runs on every focus loss, so the stored text has already passed through Bn with
        ' limit 30 before any button reads it.
        F03_Text_EntryText_サイト用.Text = 画面共通.Bn(F03_Text_EntryText_サイト用.Text, 30)

    End Sub
    Private Sub F03_Text_New_サイト用_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_New_サイト用.TextChanged

        F03_Text_New_サイト用.BackColor = System.Drawing.SystemColors.Window
    End Sub
    '***********************************************
    '* 名前　：F03_Text_New_サイト用_Leave
    '* 機能　：新規入力箇所の全角→半角チェック
    '* 　　　：
    '***********************************************
    Private Sub F03_Text_New_サイト用_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F03_Text_New_サイト用.Leave

        ' Clicking OK moves focus off this box, so Result(0) receives text that has already passed
        ' through Bn with limit 30.
        F03_Text_New_サイト用.Text = 画面共通.Bn(F03_Text_New_サイト用.Text, 30)

    End Sub

End Class
