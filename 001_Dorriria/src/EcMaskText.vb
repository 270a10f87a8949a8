' Implements a fixed-layout text box driven by a mask string, where "#", "&" and "!" mark input
' slots and every other character is a literal. Setting Mask fills the box with mstrTemplate (each
' slot shown as "_") and lets StringRange record the runs of adjacent slots. OnKeyPress takes over
' all typing: it blocks the default insertion, writes a matching key into the next slot at or
' after the caret, blanks selected slots on Backspace or overwrite, and raises Change. The Text
' setter accepts only strings that fit the mask exactly. WndProc blocks cut, paste and clear, and
' records the mouse button so OnGotFocus can tell a click from keyboard focus.
Imports System

<System.ComponentModel.ToolboxItem(True), _
 System.Drawing.ToolboxBitmap(GetType(EcMaskText), "EcMaskText.bmp")> _
Public Class EcMaskText

#Region " コンポーネントデザイナーで生成されたコード "

    ''' <summary>
    ''' Runs the parameterless constructor first, then registers the control with the designer
    ''' container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        '
        Container.Add(Me)
        ImeMode = Windows.Forms.ImeMode.Disable
        '
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        ImeMode = Windows.Forms.ImeMode.Disable
        ' Puts the caret at the start with no selection.
        SelectionStart = 0
        SelectionLength = 0
    End Sub

#End Region
    ''' <summary>
    ''' Raised from OnKeyPress after every Backspace and every accepted character. Setting Text or
    ''' Mask in code does not raise it.
    ''' </summary>
    Public Event Change(ByVal sender As Object, ByVal e As System.EventArgs)

    Protected Overridable Sub RaiseChange()
        Dim e As EventArgs = New System.EventArgs()
        RaiseEvent Change(Me, e)
    End Sub

#Region "プロパティ"

    <System.ComponentModel.CategoryAttribute("MaskTextのプロパティ"), _
         System.ComponentModel.DefaultValueAttribute(GetType(String), ""), _
         System.ComponentModel.DescriptionAttribute("マスク文字を取り除いた文字列を返します")> Public ReadOnly Property UnformatedText() As String
        Get
            ' Walks the mask and keeps the box characters at slot positions that are not "_". For
            ' example, mask "###-####" with text "123-45__" gives "12345". This depends on the
            ' text being as long as the mask, which the Mask and Text setters keep.
            Dim i As Integer
            UnformatedText = ""
            For i = 0 To mstrMask.Length - 1
                If Array.IndexOf(mParams, mstrMask.Chars(i)) > -1 Then
                    If Text.Chars(i) <> "_" Then
                        UnformatedText += Text.Chars(i)
                    End If
                End If
            Next
        End Get
    End Property

    Private mstrMask As String = ""

    <System.ComponentModel.CategoryAttribute("MaskTextのプロパティ"), _
    System.ComponentModel.DefaultValueAttribute(GetType(String), ""), _
    System.ComponentModel.DescriptionAttribute("マスク文字列を指定します")> Public Property Mask() As String
        Get
            Return mstrMask
        End Get
        Set(ByVal Value As String)
            mstrMask = Value
            ' Turns every slot into "_". For example, "###-####" becomes "___-____".
            mstrTemplate = mstrMask.Replace("#", "_").Replace("&", "_").Replace("!", "_")
            ' Setting a mask discards the current content and shows the blank template.
            MyBase.Text = mstrTemplate
            mRanges.SetMask(mstrMask)
        End Set
    End Property

    ''' <summary>
    ''' Blank display for the current mask; the Text setter falls back to it on any mismatch.
    ''' </summary>
    Private mstrTemplate As String = ""

    ' マスク文字
    '* #：数字
    '* &：英字
    '* !：英字や数字
    '* それ以外：そのままの文字(ハイフンなど)が入る
    ' 入力を許可する文字
    Private mParams() As Char = New Char() {"#"c, "&"c, "!"c}

    ' 入力可能位置
    Private mRanges As StringRange = New StringRange

    ' マスクに対する入力可能位置の範囲を格納するためのクラス
    Private Class StringRange
        ''' <summary>
        ''' Parallel arrays holding one entry per run of slots: start index, inclusive end index and
        ''' length. iCount is the last valid index and stays -1 until SetMask runs.
        ''' </summary>
        Private iStart() As Integer = New Integer() {}
        Private iEnd() As Integer = New Integer() {}
        Private iLen() As Integer = New Integer() {}
        Private iCount As Integer = -1
        ' マスク文字に応じた入力可能位置を返す
        Default Public ReadOnly Property GetIndex(ByVal Point As Integer)
            Get
                ' 一番近い場所を設定する
                Dim min As Integer = Integer.MaxValue
                ' Returns the run whose start or end lies nearest to Point. Because of >=, a tie
                ' goes to the later run. For example, with runs 0-2 and 4-7, Point 3 is 1 away
                ' from both and gives 1. Before SetMask the loop does not run and the result is
                ' -1.
                Dim minIndex As Integer = -1
                Dim temp As Integer
                Dim i As Integer
                For i = 0 To iCount
                    temp = Math.Min(Math.Abs(Point - iStart(i)), Math.Abs(Point - iEnd(i)))
                    If min >= temp Then
                        min = temp
                        minIndex = i
                    End If
                Next
                Return minIndex
            End Get
        End Property
        ' 指定された番目の入力可能場所の開始位置を取得
        Public ReadOnly Property GetStart(ByVal index As Integer)
            Get
                'オブジェクトが未初期化の場合
                If iCount < 0 Then
                    Return 0
                End If
                'indexが0より小さい場合
                If index < 0 Then
                    Return 0
                End If
                '非表示などでindexが大きい場合
                If index > iCount Then
                    Return iStart(iCount)
                End If
                Return iStart(index)
            End Get
        End Property
        ' 指定された番目の入力可能場所の長さを取得
        Public ReadOnly Property GetLength(ByVal index As Integer)
            Get
                'オブジェクトが未初期化の場合
                If iCount < 0 Then
                    Return 0
                End If
                'indexが0より小さい場合
                If index < 0 Then
                    Return 0
                End If
                '非表示などでindexが大きい場合
                If index > iCount Then
                    Return iLen(iCount)
                End If
                Return iLen(index)
            End Get
        End Property
        ' 入力可能場所を指定された文字列から求める
        Public Sub SetMask(ByRef s As String)
            Dim i As Integer
            ' A literal "_" in the mask also counts as a slot here, since it is indistinguishable
            ' from a converted one.
            Dim s2 As String = s.Replace("#", "_").Replace("&", "_").Replace("!", "_")
            Dim len As Integer = s2.Length - 1
            Dim temp As String = "" ' 文字列を分割するためのダミー文字列
            For i = 0 To len
                If s2.Chars(i) <> "_" Then
                    ' Every literal becomes a space so that splitting on spaces yields the slot
                    ' runs. For example, "###-####" becomes "___ ____", which splits into "___"
                    ' and "____".
                    temp &= " "
                Else
                    temp &= s2.Chars(i)
                End If
            Next
            ' 分割された文字列の数をカウント
            Dim tempstr() As String = temp.Split(" "c)
            iCount = -1
            For i = 0 To UBound(tempstr)
                ' Adjacent literals produce empty pieces, and those are skipped. The example gives
                ' two runs, so iCount is 1.
                If tempstr(i).Length > 0 Then
                    iCount += 1
                End If
            Next
            ' サイズ変更
            ReDim iStart(iCount)
            ReDim iEnd(iCount)
            ReDim iLen(iCount)
            ' 開始位置、終了位置、長さを設定
            Dim cnt As Integer = 0
            For i = 0 To UBound(tempstr)
                If tempstr(i).Length > 0 Then
                    ' Lengths in mask order, 3 and 4 in the example.
                    iLen(cnt) = tempstr(i).Length
                    cnt += 1
                End If
            Next
            ' 開始位置、終了位置を設定
            cnt = 0
            Dim findStart As Boolean = False
            For i = 0 To len
                If Not findStart Then
                    ' A run starts at the first "_" after a literal or at the start of the mask.
                    ' It ends one before the next literal. The example gives starts 0 and 4 and a
                    ' first end of 2.
                    If s2.Chars(i) = "_" Then
                        ' 開始位置を設定
                        iStart(cnt) = i
                        findStart = True
                    End If
                Else
                    If s2.Chars(i) <> "_" Then
                        iEnd(cnt) = i - 1
                        findStart = False
                        cnt += 1
                    End If
                End If
            Next
            ' 最後が_で終わる場合の終了位置を設定
            If findStart Then
                ' A run that reaches the end of the mask closes at the last index, 7 in the
                ' example.
                iEnd(cnt) = len
            End If
            ' 見つかった入力文字列がない場合は仮に位置確保
            If iCount = -1 Then
                ' With no slots, one empty run at position 0 is kept, so GetStart and GetLength
                ' return 0 instead of reading an empty array.
                iCount = 0
                ReDim iStart(iCount)
                ReDim iEnd(iCount)
                ReDim iLen(iCount)
                iStart(0) = 0
                iEnd(0) = 0
                iLen(0) = 0
            End If
        End Sub
    End Class

    <System.ComponentModel.Description(""), System.ComponentModel.Browsable(False)> _
    Public Shadows Property ImeMode() As Windows.Forms.ImeMode
        Get
            Return MyBase.ImeMode
        End Get
        Set(ByVal Value As Windows.Forms.ImeMode)
            ' Always forces Disable, whatever is assigned.
            MyBase.ImeMode = Windows.Forms.ImeMode.Disable
        End Set
    End Property

    <System.ComponentModel.Description(""), System.ComponentModel.Browsable(False)> _
    Public Shadows Property MaxLength() As Integer
        Get
            Return MyBase.MaxLength
        End Get
        Set(ByVal Value As Integer)
            MyBase.MaxLength = Value
        End Set
    End Property

    <System.ComponentModel.Description(""), System.ComponentModel.Browsable(False)> _
    Public Shadows Property Multiline() As Boolean
        Get
            Return MyBase.Multiline
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Multiline = Value
        End Set
    End Property

    <System.ComponentModel.Description(""), System.ComponentModel.Browsable(False)> _
    Public Shadows Property PasswordChar() As Char
        Get
            Return MyBase.PasswordChar
        End Get
        Set(ByVal Value As Char)
            MyBase.PasswordChar = Value
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            If (Value = "") OrElse IsNothing(Value) Then
                ' Empty or missing input clears the box to the blank template.
                MyBase.Text = mstrTemplate
                Return
            End If

            Dim isInsertChar As Boolean
            isInsertChar = False
            If Value.Length <> mstrMask.Length Then
                ' A string of a different length is not partly applied; the box is blanked.
                MyBase.Text = mstrTemplate
                Return
            End If

            '文字数がMaskと等しいとき
            Dim i As Integer
            Dim newtext As String = ""
            For i = 0 To Value.Length - 1
                'Mask"#"のとき、数値
                If (mstrMask.Chars(i) = "#"c And Char.IsDigit(Value.Chars(i))) _
                    OrElse (mstrMask.Chars(i) = "&"c And Char.IsLetter(Value.Chars(i))) _
                    OrElse (mstrMask.Chars(i) = "!"c And Char.IsLetterOrDigit(Value.Chars(i))) _
                Then
                    newtext += Value.Chars(i)
                Else
                    If mstrMask.Chars(i) = Value.Chars(i) Then
                        newtext += Value.Chars(i)
                    Else
                        MyBase.Text = mstrTemplate
                        Return
                    End If
                End If
            Next
            MyBase.Text = newtext
        End Set
    End Property

