' Keeps a Double in mValue and shows it as Format(mValue, mFormat), then a space, then mUnit,
' whenever Value, Unit or ValueFormat is set. On focus the box switches to the raw number so it
' can be edited. OnKeyPress filters keystrokes and caps the digit counts before and after the
' point. OnValidating parses the text back into mValue and redraws the formatted form. If the text
' is not numeric, it cancels validation, sets mError and paints the box red; the next keystroke
' restores mDefaultBackColor. mError also stops OnGotFocus from overwriting the rejected text.
Imports System

<System.ComponentModel.ToolboxItem(True), _
 System.Drawing.ToolboxBitmap(GetType(EcDoubleText), "EcDoubleText.bmp")> _
Public Class EcDoubleText

#Region " コンポーネントデザイナーで生成されたコード "

    ''' <summary>
    ''' Runs the parameterless constructor first, then registers the control with the designer
    ''' container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        '
        Container.Add(Me)
        ' Any value assigned here ends up as Disable, because the shadowed ImeMode setter ignores
        ' its argument.
        ImeMode = Windows.Forms.ImeMode.Disable
        '
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Runs after InitializeComponent so that mDefaultBackColor records the back color the
        ' designer set.
        initial()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        ImeMode = Windows.Forms.ImeMode.Disable
        ' Puts the caret at the start with no selection.
        SelectionStart = 0
        SelectionLength = 0
    End Sub

#End Region

#Region "フィールド"

    ''' <summary>
    ''' Colour restored after an error highlight. Only the public BackColor setter updates it; the
    ''' red error colour goes through MyBase.BackColor and never lands here.
    ''' </summary>
    Private mDefaultBackColor As System.Drawing.Color
    ''' <summary>
    ''' Set when validation rejects the text and cleared by the next key press. While it is set,
    ''' OnGotFocus leaves the user's text untouched.
    ''' </summary>
    Private mError As Boolean

    ''' <summary>
    ''' Used only by key filtering, as the limit on characters before the decimal point. Signs and
    ''' exponent letters typed there count too. With 4, "1234" is accepted and a fifth digit is
    ''' refused.
    ''' </summary>
    Private mIntegerLength As Integer = 4
    ''' <summary>
    ''' Limit on characters after the decimal point during typing. The FlowtingLength setter also
    ''' rewrites the fractional part of mFormat from it.
    ''' </summary>
    Private mFlowtingLength As Integer = 3
    Private mValue As Double = 0
    ''' <summary>
    ''' Default display has thousands separators and up to three decimals, e.g. 1234.5 shows as
    ''' "1,234.5".
    ''' </summary>
    Private mFormat As String = "#,##0.###"
    Private mUnit As String = ""

#End Region

#Region "プロパティ"

    <System.ComponentModel.DescriptionAttribute("単位文字列を指定します"), _
     System.ComponentModel.DefaultValueAttribute(GetType(String), ""), _
     System.ComponentModel.CategoryAttribute("DoubleTextのプロパティ")> Public Property Unit() As String
        Get
            Unit = mUnit

        End Get
        Set(ByVal Value As String)
            mUnit = Value
            ' Redraws at once. The space is added even when the unit is empty, so the default text
            ' ends in a trailing space. For example, Value 1234.5 with Unit "kg" shows "1,234.5
            ' kg".
            MyBase.Text = Format(mValue, mFormat) & " " & mUnit
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("整数部の桁数を指定します"), _
    System.ComponentModel.DefaultValueAttribute(GetType(String), "#,##0.###"), _
    System.ComponentModel.CategoryAttribute("DoubleTextのプロパティ")> Public Property ValueFormat() As String
        Get
            ValueFormat = mFormat
        End Get
        Set(ByVal Value As String)
            mFormat = Value
            ' Redraws the held value with the new format; the box text is replaced even if the
            ' user was editing it.
            MyBase.Text = Format(mValue, mFormat) & " " & mUnit
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("書式文字を取り除いた文字列を返します"), _
    System.ComponentModel.DefaultValueAttribute(GetType(String), ""), _
    System.ComponentModel.CategoryAttribute("DoubleTextのプロパティ")> Public ReadOnly Property UnformatedText() As String
        Get
            ' Built from mValue with Double.ToString rather than from the box text, e.g. 1234.5
            ' gives "1234.5". Edits that have not yet been validated are not reflected.
            UnformatedText = mValue.ToString()

        End Get
    End Property

    <System.ComponentModel.DefaultValueAttribute(GetType(Integer), "4"), _
    System.ComponentModel.DescriptionAttribute("整数部の桁数を指定します"), _
    System.ComponentModel.CategoryAttribute("DoubleTextのプロパティ")> Public Property IntegerLength() As Integer
        Get
            IntegerLength = mIntegerLength

        End Get
        Set(ByVal Value As Integer)
            ' Does not change mFormat or redraw; it only affects OnKeyPress.
            mIntegerLength = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValueAttribute(GetType(Integer), "3"), _
    System.ComponentModel.DescriptionAttribute("小数部の桁数を指定します"), _
    System.ComponentModel.CategoryAttribute("DoubleTextのプロパティ")> Public Property FlowtingLength() As Integer
        Get
            FlowtingLength = mFlowtingLength

        End Get
        Set(ByVal Value As Integer)
            Dim wbuf As String = ""
            Dim tempValue() As String
            mFlowtingLength = Value
            ' Keeps everything before the first "." of mFormat, or the whole string if there is
            ' none.
            tempValue = mFormat.Split("."c)
            If Value > 0 Then
                ' Builds a run of Value "#" characters. For example, "#,##0.###" with Value 2
                ' becomes "#,##0.##".
                wbuf = wbuf.PadRight(Value, "#"c)
                mFormat = tempValue(0) & "." & wbuf
            Else
                ' With zero or a negative value the format ends in a bare ".". For example,
                ' "#,##0.###" becomes "#,##0.".
                mFormat = tempValue(0) & "."
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValueAttribute(GetType(Double), "0"), _
    System.ComponentModel.DescriptionAttribute("表示する値"), _
    System.ComponentModel.CategoryAttribute("DoubleTextのプロパティ")> Public Overridable Property Value() As Double
        Get
            Value = mValue

        End Get
        Set(ByVal Value As Double)
            ' The new value is shown immediately. A FlowtingLength change made earlier only shows
            ' up here or in the next Unit, ValueFormat or validation redraw.
            mValue = Value
            MyBase.Text = Format(mValue, mFormat) & " " & mUnit
        End Set
    End Property

    Public Shadows Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
            ' The colour set here becomes the one restored after an error highlight.
            mDefaultBackColor = Value
        End Set
    End Property

    <System.ComponentModel.Description(""), System.ComponentModel.Browsable(False)> _
    Public Shadows Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
        End Set
    End Property

    <System.ComponentModel.Description(""), System.ComponentModel.Browsable(False)> _
    Public Shadows Property ImeMode() As Windows.Forms.ImeMode
        Get
            Return MyBase.ImeMode
        End Get
        Set(ByVal Value As Windows.Forms.ImeMode)
            ' Always forces Disable, whatever is assigned, so no input method is used for typing
            ' numbers.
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

