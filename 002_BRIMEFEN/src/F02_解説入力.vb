' Shows a small dialog for editing the commentary (解説) text of one TT_製品概要 row, in a Japanese and
' an English text box. The mode comes from 親名称, the parent name passed to the constructor. On Load
' the form picks a title, sets SW to a column number and fills the boxes through F02_Data_Disp,
' and OK writes the boxes back through F02_Data_Update using the same SW. When the parent is
' F02_製品解説, the text is copied from that form instead, only the Japanese box is shown and OK saves
' nothing. The title-bar close is removed and a close arriving through the system command path is
' cancelled, so the dialog is ended with its buttons.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Public Class F02_解説入力
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the mode in Load and whether OK writes to the database; it is compared against exact
    ''' literal parent names.
    ''' </summary>
    Private 親名称 As String
    ''' <summary>
    ''' Used only when 親名称 is "F02_製品解説"; Load reads its option buttons and text boxes, so it must
    ''' be passed in that mode.
    ''' </summary>
    Private F02製品解説 As F02_製品解説
    ''' <summary>
    ''' Column-set number shared by Data_Disp and Data_Update: 1, 2, 3 and 5 name 解説N columns, and 4
    ''' stands for the 41/42 pair. It stays 0 when the parent name matches no branch in Load.
    ''' </summary>
    Private SW As Short
    ''' <summary>
    ''' Must be set before the form loads, because its Gai_No selects the TT_製品概要 row that is read
    ''' and written.
    ''' </summary>
    Public Product_Data As 製品概要画面情報
    ''' <summary>
    ''' Set to "Cansel" by the cancel button and to "OK" or "Cancel" by the OK button.
    ''' </summary>
    Public Close_Type As String
    '-- Xボタングレーアウト用-------------------------------------
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' System menu command id of Close, removed by command (MF_BYCOMMAND) rather than by menu
    ''' position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060 'Closeボタンのコマンド値
    Private Shared MF_BYCOMMAND As Integer = &H0 'コマンドの追加情報

    ''' <summary>
    ''' The parent form is needed only for the F02_製品解説 mode. The default constructor runs first, so
    ''' the controls exist and the close item is removed before the fields are set.
    ''' </summary>
    Public Sub New(ByRef PName As String, Optional ByRef w_F02製品解説 As F02_製品解説 = Nothing)
        Me.New()
        Me.親名称 = PName
        Me.F02製品解説 = w_F02製品解説
    End Sub
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        '-- Xボタングレーアウト用-------------------------------------
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, False)
        ' Removing SC_CLOSE greys out the title-bar X; the Closing handler also blocks the system
        ' command path.
        RemoveMenu(hMenu, SC_CLOSE, MF_BYCOMMAND)
    End Sub

    ''' <summary>
    ''' Shared layout for modes 1, 2, 3 and 5. It shows one Japanese and one English box, clears
    ''' each before F02_Data_Disp fills it and hides the second boxes. It places the English frame
    ''' at 142 below the Japanese one and the buttons at 270, inside a form 330 high.
    ''' </summary>
    Private Sub Form_Obj_Set(ByRef Title As String)
        '当フォーム上のコントロールの長さ、幅、位置を設定します
        '･････解説文の行数に関係なく、必ず日本語版、英語版の両方を表示します。
        '日本語
        Me.F02_Label_title.Text = Title
        Me.F02_Text_kaisetsu.Text = ""
        Me.F02_Label_title2.Visible = False
        Me.F02_Text_kaisetsu2.Visible = False
        Me.F02_Shape_JFrame.Height = 110

        '英語
        Me.F02_Label_title_e.Text = Title
        Me.F02_Text_kaisetsu_e.Text = ""
        Me.F02_Label_title2_e.Visible = False
        Me.F02_Text_kaisetsu2_e.Visible = False

        '英語ラベル位置設定
        Me.F02_Label_title_eban.Top = 135
        Me.F02_Shape_EFrame.Top = 142
        Me.F02_Shape_EFrame.Height = 110
        Me.F02_Label_title_e.Top = 150
        Me.F02_Text_kaisetsu_e.Top = 165
        '命令ボタン位置設定
        Me.F02_Button_OK.Top = 270
        Me.F02_Button_Cansel.Top = 270
        '当フォーム全体の高さ再設定
        Me.Height = 330

    End Sub

    Private Sub F02_Button_Cansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Button_Cansel.Click
        Me.Close_Type = "Cansel"
        Me.Close()
    End Sub

    Private Sub F02_Button_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles F02_Button_OK.Click
        Me.Close_Type = "OK"
        ' When opened from F02_製品解説, nothing is written and Close_Type stays "OK". In every other
        ' mode, Close_Type becomes "Cancel" and the boxes are saved for the current SW.
        If Me.親名称 <> "F02_製品解説" Then
            Me.Close_Type = "Cancel"
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Call F02_Data_Update()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

        Me.Close()
    End Sub

    Private Sub F02_解説入力_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Each branch pairs a section title with the SW that OK uses later; the Japanese boxes get
        ' ImeMode.NoControl and the English ones Disable.
        If Me.親名称 = "F03_製品用" Then
            Call Form_Obj_Set("１．製品情報(製品１台当たり)")
            Call F02_Data_Disp((1))
            SW = 1
            Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_kaisetsu_e.ImeMode = System.Windows.Forms.ImeMode.Disable
        ElseIf Me.親名称 = "F03_製造サイト用" Then
            Call Form_Obj_Set("２．製造サイト情報(製品１台当たり)")
            Call F02_Data_Disp((2))
            SW = 2
            Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_kaisetsu_e.ImeMode = System.Windows.Forms.ImeMode.Disable
        ElseIf Me.親名称 = "F03_ステージ用_物流" Then
            Call Form_Obj_Set("３．物流ステージ情報(製品１台当たりが原則)")
            Call F02_Data_Disp((3))
            SW = 3
            Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_kaisetsu_e.ImeMode = System.Windows.Forms.ImeMode.Disable
        ElseIf Me.親名称 = "F03_ステージ_使用" Then
            Me.F02_Label_title.Text = "４．１ 製品本体、ラベル対象となる付属品等の使用関連情報"
            Me.F02_Text_kaisetsu.Text = ""
            Me.F02_Label_title2.Text = "４．２ 交換・消耗品の廃棄・リサイクル関連情報"
            Me.F02_Text_kaisetsu2.Text = ""
            Me.F02_Label_title_e.Text = "４．１ 製品本体、ラベル対象となる付属品等の使用関連情報"
            Me.F02_Text_kaisetsu_e.Text = ""
            Me.F02_Label_title2_e.Text = "４．２ 交換・消耗品の廃棄・リサイクル関連情報"
            Me.F02_Text_kaisetsu2_e.Text = ""

            ' Mode 4 skips Form_Obj_Set and reads twice: 41 fills the first Japanese/English pair
            ' and 42 fills the second, so both sections are shown.
            Call F02_Data_Disp((41))
            Call F02_Data_Disp((42))
            SW = 4
            Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_kaisetsu2.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_kaisetsu_e.ImeMode = System.Windows.Forms.ImeMode.Disable
            Me.F02_Text_kaisetsu2_e.ImeMode = System.Windows.Forms.ImeMode.Disable
        ElseIf Me.親名称 = "F03_ステージ用_廃棄" Or Me.親名称 = "F03_ステージ用_リサイクル" Then
            Call Form_Obj_Set("５．廃棄・リサイクルステージ情報(製品１台当たり)")
            Call F02_Data_Disp((5))
            SW = 5
            Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.F02_Text_kaisetsu_e.ImeMode = System.Windows.Forms.ImeMode.Disable
        ElseIf Me.親名称 = "F02_製品解説" Then
            '解説ボタンを押して表示する為、解説Disp処理は通さない！
            If Me.F02製品解説.F02_Option1.Checked = True Then                 '日本語　製品１台
                Me.F02_Label_title.Text = "１．製品情報(製品１台当たり)"
                Me.F02_Text_kaisetsu.Text = Me.F02製品解説.F02_Text_kaisetsu1.Text
            ElseIf Me.F02製品解説.F02_Option2.Checked = True Then             '日本語　製造サイト
                Me.F02_Label_title.Text = "２．製造サイト情報(製品１台当たり)"
                Me.F02_Text_kaisetsu.Text = Me.F02製品解説.F02_Text_kaisetsu2.Text
            ElseIf Me.F02製品解説.F02_Option3.Checked = True Then             '日本語　物流ステージ
                Me.F02_Label_title.Text = "３．物流ステージ情報(製品１台当たりが原則)"
                Me.F02_Text_kaisetsu.Text = Me.F02製品解説.F02_Text_kaisetsu3.Text
            ElseIf Me.F02製品解説.F02_Option41.Checked = True Then             '日本語　使用STG
                Me.F02_Label_title.Text = "４．１ 製品本体、ラベル対象となる付属品等の使用関連情報"
                Me.F02_Text_kaisetsu.Text = Me.F02製品解説.F02_Text_kaisetsu41.Text
            ElseIf Me.F02製品解説.F02_Option42.Checked = True Then             '日本語　使用STG
                Me.F02_Label_title.Text = "４．２ 交換・消耗品の廃棄・リサイクル関連情報"
                Me.F02_Text_kaisetsu.Text = Me.F02製品解説.F02_Text_kaisetsu42.Text
            ElseIf Me.F02製品解説.F02_Option5.Checked = True Then             '日本語　廃棄リサイクルSTG
                Me.F02_Label_title.Text = "５．廃棄・リサイクルステージ情報(製品１台当たり)"
                Me.F02_Text_kaisetsu.Text = Me.F02製品解説.F02_Text_kaisetsu5.Text
            End If
            '------解説の表示が日本語であればIME_ON-------
            If Me.F02製品解説.F02_Button_JorE.Text = "日本語版" & vbCrLf & "入力" Then
                Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.Disable
            Else
                Me.F02_Text_kaisetsu.ImeMode = System.Windows.Forms.ImeMode.NoControl
            End If
            Me.F02_Label_title2.Visible = False
            Me.F02_Text_kaisetsu2.Visible = False
            Me.F02_Shape_JFrame.Height = 110
            '日本語ラベル位置設定
            Me.F02_Label_title_jban.Visible = False

            ' Hides the whole English panel and moves the buttons up, leaving a Japanese-only
            ' dialog 200 high.
            Me.F02_Label_title_e.Visible = False
            Me.F02_Text_kaisetsu_e.Visible = False
            Me.F02_Label_title2_e.Visible = False
            Me.F02_Text_kaisetsu2_e.Visible = False
            Me.F02_Shape_EFrame.Visible = False
            Me.F02_Label_title_eban.Visible = False
            '命令ボタン位置設定
            Me.F02_Button_OK.Top = 130
            Me.F02_Button_Cansel.Top = 130
            '当フォーム全体の高さ再設定
            Me.Height = 200

        End If
        '-----------------------------------------------
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MaximizeBox = False
        MinimizeBox = False


    End Sub
    Private Sub F02_解説入力_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '-- Xボタン無効設定-------------------------------------
        '閉じるボタンのイベントは、常にWM_SYSCOMMANDが実行された時
        'CallWindowProc→WmSysCommandの呼び出し関係になるので、
        'スタックのフレームを調べて閉じるボタンかどうか判別する！！
        Dim objTrace As New System.Diagnostics.StackTrace(True)
        Dim objFrame As System.Diagnostics.StackFrame = objTrace.GetFrame(7)
        Dim bCancel As Boolean = eventArgs.Cancel
        If objFrame.GetMethod.Name = "CallWindowProc" Then
            If objTrace.FrameCount > 14 Then
                objFrame = objTrace.GetFrame(14)
                If objFrame.GetMethod.Name = "WmSysCommand" Then
                    bCancel = True
                    Debug.Print("Close マウスからクリックされた場合はキャンセルする。")
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            eventArgs.Cancel = bCancel
        End If
    End Sub

    Private Sub F02_Data_Disp(ByRef SW As Short)
        Dim w_rs As Recordset
        Dim w_SQL As String
        ' Column names are built from SW. For example, SW 41 with Gai_No "12" gives SELECT
        ' 解説41日本語,解説41英語 FROM TT_製品概要 WHERE 製品分類NO = 12, and Val turns a Gai_No with no leading
        ' digits into 0.
        w_SQL = "SELECT 解説" & SW & "日本語,解説" & SW & "英語 "
        w_SQL = w_SQL & " FROM TT_製品概要"
        w_SQL = w_SQL & " WHERE 製品分類NO = " & VB.Val(Product_Data.Gai_No)
        w_rs = New Recordset
        w_rs.Open(w_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        ' Only 42 targets the second pair of boxes; every other SW, including 41, fills the first
        ' pair from field 0 (Japanese) and field 1 (English).
        If SW <> 42 Then
            Me.F02_Text_kaisetsu.Text = Null_Check(w_rs.Fields(0))
            Me.F02_Text_kaisetsu_e.Text = Null_Check(w_rs.Fields(1))
        Else
            Me.F02_Text_kaisetsu2.Text = Null_Check(w_rs.Fields(0))
            Me.F02_Text_kaisetsu2_e.Text = Null_Check(w_rs.Fields(1))
        End If
        w_rs.Close()
    End Sub
    ''' <summary>
    ''' Writes the boxes back to the row that F02_Data_Disp read, relying on the SW set during Load.
    ''' </summary>
    Private Sub F02_Data_Update()
        Dim w_rs As Recordset
        Dim w_SQL As String
        ' Mode 4 selects both the 41 and 42 pairs so all four boxes are saved in one update. Other
        ' modes select their own pair plus the 42 columns, but only fields 0 and 1 are written for
        ' them.
        If SW = 4 Then
            w_SQL = "SELECT 解説41日本語,解説41英語,解説42日本語,解説42英語 "
            w_SQL = w_SQL & "FROM TT_製品概要 "
            w_SQL = w_SQL & "WHERE 製品分類NO = " & VB.Val(Product_Data.Gai_No)
        Else
            w_SQL = "SELECT 解説" & SW & "日本語,解説" & SW & "英語,解説42日本語,解説42英語 "
            w_SQL = w_SQL & "FROM TT_製品概要 "
            w_SQL = w_SQL & "WHERE 製品分類NO = " & VB.Val(Product_Data.Gai_No)
        End If
        w_rs = New Recordset
        w_rs.Open(w_SQL, EcoMDB.Conect, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdText)
        Try
        '更新項目は無条件！
        If Me.F02_Text_kaisetsu.Text.Length > 0 Then
            w_rs.Fields(0).Value = Me.F02_Text_kaisetsu.Text
        Else
            w_rs.Fields(0).Value = DBNull.Value
        End If
        If Me.F02_Text_kaisetsu_e.Text.Length > 0 Then
            w_rs.Fields(1).Value = Me.F02_Text_kaisetsu_e.Text
        Else
            w_rs.Fields(1).Value = DBNull.Value
        End If
        If SW = 4 Then
            If Me.F02_Text_kaisetsu2.Text.Length > 0 Then
                w_rs.Fields(2).Value = Me.F02_Text_kaisetsu2.Text
            Else
                w_rs.Fields(2).Value = DBNull.Value
            End If
            If Me.F02_Text_kaisetsu2_e.Text.Length > 0 Then
                w_rs.Fields(3).Value = Me.F02_Text_kaisetsu2_e.Text
            Else
                w_rs.Fields(3).Value = DBNull.Value
            End If
        End If
        ' A single Update commits every field assigned above on the current row.
        w_rs.Update()
        Finally
            ' If an assignment or Update throws, the record is still in edit mode. CancelUpdate
            ' discards the pending values before the recordset is closed, and the exception still
            ' propagates.
            If w_rs.EditMode <> EditModeEnum.adEditNone Then w_rs.CancelUpdate()
            w_rs.Close()
        End Try
    End Sub

End Class
