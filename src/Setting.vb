''' <summary>
''' A modal settings dialog that loads four options from setting.config in the data directory into
''' its controls and, when OK is clicked, writes them back. Callers use the overloaded ShowDialog,
''' which returns m_result instead of the base result, then read the read-only properties. m_result
''' stays Cancel unless OK is clicked, and it is set to OK before the write, so a failed save still
''' returns OK.
''' </summary>
Public Class Setting

    ' 処理結果
    Private m_result As DialogResult = Windows.Forms.DialogResult.Cancel
    
    ' カナコード
    Public ReadOnly Property KanaFormat() As Define.KanaFormat
        Get
            ' The combo's item order must match the enum's numeric values, since SelectedIndex is
            ' cast directly; with nothing selected, -1 is cast.
            Return CType(cboKanaFormat.SelectedIndex, Define.KanaFormat)
        End Get
    End Property

    ' 郵便番号追加
    Public ReadOnly Property IsZipMark() As Boolean
        Get
            Return chkZipMark.Checked
        End Get
    End Property

    ' 郵便番号ハイフン追加
    Public ReadOnly Property IsZipHyphen() As Boolean
        Get
            Return chkZipHyphen.Checked
        End Get
    End Property

    ' 最大表示数
    Public ReadOnly Property MaxCount() As Decimal
        Get
            Return nudMaxCount.Value
        End Get
    End Property

    ' モーダルダイアログの表示
    Public Overloads Function ShowDialog() As DialogResult

        ' 呼出元のメソッドに制御を返さない
        MyBase.ShowDialog()

        ' The base dialog's own result is discarded, so closing by the window's close box returns
        ' whatever m_result holds.
        Return m_result
    End Function

    Private Sub Setting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' タイトル設定
            Me.Text = String.Format("{0}　設定", My.Application.Info.Title)

            ' A read error is only shown in a message box, and the dialog still opens with
            ' whatever values were set before the failure.
            ReadSettingFile()

        Catch ex As Exception
            ' 例外
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Set before writing, so an exception in WriteSettingFile does not change the returned
            ' result.
            m_result = DialogResult.OK

            WriteSettingFile()

        Catch ex As Exception
            ' 例外
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' In Finally, so the dialog closes whether or not saving succeeded.
            Me.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_result = DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the saved values into the controls. MaxCount is assigned while Maximum is still the
    ''' designer's 99999 and only afterwards replaced by Define.g_addressCount, once data has been
    ''' read, so a stored value outside 1..99999 throws, and a lower new Maximum pulls Value down
    ''' to it.
    ''' </summary>
    Private Sub ReadSettingFile()
        Dim appSet As ApplicationSetting = Nothing

        Try
            ' 設定ファイルパス
            Dim filePath As String = String.Format("{0}setting.config", Define.g_rootDirDataDirPath)

            ' 設定ファイル初期化(読み込み)
            appSet = New ApplicationSetting(filePath)

            ' Each key below is parsed in the text form WriteSettingFile stores: the enum name for
            ' KanaFormat, Boolean.ToString for the check boxes, and the numeric string for
            ' MaxCount, which CInt rounds to a whole number.
            appSet.Open()

            ' カナコード
            cboKanaFormat.SelectedIndex = CInt([Enum].Parse(GetType(Define.KanaFormat), appSet.GetValue("appSettings", "KanaFormat")))

            ' 郵便番号追加
            chkZipMark.Checked = CBool(appSet.GetValue("appSettings", "ZipMark"))

            ' 郵便番号ハイフン追加
            chkZipHyphen.Checked = CBool(appSet.GetValue("appSettings", "ZipHyphen"))

            ' 最大表示件数
            nudMaxCount.Value = CInt(appSet.GetValue("appSettings", "MaxCount"))

            'システムの上限値を設定します。
            If 0 < Define.g_addressCount Then
                nudMaxCount.Maximum = Define.g_addressCount
            End If
        Catch ex As Exception
            ' Rethrown so Setting_Load shows the message.
            Throw
        Finally
            ' Runs on success and failure alike, so the file is always closed and disposed once it
            ' was constructed.
            If appSet IsNot Nothing Then
                appSet.Close()
                appSet.Dispose()
                appSet = Nothing
            End If
        End Try

    End Sub

    Private Sub WriteSettingFile()
        Dim appSet As ApplicationSetting = Nothing

        Try
            ' 設定ファイルパス
            Dim filePath As String = String.Format("{0}setting.config", Define.g_rootDirDataDirPath)

            ' 設定ファイル初期化(読み込み)
            appSet = New ApplicationSetting(filePath)

            ' The file is opened and its existing content updated in place rather than rebuilt, so
            ' keys other than these four are left as they were.
            appSet.Open()

            '//////////////////////////////////////////////////////////////////
            ' 設定値更新
            '//////////////////////////////////////////////////////////////////

            ' カナコード
            appSet.UpdateValue("appSettings", "KanaFormat", CType(cboKanaFormat.SelectedIndex, Define.KanaFormat).ToString, False)

            ' 郵便番号追加
            appSet.UpdateValue("appSettings", "ZipMark", chkZipMark.Checked.ToString, False)

            ' 郵便番号ハイフン追加
            appSet.UpdateValue("appSettings", "ZipHyphen", chkZipHyphen.Checked.ToString, False)

            ' 最大表示件数
            appSet.UpdateValue("appSettings", "MaxCount", nudMaxCount.Value.ToString, False)

            '//////////////////////////////////////////////////////////////////
            ' 設定保存
            '//////////////////////////////////////////////////////////////////

            appSet.Save()

        Catch ex As Exception
            ' Rethrown so btnOK_Click shows the message before closing.
            Throw
        Finally
            If appSet IsNot Nothing Then
                appSet.Close()
                appSet.Dispose()
                appSet = Nothing
            End If
        End Try

    End Sub

    Private Sub lblZipMarkTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblZipMarkTitle.Click
        ' Clicking the caption label toggles its check box, as though the label were part of it.
        chkZipMark.Checked = Not chkZipMark.Checked
    End Sub

    Private Sub lblZipHyphenTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblZipHyphenTitle.Click
        chkZipHyphen.Checked = Not chkZipHyphen.Checked
    End Sub
End Class
