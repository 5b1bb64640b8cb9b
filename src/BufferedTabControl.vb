''' <summary>
''' A tab control that, outside the designer, adds the WS_EX_COMPOSITED extended style to its
''' creation parameters, so Windows paints it and its children double-buffered, which reduces
''' flicker.
''' </summary>
Public Class BufferedTabControl
    Inherits System.Windows.Forms.TabControl

    Private WS_EX_COMPOSITED As Integer = &H2000000

    Protected Overrides ReadOnly Property CreateParams() As CreateParams

        Get
            ' デザイナで表示されている時は分岐
            If (Me.DesignMode = True) Then
                ' 基本クラスのスタイルを返す
                Return MyBase.CreateParams
            End If

            '-------------------------------------------------------
            ' 拡張スタイルプロパティを取得

            Dim _cp As CreateParams = MyBase.CreateParams

            _cp.ExStyle = _cp.ExStyle Or WS_EX_COMPOSITED

            Return _cp
        End Get

    End Property

End Class