#End Region

#Region "基本イベント"

    Private Sub initial()
        mDefaultBackColor = BackColor
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If mError Then
            ' Any key press clears an error highlight before the key is judged.
            MyBase.BackColor = mDefaultBackColor
            mError = False
        End If

        If e.KeyChar = "."c Then
            ' A second decimal point is refused.
            If Text.IndexOf("."c) > -1 Then
                e.Handled = True
            End If
        ElseIf (e.KeyChar >= "0"c) And (e.KeyChar <= "9"c) Then
            Dim targetText As String
            Dim targetStr() As String
            targetText = Me.Text
            ' Builds the text as it would be after the key replaces the selection, then splits it
            ' at the point to measure both parts. For example, with "12.34", the caret at the end
            ' and mFlowtingLength 3, "12.345" gives a fractional length of 3 and is allowed. The
            ' next digit makes 4 and is refused.
            targetStr = targetText.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar).Split("."c)
            If targetStr(0).Length > mIntegerLength Then
                e.Handled = True
            Else
                If targetStr.Length = 2 Then
                    If targetStr(1).Length > mFlowtingLength Then
                        e.Handled = True
                    End If
                End If
            End If
        ElseIf e.KeyChar = "+"c Then
            ' Split gives more than one piece only if a "+" is already present, so at most one "+"
            ' can be typed. The "-" test below works the same way.
            If Text.Split("+"c).Length > 1 Then
                e.Handled = True
            End If
        ElseIf e.KeyChar = "-"c Then
            If Text.Split("-"c).Length > 1 Then
                e.Handled = True
            End If
        ElseIf (e.KeyChar = "e"c) OrElse (e.KeyChar = "E"c) Then
            ' Only one exponent letter, in either case, is allowed.
            If (Text.IndexOf("e"c) > -1) OrElse (Text.IndexOf("E"c) > -1) Then
                e.Handled = True
            End If
        ElseIf (e.KeyChar = ControlChars.Cr) OrElse (e.KeyChar = ControlChars.Back) OrElse (e.KeyChar = ControlChars.Cr) _
            OrElse (e.KeyChar = ControlChars.CrLf) OrElse (e.KeyChar = ControlChars.FormFeed) OrElse (e.KeyChar = ControlChars.Lf) _
            OrElse (e.KeyChar = ControlChars.NewLine) OrElse (e.KeyChar = ControlChars.NullChar) OrElse (e.KeyChar = ControlChars.Quote) _
            OrElse (e.KeyChar = ControlChars.Tab) OrElse (e.KeyChar = ControlChars.VerticalTab) Then

        Else
            ' Any key not listed above is swallowed. The control characters listed in the previous
            ' branch pass through, so Backspace, Enter and Tab keep working.
            e.Handled = True
        End If
        ' Calls the base after Handled is set, so a refused key never reaches the text.
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)

        If mError Then
            Return
        End If

        ' Replaces the formatted display with the bare number through the implicit
        ' Double-to-String conversion. For example, "1,234.5 kg" becomes "1234.5", so separators
        ' and the unit never reach the key filter or IsNumeric.
        MyBase.Text = mValue
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)

        ' Mono's Form.Close validates every child, not only the focused one: the text shown for
        ' the held value (number, format and unit) stands for mValue and passes as it is.
        If MyBase.Text = Format(mValue, mFormat) & " " & mUnit Then Return

        If Not (IsNumeric(Text)) Then
            ' Cancelling keeps focus in the box until the text parses.
            e.Cancel = True
            mError = True
            MyBase.BackColor = System.Drawing.Color.Red
        Else
            ' Stores the parsed number and shows it formatted. For example, "1234.56789" under the
            ' default format becomes mValue 1234.56789 and shows "1,234.568 ".
            mValue = CType(Text, Double)
            MyBase.Text = Format(mValue, mFormat) & " " & mUnit
        End If

    End Sub

#End Region

End Class
