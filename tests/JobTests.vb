Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' 各ジョブを、プログラムと同じようにフォームとメニューを通して動かす
''' </summary>
Public Class JobTests

    ' 起動: データが無ければメッセージ一つで空の画面。データがあれば三つの一覧を埋め、先頭を選んで表示する
    <Fact>
    Public Sub StartReadsSettingsAndDataAndFillsTheLists()
        Dim shown As String() = Nothing
        ' A folder holding only setting.config, so no zip files exist for this start.
        NewDataFolder()
        ' Title and count are read inside job because RunProgram closes the form afterwards.
        Dim messages As List(Of String) = RunProgram(Sub(main) shown = {main.Text, CStr(main.lstAddress1.Items.Count)})
        Assert.Equal({"SmartPostal", "0"}, shown)
        Assert.Single(messages)
        ' The only startup message names the missing zip1.csv.
        Assert.Contains("zip1.csv", messages(0))

        ImportedFolder()
        Dim lists As Object()() = Nothing
        ' The lists are copied inside job while the form is still open.
        messages = RunProgram(Sub(main) lists = {main.lstAddress1.Items.Cast(Of Object)().ToArray(),
                                                  main.lstAddress2.Items.Cast(Of Object)().ToArray(),
                                                  main.lstAddress3.Items.Cast(Of Object)().ToArray(),
                                                  New Object() {main.lstAddress1.SelectedIndex, main.lstAddress2.SelectedIndex, main.lstAddress3.SelectedIndex},
                                                  New Object() {main.txtSelectAddress.Text}})
        Assert.Empty(messages)
        ' Items are the reading's first kana, a full-width space and the name. 東京都 precedes 北海道
        ' although the sample lists 北海道 first.
        Assert.Equal({"ト　東京都", "ホ　北海道"}, lists(0))
        Assert.Equal({"チ　千代田区", "ハ　八王子市"}, lists(1))
        ' The two split 大手町 rows appear as one item. The row with a blanked reading shows two
        ' full-width spaces.
        Assert.Equal({"　　以下に掲載がない場合", "オ　大手町（１丁目）", "チ　千代田"}, lists(2))
        ' Each list starts with its first item selected.
        Assert.Equal(New Object() {0, 0, 0}, lists(3))
        ' The town is dropped because its reading is blank. The kana indent, 11, matches
        ' "〒100-0000 " with 〒 counted as two columns.
        Assert.Equal("〒100-0000 東京都千代田区" & vbCrLf & Space(11) & "ﾄｳｷｮｳﾄﾁﾖﾀﾞｸ", lists(4)(0))
    End Sub

    ' 住所選択: 都道府県を選ぶとその市区町村、市区町村を選ぶとその町域、町域を選ぶとその表示
    <Fact>
    Public Sub AddressSelectListsCitiesThenTownsThenShowsTheTown()
        ImportedFolder()
        Using main As AddressSearch = OpenMain()
            ' Selecting a prefecture refills the city list from that prefecture only.
            main.lstAddress1.SelectedIndex = main.lstAddress1.Items.IndexOf("ホ　北海道")
            Assert.Equal({"サ　札幌市中央区", "ハ　函館市"}, main.lstAddress2.Items.Cast(Of String)())
            main.lstAddress2.SelectedIndex = 1
            ' Index 1 is 函館市, which has one town.
            Assert.Equal({"ア　青柳町"}, main.lstAddress3.Items.Cast(Of String)())
            main.lstAddress2.SelectedIndex = 0
            ' Going back to 札幌市中央区 replaces the town list rather than appending to it.
            Assert.Equal({"　　以下に掲載がない場合", "ア　旭ケ丘"}, main.lstAddress3.Items.Cast(Of String)())
            main.lstAddress3.SelectedIndex = 1
            Assert.Equal("〒064-0941 北海道札幌市中央区旭ケ丘" & vbCrLf & Space(11) & "ﾎｯｶｲﾄﾞｳｻｯﾎﾟﾛｼﾁｭｳｵｳｸｱｻﾋｶﾞｵｶ", main.txtSelectAddress.Text)
        End Using
    End Sub

    ' 郵便番号検索: 入力で始まる郵便番号を一覧にし、先頭を選んで表示し、件数を出す
    <Fact>
    Public Sub ZipcodeSearchListsCodesStartingWithTheInput()
        ImportedFolder()
        Using main As AddressSearch = OpenMain()
            main.tabSearch.SelectedTab = main.tpgZipcodeSearch
            main.txtZipcode.Text = "0"
            main.btnZipcodeSearch.PerformClick()
            ' Prefix "0" matches three codes. They are listed in sample order (0600000, 0640941,
            ' 0400044), not numeric order, as zip, two spaces and names joined by single spaces.
            Assert.Equal({"0600000  北海道 札幌市中央区 以下に掲載がない場合", "0640941  北海道 札幌市中央区 旭ケ丘", "0400044  北海道 函館市 青柳町"},
                         main.lstZipcodeList.Items.Cast(Of String)())
            Assert.Equal(0, main.lstZipcodeList.SelectedIndex)
            Assert.Equal("3 件", main.lblResultCount.Text)
            ' The first hit is selected, and its blank reading drops the town from the display.
            Assert.Equal("〒060-0000 北海道札幌市中央区" & vbCrLf & Space(11) & "ﾎｯｶｲﾄﾞｳｻｯﾎﾟﾛｼﾁｭｳｵｳｸ", main.txtSelectAddress.Text)
        End Using
    End Sub

    ' 住所(漢字)検索: 都道府県名・市区町村名・町域名をつないだ住所に入力を含む行
    <Fact>
    Public Sub AddressSearchListsAddressesContainingTheInput()
        ImportedFolder()
        Using main As AddressSearch = OpenMain()
            main.tabSearch.SelectedTab = main.tpgAddressSearch
            ' "北海道函館" has no 市, yet matches because the search runs over prefecture, city and town
            ' joined into one string.
            main.txtAddress.Text = "北海道函館"
            main.btnAddressSearch.PerformClick()
            Assert.Equal({"0400044  北海道 函館市 青柳町"}, main.lstAddressList.Items.Cast(Of String)())
            Assert.Equal("1 件", main.lblResultCount.Text)
        End Using
    End Sub

    ' 住所(仮名)検索: 読みをつないだものに (半角にし、空白を除いた) 入力を含む行
    <Fact>
    Public Sub AddressKanaSearchListsReadingsContainingTheInput()
        ImportedFolder()
        Using main As AddressSearch = OpenMain()
            main.tabSearch.SelectedTab = main.tpgAddressKanaSearch
            ' Full-width katakana with a full-width and a half-width space become
            ' "ｻｯﾎﾟﾛｼﾁｭｳｵｳｸｱｻﾋ". That text spans city and town readings and lies inside the joined
            ' reading of the 旭ケ丘 row.
            main.txtAddressKana.Text = "サッポロシ　チュウオウク アサヒ"
            main.btnAddressKanaSearch.PerformClick()
            Assert.Equal({"0640941  北海道 札幌市中央区 旭ケ丘"}, main.lstAddressKanaList.Items.Cast(Of String)())
            Assert.Equal("1 件", main.lblResultCount.Text)
        End Using
    End Sub

    ' タブ切替: 住所選択では検索結果の見出しと件数を隠し、どのタブでもそのタブの選択を表示する
    <Fact>
    Public Sub TabSwitchShowsTheActiveTabsEntry()
        ImportedFolder()
        Using main As AddressSearch = OpenMain()
            ' Entry shown on the address-select tab at load, used later to check that the tab
            ' keeps it.
            Dim selectEntry As String = main.txtSelectAddress.Text
            Assert.False(main.lblResultTitle.Visible OrElse main.lblResultCount.Visible)
            main.tabSearch.SelectedTab = main.tpgZipcodeSearch
            Assert.True(main.lblResultTitle.Visible AndAlso main.lblResultCount.Visible)
            ' A search tab with no search yet shows no entry.
            Assert.Equal(String.Empty, main.txtSelectAddress.Text)
            main.txtZipcode.Text = "1920043"
            main.btnZipcodeSearch.PerformClick()
            Dim zipEntry As String = main.txtSelectAddress.Text
            Assert.StartsWith("〒192-0043 東京都八王子市暁町", zipEntry)

            main.tabSearch.SelectedTab = main.tpgAddressSelect
            Assert.False(main.lblResultTitle.Visible OrElse main.lblResultCount.Visible)
            ' Each tab restores its own last entry rather than the latest one shown.
            Assert.Equal(selectEntry, main.txtSelectAddress.Text)
            main.tabSearch.SelectedTab = main.tpgZipcodeSearch
            Assert.Equal(zipEntry, main.txtSelectAddress.Text)
            ' The result count is restored with the zip tab.
            Assert.Equal("1 件", main.lblResultCount.Text)
        End Using
    End Sub

    ' コピー: 表示中の郵便番号・住所・読みを設定どおりの形でクリップボードへ。再検索やタブ切替で表示が無ければメニューは使えない
    <Fact>
    Public Sub CopyPutsTheShownEntryOnTheClipboard()
        ImportedFolder()
        Using main As AddressSearch = OpenMain()
            main.tabSearch.SelectedTab = main.tpgZipcodeSearch
            main.txtZipcode.Text = "0640941"
            main.btnZipcodeSearch.PerformClick()
            ' Enabled is checked only after Show, since it must reflect whether an entry is shown
            ' at that moment.
            main.cmsCopy.Show(main.txtSelectAddress, Drawing.Point.Empty)
            Assert.True(main.cmsCopy.Enabled)
            main.cmsCopy.Close()
            Dim copies As New List(Of String)
            For Each item As ToolStripItem In {main.tsmiZipcodeCopy, main.tsmiAddressCopy, main.tsmiAddressKanaCopy}
                item.PerformClick()
                ' The clipboard is read right after each click, because every item overwrites it.
                copies.Add(Clipboard.GetText())
            Next
            ' The shipped settings, restored by ImportedFolder, give the 〒 and hyphen form. Copies
            ' carry no indent.
            Assert.Equal({"〒064-0941", "北海道札幌市中央区旭ケ丘", "ﾎｯｶｲﾄﾞｳｻｯﾎﾟﾛｼﾁｭｳｵｳｸｱｻﾋｶﾞｵｶ"}, copies)

            ' A code with no match clears the display, so the menu is disabled.
            main.txtZipcode.Text = "9999999"
            main.btnZipcodeSearch.PerformClick()
            main.cmsCopy.Show(main.txtSelectAddress, Drawing.Point.Empty)
            Assert.False(main.cmsCopy.Enabled)
            main.cmsCopy.Close()

            ' A tab not yet searched shows nothing, so the menu is disabled there too.
            main.tabSearch.SelectedTab = main.tpgAddressSearch
            main.cmsCopy.Show(main.txtSelectAddress, Drawing.Point.Empty)
            Assert.False(main.cmsCopy.Enabled)
            main.cmsCopy.Close()
        End Using
    End Sub

    ' インポート: メニューから KEN_ALL 形式の CSV を読み、待機画面を出して zip1〜3 を書き、完了を知らせて閉じる
    <Fact>
    Public Sub ImportWritesTheDataThatTheNextStartLists()
        Dim folder As String = NewDataFolder()
        ' The Importer is built here so WaitingShown can be checked after the menu-driven import.
        Dim importer As New Importer(WriteKenAll(folder))
        Using main As AddressSearch = OpenMain()
            ' Completion is the only message the import shows.
            Assert.Equal({"完了しました"}, Drive(Sub() main.tsmiDataImport.PerformClick(), AddressOf importer.Run))
            Assert.True(importer.WaitingShown)
            ' The open main form loaded before any data existed, and the import does not refill
            ' its lists.
            Assert.Empty(main.lstAddress1.Items)
        End Using
        Assert.True({"zip1.csv", "zip2.csv", "zip3.csv"}.All(Function(name) File.Exists(folder & name)))
        ' A fresh main form reads the new zip files.
        Using main As AddressSearch = OpenMain()
            Assert.Equal({"ト　東京都", "ホ　北海道"}, main.lstAddress1.Items.Cast(Of String)())
        End Using
    End Sub

    ' 設定: 保存した値を表示し、適用で setting.config に書いてメイン画面がすぐ従う。キャンセルでは何も変えない。データが無くても件数は失わない
    <Fact>
    Public Sub SettingAppliesAndSavesOrCancels()
        Dim settingPath As String = ImportedFolder() & "setting.config"
        ' A non-default MaxCount before opening shows that the dialog displays the saved value,
        ' not a built-in one.
        WriteSetting("MaxCount", "5")
        Using main As AddressSearch = OpenMain()
            Dim shown As Object() = Nothing
            Drive(Sub() main.tsmiSetting.PerformClick(),
                  Sub(f)
                      Dim setting As Setting = DirectCast(f, Setting)
                      shown = {setting.cboKanaFormat.SelectedIndex, setting.chkZipMark.Checked, setting.chkZipHyphen.Checked, setting.nudMaxCount.Value}
                      setting.cboKanaFormat.SelectedIndex = Define.KanaFormat.Hiragana
                      setting.chkZipMark.Checked = False
                      setting.chkZipHyphen.Checked = False
                      setting.nudMaxCount.Value = 3
                      setting.btnOK.PerformClick()
                  End Sub)
            ' nudMaxCount.Value is Decimal, hence 5D.
            Assert.Equal(New Object() {0, True, True, 5D}, shown)
            ' No 〒 and no hyphen, hiragana reading, indent 8 for "1000000 ". The open main form
            ' follows at once.
            Dim applied As String = "1000000 東京都千代田区" & vbCrLf & Space(8) & "とうきょうとちよだく"
            Assert.Equal(applied, main.txtSelectAddress.Text)
            Dim appSetting As New ApplicationSetting(settingPath)
            appSetting.Open()
            ' Values are saved as strings: the enum name, the Boolean text and the number.
            Assert.Equal({"Hiragana", "False", "False", "3"},
                         {"KanaFormat", "ZipMark", "ZipHyphen", "MaxCount"}.Select(Function(key) appSetting.GetValue("appSettings", key)))

            ' Byte snapshot, so Cancel is checked to leave the file exactly as it was.
            Dim saved As Byte() = File.ReadAllBytes(settingPath)
            Drive(Sub() main.tsmiSetting.PerformClick(),
                  Sub(f)
                      Dim setting As Setting = DirectCast(f, Setting)
                      setting.cboKanaFormat.SelectedIndex = Define.KanaFormat.KataKana
                      setting.chkZipMark.Checked = True
                      setting.btnCancel.PerformClick()
                  End Sub)
            Assert.Equal(saved, File.ReadAllBytes(settingPath))
            Assert.Equal(applied, main.txtSelectAddress.Text)
        End Using

        ' データを読む前の最初の起動で適用しても、最大表示件数は保存した値のまま
        NewDataFolder()
        ' g_addressCount is a process-wide global that earlier tests have set. Zeroing it makes
        ' this run resemble a start before any data is read.
        Define.g_addressCount = 0
        RunProgram(Sub(main) Drive(Sub() main.tsmiSetting.PerformClick(), Sub(f) DirectCast(f, Setting).btnOK.PerformClick()))
        Dim firstStart As New ApplicationSetting(Define.g_rootDirDataDirPath & "setting.config")
        firstStart.Open()
        ' OK with nothing changed must leave the fresh copy's MaxCount at 1000, not replace it
        ' with a count taken from data.
        Assert.Equal("1000", firstStart.GetValue("appSettings", "MaxCount"))
    End Sub

    ' 終了: ファイル → 終了でプログラムが閉じる
    <Fact>
    Public Sub ExitClosesTheProgram()
        ImportedFolder()
        Dim closed As Boolean
        RunProgram(Sub(main)
                       main.tsmiExit.PerformClick()
                       ' Read inside job because the form must already be disposed by the menu,
                       ' before RunProgram would close it.
                       closed = main.IsDisposed
                   End Sub)
        Assert.True(closed)
    End Sub

    ' バージョン情報: アセンブリの情報と zip1.csv の日付を表示する (shell32.dll は stubs/ の代替)
    <Fact>
    Public Sub VersionShowsAssemblyInformationAndDataDate()
        Dim folder As String = ImportedFolder()
        ' A fixed modification time makes the data-date label predictable.
        File.SetLastWriteTime(folder & "zip1.csv", New Date(2026, 3, 31, 9, 0, 0))
        Dim shown As String() = Nothing
        RunProgram(Sub(main) Drive(Sub() main.tsmiVersion.PerformClick(),
                                   Sub(f)
                                       Dim version As SystemVersion = DirectCast(f, SystemVersion)
                                       shown = {version.Text, version.lblProductName.Text, version.lblVersion.Text, version.txtDescription.Text,
                                                version.lblCopyright.Text, version.lblAddressDataVersion.Text, CStr(version.picLogo.Image IsNot Nothing)}
                                       ' OK closes the dialog so the nested Drive, and then the
                                       ' program, can finish.
                                       version.btnOK.PerformClick()
                                   End Sub))
        Dim info As Assembly = GetType(AddressSearch).Assembly
        Dim title As String = info.GetCustomAttribute(Of AssemblyTitleAttribute)().Title
        ' The window title is the assembly title followed by a full-width space. The version label
        ' prefixes the assembly version with "Ver. ".
        Assert.Equal({title & "　バージョン情報", title, "Ver. " & info.GetName().Version.ToString(),
                      info.GetCustomAttribute(Of AssemblyDescriptionAttribute)().Description,
                      info.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright,
                      "2026年3月31日 更新", "True"}, shown)
    End Sub

End Class
