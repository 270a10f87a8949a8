''' <summary>
''' The two Dorriria controls as a form uses them: typed keys, the formatted value, the mask.
''' </summary>
Public Class DorririaTests

    ' Types a key the way the form's key handling hands it on to the control.
    Private Class 数値入力 : Inherits Dorriria.EcDoubleText
        ''' <summary>
        ''' Key raises OnKeyPress first. If the control leaves the key unhandled, the character goes
        ''' in at the caret through SelectedText, replacing any selection. It returns True only when
        ''' the control accepted the key.
        ''' </summary>
        Public Function Key(ByVal c As Char) As Boolean
            Dim e As New KeyPressEventArgs(c)
            OnKeyPress(e)
            If Not e.Handled Then SelectedText = c
            Return Not e.Handled
        End Function
    End Class

    Private Class マスク入力 : Inherits Dorriria.EcMaskText
        ''' <summary>
        ''' Only OnKeyPress is raised here, so any character that appears in the text was placed by
        ''' the control itself.
        ''' </summary>
        Public Sub Key(ByVal c As Char)
            OnKeyPress(New KeyPressEventArgs(c))
        End Sub
    End Class

    <Fact>
    Public Sub EcDoubleText_refuses_digits_past_its_lengths_and_formats_with_unit()
        Using f As New Form, t As New 数値入力
            t.IntegerLength = 3 : t.FlowtingLength = 2 : t.ValueFormat = "#,##0.00" : t.Unit = "kg"
            f.Controls.Add(t)
            t.Text = "" : t.SelectionStart = 0
            ' `And` rather than `AndAlso` makes every key in the line get typed, even after one is
            ' refused. With IntegerLength 3, the digits 1, 2 and 3 fill the integer part, so the 4
            ' below is refused.
            Assert.True(t.Key("1"c) And t.Key("2"c) And t.Key("3"c))
            Assert.False(t.Key("4"c))
            ' After the point, FlowtingLength 2 admits two digits, so 7 is refused. A letter is
            ' refused at any place.
            Assert.True(t.Key("."c) And t.Key("5"c) And t.Key("6"c))
            Assert.False(t.Key("7"c))
            Assert.False(t.Key("x"c))
            Assert.Equal("123.56", t.Text)
            ' The value 1234.5 has four integer digits, but setting Value still formats it:
            ' "#,##0.00" gives "1,234.50", and the unit follows after a space.
            t.Value = 1234.5
            Assert.Equal("1,234.50 kg", t.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EcMaskText_gives_filled_places_and_raises_Change()
        Using f As New Form, t As New マスク入力
            Dim changes As Integer = 0
            AddHandler t.Change, Sub(s, e) changes += 1
            t.Mask = "####/##/##"
            f.Controls.Add(t)
            ' Every # place shows as "_" and the slashes stay.
            Assert.Equal("____/__/__", t.Text)
            t.SelectionStart = 0
            ' Typed from the start, "2026" fills the year and the caret passes over "/", so the 1
            ' lands in the first month place.
            For Each c As Char In "20261"
                t.Key(c)
            Next
            t.Key("a"c)
            Assert.Equal("2026/1_/__", t.Text)
            Assert.Equal("20261", t.UnformatedText)
            ' The refused "a" raised no Change, so the count is one per accepted digit: five.
            Assert.Equal(5, changes)
        End Using
    End Sub

End Class