#End Region

#Region " 文字入力関連 "

    'キーが押されたとき
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Delete is flagged as handled after the base has seen it; only Backspace gets erase
        ' handling, in OnKeyPress.
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    'キーが押されたとき
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyChar As String
        Dim start As Integer
        Dim last As Integer
        Dim wbuf As String
        Dim i As Integer
        Dim isInsertChar As Boolean

        MyBase.OnKeyPress(e)

        'キーの設定
        KeyChar = e.KeyChar
        start = SelectionStart
        ' Inclusive end of the selection. With no selection it is start - 1, so the blanking loop
        ' below does nothing unless Backspace moves start back.
        last = SelectionStart + SelectionLength - 1
        wbuf = Text
        isInsertChar = False

        '挿入不能
        e.Handled = True

        'BackSpace
        If KeyChar = vbBack Then
            isInsertChar = True
            If start > 0 And last < start Then
                ' With no selection, start and last both point at the character before the caret,
                ' so only that slot is blanked. For example, caret 3 in "123-____" gives
                ' "12_-____" with the caret at 2.
                start -= 1
            End If
        End If

        ' Skips literals forward from the caret. The key is written into the first slot it reaches
        ' if its class matches, and the loop stops at that slot either way, so a non-matching key
        ' is dropped. For example, caret 3 on "-" with key "4" gives "123-4___" and caret 5.
        For i = SelectionStart To mstrMask.Length - 1
            'Mask"#"のとき、数値
            If (mstrMask.Chars(i) = "#"c AndAlso Char.IsDigit(KeyChar) _
                    OrElse (mstrMask.Chars(i) = "&"c AndAlso Char.IsLetter(KeyChar)) _
                    OrElse (mstrMask.Chars(i) = "!"c AndAlso Char.IsLetterOrDigit(KeyChar))) Then
                wbuf = wbuf.Remove(i, 1).Insert(i, KeyChar)
                start = i + 1
                isInsertChar = True
            End If

            If Array.IndexOf(mParams, mstrMask.Chars(i)) > -1 Then
                Exit For
            End If
        Next

        If isInsertChar Then
            'Mask文字列再セット
            Dim j As Integer
            ' Blanks the slots of the rest of a selection. For example, selecting "23" in
            ' "123-____" and typing "9" gives "19_-____" with the caret at 2.
            For j = start To last
                If Array.IndexOf(mParams, mstrMask.Chars(j)) > -1 Then
                    wbuf = wbuf.Remove(j, 1).Insert(j, "_")
                End If
            Next

            'Backspaceしてからkeyを挿入
            MyBase.Text = wbuf
            ' Moves the caret behind the written character, or to the erased slot after Backspace.
            SelectionStart = start
            SelectionLength = 0

            RaiseChange()
        End If

    End Sub

    Private wSelectionStart As Integer
    Private wSelectionLength As Integer
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)

        '編集可能位置へcaret移動
        If MouseClickFlg = 0 Then
            ' Keyboard focus selects the first run of slots so typing overwrites it. For example,
            ' mask "###-####" selects positions 0-2.
            SelectionStart = mRanges.GetStart(0)
            SelectionLength = mRanges.GetLength(0)
        Else
            ' マウスで選択された場合のフラグ設定
            MouseClickFlg = 3
        End If

    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)

        ' Leaving the control drops any selection.
        SelectionStart = 0
        SelectionLength = 0
        MyBase.OnLostFocus(e)
    End Sub

    ' マウス操作の有無を記録するフラグ
    Private MouseClickFlg As Integer = 0
    ' マウス操作を記録
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_LBUTTONDOWN As Integer = &H201 '左ボタン押された
        Const WM_LBUTTONUP As Integer = &H202 '左ボタン離された
        Const WM_CUT As Integer = &H300
        Const WM_PASTE As Integer = &H302
        Const WM_CLEAR As Integer = &H303
        ' Records whether the left button is down. Cut, paste and clear are not passed on, as
        ' they would change the text length; every other message goes to the base.
        Select Case m.Msg
            Case WM_CUT, WM_PASTE, WM_CLEAR
                Return
            Case WM_LBUTTONDOWN
                wSelectionStart = Me.SelectionStart
                wSelectionLength = Me.SelectionLength
                ' The flag is set before the base handles the click, so the focus change that
                ' click causes reaches OnGotFocus with a nonzero flag.
                MouseClickFlg = 1
            Case WM_LBUTTONUP
                ' Releasing the button resets the flag so that later keyboard focus, such as Tab,
                ' selects the first run again.
                MouseClickFlg = 0
        End Select
        MyBase.WndProc(m)
    End Sub

#End Region

End Class
