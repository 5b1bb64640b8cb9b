' A Windows Forms window looks up Japanese postal addresses from three Shift-JIS CSV files, which
' it reads completely into memory when it loads. The user can find an entry by drilling down
' through three linked list boxes, or by searching for a postal code prefix, a kanji address
' substring or a kana reading substring. Each search fills a result list box and a matching
' ArrayList of raw CSV lines in the same order, so a list box index also indexes its ArrayList.
' Every selection event ends in ViewSelectedValue, which splits the chosen line, formats it
' according to the loaded settings and keeps the pieces for the copy menu. Settings and data must
' be loaded before the drill-down lists are filled, and each drill-down level reads the selected
' index of the level above it.
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Text
Public Class AddressSearch
    ''' <summary>
    ''' The view lists hold the sorted, CR-stripped lines shown in lstAddress1, lstAddress2 and
    ''' lstAddress3. Element i belongs to list box item i, which is how SetAddress2, SetAddress3 and
    ''' ViewSelectedValue map a selection back to its CSV fields.
    ''' </summary>
    Private m_viewAddressList1 As New ArrayList
    Private m_viewAddressList2 As New ArrayList
    Private m_viewAddressList3 As New ArrayList
    ''' <summary>
    ''' These hold the raw lines of zip1.csv, zip2.csv and zip3.csv, split on LF only, so lines may
    ''' still end in CR and the last element may be empty. Every reader strips CR and skips empty
    ''' lines.
    ''' </summary>
    Private m_addressData1 As New ArrayList
    Private m_addressData2 As New ArrayList
    Private m_addressData3 As New ArrayList
    ''' <summary>
    ''' These hold the raw lines that matched the last search of each kind, added in step with the
    ''' result list box items so that the list's SelectedIndex can index them.
    ''' </summary>
    Private m_resultZipcode As New ArrayList
    Private m_resultAddress As New ArrayList
    Private m_resultAddressKana As New ArrayList
    ''' <summary>
    ''' This holds the fields of the entry currently shown. It is Nothing when nothing has been
    ''' shown since the last search or tab change, and cmsCopy_Opening uses that to disable the copy
    ''' menu.
    ''' </summary>
    Private m_searchData() As String
    ''' <summary>
    ''' These display options are loaded by ReadSettingFile. They are replaced only when the Setting
    ''' dialog closes with OK.
    ''' </summary>
    Private m_kanaFormat As Define.KanaFormat
    Private m_isZipMark As Boolean 'True:〒表示 False:非表示
    Private m_isZipHyphen As Boolean 'True:###-####表示 False:#######表示
    ''' <summary>
    ''' This is the upper bound on rows in any search result list. The searches throw
    ''' OverflowException once the list already holds this many rows.
    ''' </summary>
    Private m_maxCount As Decimal
    ''' <summary>
    ''' These are the formatted strings put on the clipboard by the copy menu. ViewSelectedValue
    ''' resets them to empty each time it runs.
    ''' </summary>
    Private m_selectedZipcode As String
    Private m_selectedAddress As String
    Private m_selectedAddressKana As String

#Region " イベント処理 "
    ''' <summary>
    ''' ロード時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddressSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: options and data must be in memory before the three drill-down lists
        ' are built, and each level reads the selection of the level above. Any failure is shown
        ' in a message box, and the window stays open with whatever was loaded.
        Try
            Me.Text = My.Application.Info.Title
            'パラメータファイル読込
            ReadSettingFile()
            '住所データ読込
            ReadAddressFile()
            '住所１を設定
            SetAddress1()
            '住所２を設定
            SetAddress2()
            '住所３を設定
            SetAddress3()
            '郵便番号入力テキストにフォーカス
            Me.txtZipcode.Focus()
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 郵便番号検索ボタン クリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnZipcodeSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZipcodeSearch.Click
        ' SearchZipcode handles its own too-many-results case and rethrows other errors, which are
        ' reported here.
        Try
            '郵便番号検索処理
            SearchZipcode()
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 住所検索ボタン クリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddressSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressSearch.Click
        Try
            '住所(漢字)検索処理
            SearchAddress()
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 住所(仮名)検索ボタン クリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAddressKanaSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressKanaSearch.Click
        Try
            '住所(仮名)検索処理
            SearchAddressKana()
        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' タブ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tabSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSearch.SelectedIndexChanged
        Try
            ' The drill-down tab shows no result count, so the count labels are hidden there.
            If Me.tabSearch.SelectedTab.Equals(Me.tpgAddressSelect) Then
                '住所選択の場合は、「検索結果」表示なし
                Me.lblResultTitle.Visible = False
                Me.lblResultCount.Visible = False
            Else
                Me.lblResultTitle.Visible = True
                Me.lblResultCount.Visible = True
            End If

            ' m_searchData is cleared so the copy menu stays disabled if the newly selected tab
            ' has no selected row. ViewSelectedValue sets it again when it finds one.
            Me.m_searchData = Nothing

            '住所を設定
            ViewSelectedValue()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " 住所選択 イベント "
    ''' <summary>
    ''' 住所1 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAddress1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress1.SelectedIndexChanged
        ' SetAddress2 ends by setting lstAddress2.SelectedIndex, which raises
        ' lstAddress2_SelectedIndexChanged and so SetAddress3, and that in turn shows the entry.
        ' One click here therefore refreshes every lower level.
        Try
            '住所２を設定
            SetAddress2()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 住所２ 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAddress2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress2.SelectedIndexChanged
        Try
            '住所３を設定
            SetAddress3()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 住所３ 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAddress3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress3.SelectedIndexChanged
        Try
            '住所を設定
            ViewSelectedValue()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " 郵便番号検索 イベント "
    ''' <summary>
    ''' 郵便番号データ 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstZipcodeList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstZipcodeList.SelectedIndexChanged
        Try
            '住所を設定
            ViewSelectedValue()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " 住所検索 イベント "
    ''' <summary>
    ''' 住所(漢字)データ 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAddressList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddressList.SelectedIndexChanged
        Try
            '住所を設定
            ViewSelectedValue()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " 住所(仮名)検索 イベント "
    ''' <summary>
    ''' 住所(仮名)データ 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstAddressKanaList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddressKanaList.SelectedIndexChanged
        Try
            '住所を設定
            ViewSelectedValue()

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " クリップボードへコピー "
    ''' <summary>
    ''' コピーコンテキストメニュー 表示イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmsCopy_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsCopy.Opening
        ' m_searchData is set only while an entry is shown.
        Me.cmsCopy.Enabled = (Not Me.m_searchData Is Nothing)
    End Sub

    ''' <summary>
    ''' コピーメニュー 郵便番号選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiZipcodeCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiZipcodeCopy.Click
        Try
            ' Passing True keeps the text on the clipboard after the application exits. The zip
            ' code includes the mark and hyphen if the options added them.
            System.Windows.Forms.Clipboard.SetDataObject(Me.m_selectedZipcode, True)

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' コピーメニュー 住所(漢字)選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiAddressCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddressCopy.Click
        Try
            System.Windows.Forms.Clipboard.SetDataObject(Me.m_selectedAddress, True)

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' コピーメニュー 住所(仮名)選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiAddressKanaCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddressKanaCopy.Click
        Try
            System.Windows.Forms.Clipboard.SetDataObject(Me.m_selectedAddressKana, True)

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " オプション メニューオプション イベント "
    ''' <summary>
    ''' インポート 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDataImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDataImport.Click
        Try
            ' This form reads the data files only in its Load handler, so nothing here refreshes
            ' m_addressData after the import dialog closes.
            Using dataImpFrm As New DataImport
                dataImpFrm.ShowDialog()
            End Using

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 設定 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSetting.Click
        Try
            Using settingFrm As New Setting
                With settingFrm
                    ' The options are copied only on OK. ViewSelectedValue runs either way, so the
                    ' shown entry is reformatted with the current options.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.m_kanaFormat = .KanaFormat
                        Me.m_isZipMark = .IsZipMark
                        Me.m_isZipHyphen = .IsZipHyphen
                        Me.m_maxCount = .MaxCount
                    End If
                    '半角・全角を設定
                    ViewSelectedValue()
                End With
            End Using

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " ファイル メニューバー イベント "
    ''' <summary>
    ''' 終了 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExit.Click
        Me.Close()
    End Sub

#End Region

#Region " ヘルプ メニューバー イベント "
    ''' <summary>
    ''' 郵便局ホームページ 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHP.Click
        Try
            ' Process.Start opens the address in the default browser. If no handler is available,
            ' the exception is shown by the Catch below.
            System.Diagnostics.Process.Start("http://www.post.japanpost.jp/index.html")

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 住所郵便番号データ ダウンロード 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiAddressDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddressDownload.Click
        Try
            System.Diagnostics.Process.Start("http://www.post.japanpost.jp/zipcode/dl/oogaki.html")

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報 選択時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiVersion.Click
        Try
            Using versionFrm As New SystemVersion
                versionFrm.ShowDialog()
            End Using

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

#Region " メソッド "
#Region " 系統 "
    ''' <summary>パラメータファイルの読込</summary>
    ''' <remarks></remarks>
    Private Sub ReadSettingFile()
        ' The variable is declared outside Try so that Finally can close and dispose it even when
        ' the constructor, Open or a GetValue call fails.
        Dim appSetting As ApplicationSetting = Nothing

        Try
            ' The directory path is joined directly to the file name, so
            ' Define.g_rootDirDataDirPath must end with a path separator.
            Dim settingFilePath As String = String.Format("{0}setting.config", Define.g_rootDirDataDirPath)

            appSetting = New ApplicationSetting(settingFilePath)
            appSetting.Open()

            '--------------------------------------------------------
            '全角・半角フォーマットの取得
            '--------------------------------------------------------
            Me.m_kanaFormat = System.Enum.Parse(GetType(Define.KanaFormat), appSetting.GetValue("appSettings", "KanaFormat"))
            ' Assignment converts the returned values to Boolean and Decimal. A value that cannot
            ' be converted throws, and the exception reaches the Load handler after Finally has
            ' closed the file.
            Me.m_isZipMark = appSetting.GetValue("appSettings", "ZipMark")
            Me.m_isZipHyphen = appSetting.GetValue("appSettings", "ZipHyphen")
            '最大件数を取得
            Me.m_maxCount = appSetting.GetValue("appSettings", "MaxCount")

        Catch exp As Exception
            ' Throw without an argument keeps the original stack trace, and Finally still runs.
            Throw

        Finally
            If Not appSetting Is Nothing Then
                appSetting.Close()
                appSetting.Dispose()
                appSetting = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 住所データ読込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadAddressFile()
        Try
            ' Each file is read whole with the Shift-JIS encoding. A missing file throws out to
            ' the Load handler, leaving the later files unread.
            Dim addressFilePath As String = String.Format("{0}zip1.csv", Define.g_rootDirDataDirPath)

            '-----------------------------------------------------------------
            ' 住所データ1 (日本の地域割1)
            '-----------------------------------------------------------------
            Using objStream As New StreamReader(addressFilePath, Encoding.GetEncoding("Shift-jis"))
                ' AddRange appends to what the list already holds, so calling this method a second
                ' time would duplicate every row. Splitting on LF alone keeps the CR of CRLF line
                ' endings, and a final newline produces an empty last element.
                Me.m_addressData1.AddRange(objStream.ReadToEnd().Split(New Char() {ControlChars.Lf}))
                objStream.Close()
            End Using

            '-----------------------------------------------------------------
            ' 住所データ2 (都道府県名>>市区町村名)
            '-----------------------------------------------------------------
            addressFilePath = String.Format("{0}zip2.csv", Define.g_rootDirDataDirPath)
            Using objStream As New StreamReader(addressFilePath, Encoding.GetEncoding("Shift-jis"))
                Me.m_addressData2.AddRange(objStream.ReadToEnd().Split(New Char() {ControlChars.Lf}))
                objStream.Close()
            End Using

            '-----------------------------------------------------------------
            ' 住所データ3 (都道府県名>>市区町村名>>町域名)
            '-----------------------------------------------------------------
            addressFilePath = String.Format("{0}zip3.csv", Define.g_rootDirDataDirPath)
            Using objStream As New StreamReader(addressFilePath, Encoding.GetEncoding("Shift-jis"))
                ' The total count below is taken from the raw split, so it includes an empty
                ' trailing element if zip3.csv ends with a newline.
                Me.m_addressData3.AddRange(objStream.ReadToEnd().Split(New Char() {ControlChars.Lf}))
                objStream.Close()
            End Using

            '-----------------------------------------------------------------
            ' 住所総件数
            '-----------------------------------------------------------------
            Define.g_addressCount = Me.m_addressData3.Count

        Catch exp As Exception
            Throw

        End Try

    End Sub
#End Region

#Region " 住所選択 "
    ''' <summary>
    ''' 住所１ 表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAddress1()
        Dim value As String
        Dim splitValue() As String
        Dim before As String = String.Empty
        Dim after As String = String.Empty
        Try
            '対象の一覧をクリア
            Me.lstAddress1.BeginUpdate()
            ' The list box and its view list are cleared together to keep their indexes aligned.
            Me.lstAddress1.Items.Clear()
            Me.m_viewAddressList1.Clear()

            ' Only non-empty lines are kept, with CR removed, so the later Split sees clean last
            ' fields.
            For Each value In Me.m_addressData1
                If Not value = String.Empty Then
                    Me.m_viewAddressList1.Add(value.Replace(ControlChars.Cr, String.Empty))
                End If
            Next

            '都道府県コード順にソートする
            Me.m_viewAddressList1.Sort()

            For Each value In Me.m_viewAddressList1
                If Not value = String.Empty Then
                    ' Field 1 is the display name, and fields 2 and 3 are read later by
                    ' SetAddress2 as a line range. Every row needs a non-empty field 0 here, or
                    ' Substring throws.
                    splitValue = value.Split(",")
                    after = StrConv(splitValue(0).Substring(0, 1), VbStrConv.Wide, 0)
                    If Not before = after Then
                        before = after
                    Else
                        after = "　"
                    End If
                    ' After the loop, setting SelectedIndex to 0 raises
                    ' lstAddress1_SelectedIndexChanged and so SetAddress2. If no rows were added,
                    ' that assignment throws because index 0 does not exist.
                    Me.lstAddress1.Items.Add(String.Format("{0}　{1}", after, splitValue(1)))
                End If
            Next

            '都道府県選択リストの初期選択状態にする
            Me.lstAddress1.SelectedIndex = 0
        Catch exp As Exception
            Throw
        Finally
            ' EndUpdate is in Finally so the list repaints even when an exception is rethrown.
            Me.lstAddress1.EndUpdate()
            splitValue = Nothing

            'メモリ解放（本処理にて、数回の処理て、かなりのメモリを消費する）
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' 住所２ 表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAddress2()
        Dim value As String
        Dim splitValue() As String
        ' count is the 1-based position of a line among the non-empty lines of zip2.csv. Empty
        ' lines do not advance it.
        Dim count As Integer = 1
        Dim minNo As Integer
        Dim maxNo As Integer
        Dim before As String = String.Empty
        Dim after As String = "　"
        Dim selectValue() As String
        Try
            '対象の一覧をクリア
            Me.lstAddress2.BeginUpdate()
            ' Level 3 is cleared here as well, so it never shows children of the previous level-2
            ' choice while level 2 is rebuilt.
            Me.lstAddress3.BeginUpdate()
            selectValue = Me.m_viewAddressList1(Me.lstAddress1.SelectedIndex).ToString.Split(",")
            ' String-to-Integer conversion happens on assignment, so a non-numeric range field
            ' throws.
            minNo = selectValue(2)
            maxNo = selectValue(3)
            Me.lstAddress2.Items.Clear()
            Me.lstAddress3.Items.Clear()
            Me.m_viewAddressList2.Clear()
            Me.m_viewAddressList3.Clear()
            For Each value In Me.m_addressData2
                If Not value = String.Empty Then
                    ' The early exit relies on each group's lines being contiguous in the file, in
                    ' the order the ranges assume.
                    If maxNo < count Then
                        Exit For
                    End If
                    If minNo <= count Then
                        Me.m_viewAddressList2.Add(value.Replace(ControlChars.Cr, String.Empty))
                    End If
                    count += 1
                End If
            Next

            '市区町村コード順にソートする
            Me.m_viewAddressList2.Sort()

            '先頭文字と直前の先頭文字が異なっていた場合、表示
            '先頭が同一の場合、先頭一覧は全角空白とする（ただし、選択時は戻り値がなし）
            For Each value In Me.m_viewAddressList2
                ' Rows here come only from non-empty lines, so there is no empty check. Each row
                ' still needs a non-empty field 0 and at least two fields.
                splitValue = value.Split(",")
                after = Strings.StrConv(splitValue(0).Substring(0, 1), VbStrConv.Wide, 0)
                If Not before = after Then
                    before = after
                Else
                    after = "　"
                End If
                ' This uses the same grouping as SetAddress1: the index letter appears only on the
                ' first row of each run. Setting SelectedIndex to 0 afterwards raises
                ' lstAddress2_SelectedIndexChanged and so SetAddress3.
                Me.lstAddress2.Items.Add(String.Format("{0}　{1}", after, splitValue(1)))
            Next

            '市区町村選択リストの初期選択状態にする
            Me.lstAddress2.SelectedIndex = 0
        Catch exp As Exception
            Throw
        Finally
            ' Both lists began an update above, so both end it here, even on failure.
            Me.lstAddress2.EndUpdate()
            Me.lstAddress3.EndUpdate()
            splitValue = Nothing
            selectValue = Nothing

            '住所１でリスト更新で処理時間を要する場合があるため
            'メモリ解放（本処理にて、数回の処理て、かなりのメモリを消費する）
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' 住所３ 表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAddress3()
        Dim value As String
        Dim splitValue() As String
        ' This uses the same 1-based range scheme as SetAddress2, applied to zip3.csv with fields
        ' 2 and 3 of the selected level-2 row.
        Dim count As Integer = 1
        Dim minNo As Integer
        Dim maxNo As Integer
        Dim before As String = String.Empty
        Dim after As String = "　"
        Dim selectValue() As String
        Try
            '対象の一覧をクリア
            Me.lstAddress3.BeginUpdate()
            ' A SelectedIndex of -1 on lstAddress2 makes the ArrayList indexer throw.
            selectValue = Me.m_viewAddressList2(Me.lstAddress2.SelectedIndex).ToString.Split(",")
            minNo = selectValue(2)
            maxNo = selectValue(3)
            Me.lstAddress3.Items.Clear()
            Me.m_viewAddressList3.Clear()
            For Each value In Me.m_addressData3
                If Not value = String.Empty Then
                    If maxNo < count Then
                        Exit For
                    End If
                    If minNo <= count Then
                        Me.m_viewAddressList3.Add(value.Replace(ControlChars.Cr, String.Empty))
                    End If
                    count += 1
                End If
            Next

            '町域コード順にソートする
            Me.m_viewAddressList3.Sort()

            '先頭文字と直前の先頭文字が異なっていた場合、表示
            '先頭が同一の場合、先頭一覧は全角空白とする（ただし、選択時は戻り値がなし）
            For Each value In Me.m_viewAddressList3
                splitValue = value.Split(",")
                ' A row with an empty field 0 skips the grouping step and reuses whatever prefix
                ' the previous row displayed. The first row starts from a full-width space.
                If Not splitValue(0).Equals(String.Empty) Then
                    after = Strings.StrConv(splitValue(0).Substring(0, 1), VbStrConv.Wide, 0)
                    If Not before = after Then
                        before = after
                    Else
                        after = "　"
                    End If
                End If
                ' Field 4 is the name shown at this level. Setting SelectedIndex to 0 afterwards
                ' raises lstAddress3_SelectedIndexChanged, which calls ViewSelectedValue to show
                ' the entry.
                Me.lstAddress3.Items.Add(String.Format("{0}　{1}", after, splitValue(4)))
            Next

            '町域名選択リストの初期選択状態にする
            Me.lstAddress3.SelectedIndex = 0

        Catch exp As Exception
        Finally
            Me.lstAddress3.EndUpdate()
            selectValue = Nothing

            '住所１でリスト更新で処理時間を要する場合があるため
            'メモリ解放（本処理にて、数回の処理て、かなりのメモリを消費する）
            GC.Collect()
        End Try
    End Sub

#End Region

#Region " 郵便番号検索 "
    ''' <summary>
    ''' 郵便番号検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchZipcode()
        Dim searchValue() As String = Nothing
        Try
            ' StrConv Narrow turns full-width digits and hyphen into half-width before the hyphens
            ' are removed, so "１２３-４５" becomes the prefix "12345".
            Me.Cursor = Cursors.WaitCursor

            '検索条件取得
            '検索は半角に限定
            Dim zipCode As String = Strings.StrConv(Me.txtZipcode.Text.Trim, VbStrConv.Narrow, 0).Replace("-", String.Empty)

            '対象の一覧をクリア
            Me.lstZipcodeList.BeginUpdate()
            ' The old results, the shown entry and m_searchData are cleared together so that no
            ' stale selection can be copied.
            Me.lstZipcodeList.Items.Clear()
            Me.txtSelectAddress.Clear()
            Me.m_searchData = Nothing
            Me.m_resultZipcode.Clear()

            Dim value As String
            ' Every search scans all lines of zip3.csv in file order.
            For Each value In Me.m_addressData3
                If Not value = String.Empty Then
                    value = value.Replace(ControlChars.Cr, String.Empty)
                    ' Once the list holds m_maxCount rows, the next non-empty line throws whether
                    ' or not it would match. The rows added so far stay in the list, and with
                    ' m_maxCount 0 the first line throws.
                    If Me.m_maxCount < Me.lstZipcodeList.Items.Count + 1 Then
                        Throw New OverflowException(String.Format("検索結果が多すぎます{0}条件を絞り込んで再度検索してください", ControlChars.CrLf))
                    End If
                    searchValue = value.Split(",")

                    ' Field 1 is the postal code. An empty query is a prefix of every code, so it
                    ' matches every line up to the limit.
                    If searchValue(1).StartsWith(zipCode) Then
                        Me.lstZipcodeList.Items.Add(String.Format("{0}  {1} {2} {3}", searchValue(1), searchValue(2), searchValue(3), searchValue(4)))
                        Me.m_resultZipcode.Add(value)
                    End If
                End If
            Next
            ' Selecting the first row raises lstZipcodeList_SelectedIndexChanged, which shows that
            ' entry. After an overflow this step is skipped, so no row is selected.
            If 0 < Me.lstZipcodeList.Items.Count Then
                Me.lstZipcodeList.SelectedIndex = 0
            End If

        Catch overflow As OverflowException
            ' Too many results produces a warning rather than an error, and the partial list stays
            ' visible.
            System.Windows.Forms.MessageBox.Show(overflow.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch exp As Exception
            Throw

        Finally
            searchValue = Nothing
            Me.lstZipcodeList.EndUpdate()
            ' The count label is updated in Finally, so it shows the partial count after an
            ' overflow.
            Me.lblResultCount.Text = String.Format("{0} 件", Me.lstZipcodeList.Items.Count.ToString("###,##0"))
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " 住所検索 "
    ''' <summary>
    ''' 住所検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchAddress()
        Dim searchValue() As String = Nothing
        Dim address As String
        Dim value As String
        Try
            ' StrConv Wide turns half-width input, spaces included, into full-width, and all
            ' full-width spaces are then removed, so spaces never take part in the match.
            Me.Cursor = Cursors.WaitCursor

            '検索条件取得
            'カタカナは全角に限定
            Dim searchAddress As String = Strings.StrConv(Me.txtAddress.Text.Trim, VbStrConv.Wide, 0).Replace("　", String.Empty)

            '対象の一覧をクリア
            Me.lstAddressList.BeginUpdate()
            ' Clearing m_searchData here disables the copy menu until a result is selected.
            Me.lstAddressList.Items.Clear()
            Me.txtSelectAddress.Clear()
            Me.m_searchData = Nothing
            Me.m_resultAddress.Clear()

            For Each value In Me.m_addressData3
                If Not value = String.Empty Then
                    value = value.Replace(ControlChars.Cr, String.Empty)
                    If Me.m_maxCount < Me.lstAddressList.Items.Count + 1 Then
                        Throw New OverflowException(String.Format("検索結果が多すぎます{0}条件を絞り込んで再度検索してください", ControlChars.CrLf))
                    End If
                    searchValue = value.Split(",")
                    ' Fields 2, 3 and 4 are joined with no separator, so a query can span a field
                    ' boundary. For example, fields "xA", "By" and "z" match the query "AB". An
                    ' empty query matches every line.
                    address = String.Format("{0}{1}{2}", searchValue(2), searchValue(3), searchValue(4))
                    If -1 < address.IndexOf(searchAddress) Then
                        Me.lstAddressList.Items.Add(String.Format("{0}  {1} {2} {3}", searchValue(1), searchValue(2), searchValue(3), searchValue(4)))
                        ' The raw line is stored at the same index as the list item, which
                        ' ViewSelectedValue relies on.
                        Me.m_resultAddress.Add(value)
                    End If
                End If
            Next

        Catch overflow As OverflowException
            System.Windows.Forms.MessageBox.Show(overflow.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch exp As Exception
            Throw

        Finally
            searchValue = Nothing
            Me.lstAddressList.EndUpdate()
            ' Unlike the zip code search, no row is selected afterwards, so nothing is shown until
            ' the user picks one.
            Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressList.Items.Count.ToString("###,##0"))
            Me.Cursor = Cursors.Default

        End Try
    End Sub

#End Region

#Region " 住所検索(仮名) "
    ''' <summary>
    ''' 住所(仮名)検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchAddressKana()
        Dim searchValue() As String = Nothing
        Dim address As String
        Dim value As String
        Try
            ' StrConv Narrow turns the input into half-width, and the half-width spaces are then
            ' removed, so the query is compared without spaces.
            Me.Cursor = Cursors.WaitCursor

            '検索条件取得
            'カタカナは半角に限定
            Dim searchAddress As String = Strings.StrConv(Me.txtAddressKana.Text.Trim, VbStrConv.Narrow, 0).Replace(" ", String.Empty)

            '対象の一覧をクリア
            Me.lstAddressKanaList.BeginUpdate()
            Me.lstAddressKanaList.Items.Clear()
            Me.txtSelectAddress.Clear()
            Me.m_searchData = Nothing
            Me.m_resultAddressKana.Clear()

            For Each value In Me.m_addressData3
                If Not value = String.Empty Then
                    value = value.Replace(ControlChars.Cr, String.Empty)
                    If Me.m_maxCount < Me.lstAddressKanaList.Items.Count + 1 Then
                        Throw New OverflowException(String.Format("検索結果が多すぎます{0}条件を絞り込んで再度検索してください", ControlChars.CrLf))
                    End If
                    searchValue = value.Split(",")
                    ' The reading match runs over fields 5, 6 and 0 joined in that order, which
                    ' matches how ViewSelectedValue builds the displayed reading.
                    address = String.Format("{0}{1}{2}", searchValue(5), searchValue(6), searchValue(0))
                    If -1 < address.IndexOf(searchAddress) Then
                        Me.lstAddressKanaList.Items.Add(String.Format("{0}  {1} {2} {3}", searchValue(1), searchValue(2), searchValue(3), searchValue(4)))
                        ' The raw line is stored at the same index as the list item, keeping
                        ' m_resultAddressKana aligned with lstAddressKanaList.
                        Me.m_resultAddressKana.Add(value)
                    End If
                End If
            Next

        Catch overflow As OverflowException
            System.Windows.Forms.MessageBox.Show(overflow.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch exp As Exception
            Throw

        Finally
            searchValue = Nothing
            Me.lstAddressKanaList.EndUpdate()
            ' As with the kanji search, no row is selected after the search, and the count
            ' reflects any partial result.
            Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressKanaList.Items.Count.ToString("###,##0"))
            Me.Cursor = Cursors.Default

        End Try
    End Sub

#End Region

#Region " 選択住所表示 "
    ''' <summary>
    ''' 住所表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ViewSelectedValue()
        ' This holds the run of spaces that indents the kana line under the address in
        ' txtSelectAddress.
        Dim zipcodeCopyArea As String   '郵便番号と住所のコピー用の間
        Dim value As String = String.Empty
        Try
            ' The outputs are reset first, so an unselected list leaves an empty display and empty
            ' copy strings. m_searchData is left as it was, and callers clear it beforehand.
            Me.txtSelectAddress.Clear()
            Me.m_selectedZipcode = String.Empty
            Me.m_selectedAddress = String.Empty
            Me.m_selectedAddressKana = String.Empty

            'アクティブ状態のタブにより、選択状態を判定
            If Me.tabSearch.SelectedTab.Equals(Me.tpgAddressSelect) Then
                '住所選択
                If -1 < Me.lstAddress3.SelectedIndex Then
                    ' Each tab reads from the ArrayList that belongs to its own list box, using
                    ' the same index.
                    value = Me.m_viewAddressList3(Me.lstAddress3.SelectedIndex).ToString
                End If
            ElseIf Me.tabSearch.SelectedTab.Equals(Me.tpgZipcodeSearch) Then
                '郵便番号検索
                If -1 < Me.lstZipcodeList.SelectedIndex Then
                    ' Each search tab also refreshes the shared count label and moves focus back
                    ' to its query box.
                    value = Me.m_resultZipcode(Me.lstZipcodeList.SelectedIndex).ToString
                End If
                '件数設定
                Me.lblResultCount.Text = String.Format("{0} 件", Me.lstZipcodeList.Items.Count.ToString("###,##0"))

                '検索条件入力のテキストにフォーカス
                Me.txtZipcode.Focus()
            ElseIf Me.tabSearch.SelectedTab.Equals(Me.tpgAddressSearch) Then
                '住所(漢字)検索
                If -1 < Me.lstAddressList.SelectedIndex Then
                    value = Me.m_resultAddress(Me.lstAddressList.SelectedIndex).ToString
                End If
                '件数設定
                Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressList.Items.Count.ToString("###,##0"))

                '検索条件入力のテキストにフォーカス
                Me.txtAddress.Focus()
            ElseIf Me.tabSearch.SelectedTab.Equals(Me.tpgAddressKanaSearch) Then
                '住所(仮名)検索
                If -1 < Me.lstAddressKanaList.SelectedIndex Then
                    value = Me.m_resultAddressKana(Me.lstAddressKanaList.SelectedIndex).ToString
                End If
                '件数設定 
                Me.lblResultCount.Text = String.Format("{0} 件", Me.lstAddressKanaList.Items.Count.ToString("###,##0"))

                '検索条件入力のテキストにフォーカス 
                Me.txtAddressKana.Focus()
            End If

            ' With no selection, value stays empty and nothing below runs.
            If Not value = String.Empty Then
                Me.m_selectedZipcode = String.Empty
                Me.m_selectedAddress = String.Empty
                Me.m_selectedAddressKana = String.Empty
                '検索時、値に改行が含まれているため削除する（郵便局が配布したCSVに不要な改行が含まれる）
                '改行コードを削除してから、分割
                Me.m_searchData = value.Replace(ControlChars.Cr, String.Empty).Split(",")
                '  0: 郵便局のよみがな（市区町村名>>町域名を連結したもの）
                '  1: 郵便番号
                '  2: 都道府県名（漢字）
                '  3: 市区町村名（漢字）
                '  4: 町域名（漢字）
                '  5: 都道府県名（フリガナ）
                '  6: 市区町村名（フリガナ）
                If Me.m_searchData(0).Equals(String.Empty) Then
                    ' When field 0 is empty, field 4 is blanked so that it is left out of the
                    ' address. Every line needs at least seven fields, or the indexing below
                    ' throws.
                    Me.m_searchData(4) = String.Empty
                End If
                Me.m_selectedZipcode = Me.m_searchData(1)
                If Me.m_isZipHyphen Then
                    ' Insert(3, "-") turns "1234567" into "123-4567". The code needs at least
                    ' three characters.
                    Me.m_selectedZipcode = Me.m_selectedZipcode.Insert(3, "-")
                End If
                If Me.m_isZipMark Then
                    ' With both options on, the result is "〒123-4567".
                    Me.m_selectedZipcode = String.Format("〒{0}", Me.m_selectedZipcode)
                End If
                ' The padding is the zip code's Shift-JIS byte count plus one, for the space
                ' before the address. For example, "〒123-4567" is 2 + 8 = 10 bytes, giving 11
                ' spaces. Without options, "1234567" gives 8 spaces, so the kana starts under the
                ' address where a full-width character takes two columns.
                Me.m_selectedAddress = String.Format("{0}{1}{2}", Me.m_searchData(2), Me.m_searchData(3), Me.m_searchData(4))
                '郵便番号と住所のコピー用間スペースを生成
                zipcodeCopyArea = String.Empty.PadRight(Encoding.GetEncoding("shift-jis").GetByteCount(Me.m_selectedZipcode) + 1, " "c)
                Me.m_selectedAddressKana = String.Format("{0}{1}{2}", Me.m_searchData(5), Me.m_searchData(6), Me.m_searchData(0))
                ' Half-width output converts to katakana first and then narrows. The other two
                ' formats widen first and then convert the kana type. Any other format value
                ' leaves the reading as it is in the data.
                Select Case Me.m_kanaFormat
                    Case Define.KanaFormat.KataKanaHalf
                        Me.m_selectedAddressKana = Strings.StrConv(Strings.StrConv(Me.m_selectedAddressKana, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0)
                    Case Define.KanaFormat.KataKana
                        Me.m_selectedAddressKana = Strings.StrConv(Strings.StrConv(Me.m_selectedAddressKana, VbStrConv.Wide, 0), VbStrConv.Katakana, 0)
                    Case Define.KanaFormat.Hiragana
                        Me.m_selectedAddressKana = Strings.StrConv(Strings.StrConv(Me.m_selectedAddressKana, VbStrConv.Wide, 0), VbStrConv.Hiragana, 0)
                End Select
                ' The text is laid out as the zip code, a space and the address, then a new line
                ' with the padding and the reading.
                Me.txtSelectAddress.Text = String.Format("{0} {1}{2}{3}{4}", _
                                                         Me.m_selectedZipcode, _
                                                         Me.m_selectedAddress, _
                                                         ControlChars.CrLf, _
                                                         zipcodeCopyArea, _
                                                         Me.m_selectedAddressKana)
            End If
        Catch exp As Exception
            ' Errors go back to the calling event handler, which reports them in a message box.
            Throw
        End Try
    End Sub

#End Region

#End Region

End Class
