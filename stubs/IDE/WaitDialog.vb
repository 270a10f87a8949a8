' Stand-in for IDE.WaitDialog: the modeless progress dialog that BRIMEFEN shows during long jobs
' (label building, analyses, the JEMAI import). The callers set the messages and move the bar by hand,
' then call Application.DoEvents themselves.
Namespace IDE
    Public Class WaitDialog
        Inherits Form

        Private lblMain As New Label
        Private lblSub As New Label
        Private lblProgress As New Label
        Private bar As New ProgressBar
        Public btnCancel As New Button
        Private mValue As Integer

        Public Sub New()
            Text = "処理中"
            FormBorderStyle = FormBorderStyle.FixedDialog
            ControlBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(420, 150)
            lblMain.SetBounds(12, 10, 396, 20)
            lblSub.SetBounds(12, 34, 396, 20)
            bar.SetBounds(12, 60, 396, 20)
            lblProgress.SetBounds(12, 86, 396, 20)
            btnCancel.SetBounds(320, 114, 88, 26)
            btnCancel.Text = "キャンセル"
            Controls.AddRange(New Control() {lblMain, lblSub, bar, lblProgress, btnCancel})
        End Sub

        Public Property MainMsg() As String
            Get
                Return lblMain.Text
            End Get
            Set(ByVal value As String)
                lblMain.Text = value
                lblMain.Refresh()
            End Set
        End Property

        Public Property SubMsg() As String
            Get
                Return lblSub.Text
            End Get
            Set(ByVal value As String)
                lblSub.Text = value
                lblSub.Refresh()
            End Set
        End Property

        Public Property ProgressMsg() As String
            Get
                Return lblProgress.Text
            End Get
            Set(ByVal value As String)
                lblProgress.Text = value
                lblProgress.Refresh()
            End Set
        End Property

        Public Property ProgressMin() As Integer
            Get
                Return bar.Minimum
            End Get
            Set(ByVal value As Integer)
                bar.Minimum = value
                ShowValue()
            End Set
        End Property

        Public Property ProgressMax() As Integer
            Get
                Return bar.Maximum
            End Get
            Set(ByVal value As Integer)
                bar.Maximum = value
                ShowValue()
            End Set
        End Property

        Public Property ProgressStep() As Integer
            Get
                Return bar.Step
            End Get
            Set(ByVal value As Integer)
                bar.Step = value
            End Set
        End Property

        ' Callers count past ProgressMax: the value is kept as given and the bar shows it clamped.
        Public Property ProgressValue() As Integer
            Get
                Return mValue
            End Get
            Set(ByVal value As Integer)
                mValue = value
                ShowValue()
            End Set
        End Property

        Private Sub ShowValue()
            bar.Value = Math.Max(bar.Minimum, Math.Min(bar.Maximum, mValue))
            bar.Refresh()
        End Sub
    End Class
End Namespace
