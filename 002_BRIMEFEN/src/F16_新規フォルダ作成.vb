''' <summary>
''' Collects a new folder name, rejects empty names or names with characters barred from file names,
''' and accepts it only if no folder of that name exists yet. The caller sets now_folder before
''' showing the dialog. After it closes, the caller reads Button_kind and 結果フォルダ名称.
''' </summary>
Public Class F16_新規フォルダ作成

    ''' <summary>
    ''' The name is appended with no separator added, so this must end in one, e.g. "C:\data\" plus
    ''' "new" gives "C:\data\new".
    ''' </summary>
    Public now_folder As String
    Public Button_kind As String
    ''' <summary>
    ''' Assigned before the existence check, so it can hold a rejected path while Button_kind stays
    ''' empty.
    ''' </summary>
    Public 結果フォルダ名称 As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Callers read Button_kind after the dialog closes. Each activation resets it, so it stays
    ''' empty unless a button closed the dialog.
    ''' </summary>
    Private Sub F16_新規フォルダ作成_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '初期処理
        Button_kind = ""
        F16_新規フォルダ_Text.Focus()
    End Sub

    Private Sub F16_新規_OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_新規_OK_Button.Click

        ' Whitespace-only names count as empty, and the trimmed text is what gets used.
        If F16_新規フォルダ_Text.Text.Trim = "" Then
            Call EMsg.Eco_MsgBox_Cri("新規フォルダ名称を入力してください。")
            Exit Sub
        End If

        ' KeyPress only blocks typed characters, and pasted text can still contain them, so the
        ' same set is checked again here.
        If F16_新規フォルダ_Text.Text.Trim.IndexOfAny("\:/*?<>|""".ToCharArray()) >= 0 Then
            Call EMsg.Eco_MsgBox_Cri("フォルダ名称に使用できない文字が含まれています。")
            Exit Sub
        End If

        '存在しないフォルダであること   
        結果フォルダ名称 = now_folder & F16_新規フォルダ_Text.Text.Trim
        ' Only an empty result from BRIMEFEN_Dir counts as "not existing" and lets the dialog
        ' close as OK.
        If BRIMEFEN_Dir(結果フォルダ名称, 16) = "" Then
            Button_kind = "Ok_Button"
            Me.Close()
        Else
            Call EMsg.Eco_MsgBox_Cri("同じ名称のフォルダが存在します。")
            ' The dialog stays open with the box cleared so another name can be entered.
            F16_新規フォルダ_Text.Clear()
            Exit Sub
        End If

    End Sub

    Private Sub F16_新規_キャンセル_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_新規_キャンセル_Button.Click
        Button_kind = "Cancel_Button"
        Me.Close()
    End Sub

    Private Sub F16_新規フォルダ_Text_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles F16_新規フォルダ_Text.KeyPress
        ' Discarding these keystrokes keeps them out while typing; the OK handler remains the
        ' final check.
        If e.KeyChar = "\" Or e.KeyChar = ":" Or e.KeyChar = "/" Or e.KeyChar = "*" Or e.KeyChar = "?" Or e.KeyChar = "<" Or e.KeyChar = ">" Or e.KeyChar = "|" Or e.KeyChar = """" Then
            e.Handled = True
        End If
    End Sub

    Private Sub F16_新規フォルダ_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F16_新規フォルダ_Text.TextChanged
    End Sub
End Class
