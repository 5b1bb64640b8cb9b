''' <summary>
''' 処理中ダイアログ
''' </summary>
Public Class WaitingDialog

    ''' <summary>
    ''' The action name is put in front of the label's designer text, so the message reads as the
    ''' action followed by that suffix.
    ''' </summary>
    Public Sub New(ByVal actionName As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.lblMessage.Text = String.Format("{0}{1}", actionName, Me.lblMessage.Text)
    End Sub

    ''' <summary>
    ''' プログレスバー　最大値
    ''' </summary>
    ''' <value>最大値</value>
    ''' <returns>最大値</returns>
    Public Property ProgressMaximum() As Integer
        Get
            ' Setting this before the form loads selects block style, while leaving it at zero
            ' makes load switch to marquee.
            Return pgbAction.Maximum
        End Get
        Set(ByVal value As Integer)
            pgbAction.Maximum = value
        End Set
    End Property

    ''' <summary>
    '''  プログレスバー　一つ増やす
    ''' </summary>
    Public Sub ProgressStep()
        ' Advances by the bar's Step value, so it is meaningful only in block mode.
        pgbAction.PerformStep()
    End Sub

    ''' <summary>
    ''' ロード
    ''' </summary>
    Private Sub WaitingDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = My.Application.Info.Title

            ' A zero maximum means no count was set, so the animated marquee is used and the
            ' maximum is set to 1000.
            If Me.pgbAction.Maximum = 0 Then
                Me.pgbAction.Style = ProgressBarStyle.Marquee
                Me.pgbAction.Maximum = 1000
            Else
                Me.pgbAction.Style = ProgressBarStyle.Blocks
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' タイマー
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick

        ' CrLf counts as two characters, so the text cycles through lengths 2 to 5, which is a
        ' line break plus up to three dots, then resets.
        If Me.lblStep.Text.Length < 5 Then
            Me.lblStep.Text &= "."
        Else
            Me.lblStep.Text = ControlChars.CrLf
        End If
    End Sub

End Class
