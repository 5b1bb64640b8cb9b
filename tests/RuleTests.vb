Imports System.IO
Imports System.Xml
Imports Xunit

''' <summary>
''' ジョブが拠り所とする規則と、その誤り時の動き
''' </summary>
Public Class RuleTests

    ' インポート: パスが空・ファイルが無いときは知らせて何も書かない。zip1/zip2 は範囲 (先頭行,末尾行) を持ち、
    ' 括弧で二行にまたがる町域は一行にまとめ、「ｲｶﾆｹｲｻｲｶﾞﾅｲﾊﾞｱｲ」の読みは空にして漢字名は残す
    <Fact>
    Public Sub ImportChecksThePathAndWritesRangesJoinedTownsAndBlankedReadings()
        Dim folder As String = NewDataFolder()
        ' Each Import opens its own dialog, so the two messages are collected separately and then
        ' joined.
        Dim messages As List(Of String) = Import(String.Empty)
        messages.AddRange(Import(folder & "none.csv"))
        Assert.Equal({"ファイルを指定してください", "ファイルが存在しません"}, messages)
        ' Neither failed attempt writes output.
        Assert.False(File.Exists(folder & "zip1.csv"))

        Import(WriteKenAll(folder))
        ' zip1 ranges are 1-based rows of zip2: 北海道 spans cities 1–2 and 東京都 spans 3–4.
        Assert.Equal({"ﾎｯｶｲﾄﾞｳ,北海道,1,2", "ﾄｳｷｮｳﾄ,東京都,3,4"}, ReadLines(folder & "zip1.csv"))
        ' zip2 ranges are rows of zip3 after joining. 千代田区 gets rows 4–6 because the two 大手町 lines
        ' became one.
        Assert.Equal({"ｻｯﾎﾟﾛｼﾁｭｳｵｳｸ,札幌市中央区,1,2", "ﾊｺﾀﾞﾃｼ,函館市,3,3", "ﾁﾖﾀﾞｸ,千代田区,4,6", "ﾊﾁｵｳｼﾞｼ,八王子市,7,7"},
                     ReadLines(folder & "zip2.csv"))
        ' The columns are town reading, zip, prefecture, city, town, prefecture reading, city
        ' reading. The blanked reading leaves the first field empty. The joined town concatenates
        ' both its reading and its name.
        Assert.Equal({",0600000,北海道,札幌市中央区,以下に掲載がない場合,ﾎｯｶｲﾄﾞｳ,ｻｯﾎﾟﾛｼﾁｭｳｵｳｸ",
                      "ｱｻﾋｶﾞｵｶ,0640941,北海道,札幌市中央区,旭ケ丘,ﾎｯｶｲﾄﾞｳ,ｻｯﾎﾟﾛｼﾁｭｳｵｳｸ",
                      "ｱｵﾔｷﾞﾁｮｳ,0400044,北海道,函館市,青柳町,ﾎｯｶｲﾄﾞｳ,ﾊｺﾀﾞﾃｼ",
                      ",1000000,東京都,千代田区,以下に掲載がない場合,ﾄｳｷｮｳﾄ,ﾁﾖﾀﾞｸ",
                      "ｵｵﾃﾏﾁ(1ﾁｮｳﾒ),1000004,東京都,千代田区,大手町（１丁目）,ﾄｳｷｮｳﾄ,ﾁﾖﾀﾞｸ",
                      "ﾁﾖﾀﾞ,1000001,東京都,千代田区,千代田,ﾄｳｷｮｳﾄ,ﾁﾖﾀﾞｸ",
                      "ｱｶﾂｷﾁｮｳ,1920043,東京都,八王子市,暁町,ﾄｳｷｮｳﾄ,ﾊﾁｵｳｼﾞｼ"}, ReadLines(folder & "zip3.csv"))
    End Sub

    ' 検索: 最大件数を超えると警告し、それまでの該当を件数とともに残す。郵便番号は全角数字とハイフンも受ける
    <Fact>
    Public Sub SearchStopsPastMaxCountAndTakesFullWidthZipcodes()
        ImportedFolder()
        ' With MaxCount 2, prefix "1" matches four rows (1000000, 1000004, 1000001, 1920043), so
        ' the limit is passed.
        WriteSetting("MaxCount", "2")
        Using main As AddressSearch = OpenMain()
            main.tabSearch.SelectedTab = main.tpgZipcodeSearch
            main.txtZipcode.Text = "1"
            Assert.Equal({"検索結果が多すぎます" & vbCrLf & "条件を絞り込んで再度検索してください"},
                         Drive(Sub() main.btnZipcodeSearch.PerformClick()))
            ' The first two hits in file order are kept, and the count shows the kept number, not
            ' the total.
            Assert.Equal({"1000000  東京都 千代田区 以下に掲載がない場合", "1000004  東京都 千代田区 大手町（１丁目）"},
                         main.lstZipcodeList.Items.Cast(Of String)())
            Assert.Equal("2 件", main.lblResultCount.Text)

            ' Full-width digits and a full-width hyphen are taken as 1000004.
            main.txtZipcode.Text = "１００－０００４"
            main.btnZipcodeSearch.PerformClick()
            Assert.Equal({"1000004  東京都 千代田区 大手町（１丁目）"}, main.lstZipcodeList.Items.Cast(Of String)())
        End Using
    End Sub

    ' 表示: 郵便番号の〒とハイフンは設定どおり、読みは三つの形のいずれか、読みの無い行は町域名を落とす
    <Fact>
    Public Sub ShownEntryFollowsTheSettings()
        ' Fields are kana format, zip mark, zip hyphen, zip to search, expected first line and
        ' expected kana line. Indents are 10, 9 and 8 for "〒1000004 ", "100-0004 " and "1000004 ".
        Dim cases As String()() = {
            New String() {"KataKanaHalf", "True", "False", "1000004", "〒1000004 東京都千代田区大手町（１丁目）", Space(10) & "ﾄｳｷｮｳﾄﾁﾖﾀﾞｸｵｵﾃﾏﾁ(1ﾁｮｳﾒ)"},
            New String() {"KataKana", "False", "True", "1000004", "100-0004 東京都千代田区大手町（１丁目）", Space(9) & "トウキョウトチヨダクオオテマチ（１チョウメ）"},
            New String() {"Hiragana", "False", "False", "1000004", "1000004 東京都千代田区大手町（１丁目）", Space(8) & "とうきょうとちよだくおおてまち（１ちょうめ）"},
            New String() {"Hiragana", "False", "False", "0600000", "0600000 北海道札幌市中央区", Space(8) & "ほっかいどうさっぽろしちゅうおうく"}}
        For Each c As String() In cases
            ' Restores setting.config on each pass, so one case's settings do not carry into the
            ' next.
            ImportedFolder()
            WriteSetting("KanaFormat", c(0))
            WriteSetting("ZipMark", c(1))
            WriteSetting("ZipHyphen", c(2))
            Using main As AddressSearch = OpenMain()
                main.tabSearch.SelectedTab = main.tpgZipcodeSearch
                main.txtZipcode.Text = c(3)
                main.btnZipcodeSearch.PerformClick()
                Assert.Equal(c(4) & vbCrLf & c(5), main.txtSelectAddress.Text)
            End Using
        Next
    End Sub

    ' ApplicationSetting: 無い節・キーは Nothing。UpdateValue は isAppend が True のときだけ無いキーを (節ごと) 足す。
    ' RemoveValue は空になった節も消す。Dispose の後は値の操作が ArgumentException になる
    <Fact>
    Public Sub ApplicationSettingReadsUpdatesAndRemovesValues()
        ' A temporary file lets this test write settings without touching any data folder.
        Dim settingPath As String = Path.GetTempFileName()
        File.WriteAllText(settingPath, "<configuration><appSettings><setting name=""A"" serializeAs=""String""><value>1</value></setting></appSettings></configuration>")
        Dim appSetting As New ApplicationSetting(settingPath)
        appSetting.Open()
        ' A missing section and a missing key both give Nothing rather than throwing.
        Assert.Equal({"1", Nothing, Nothing}, {appSetting.GetValue("appSettings", "A"), appSetting.GetValue("other", "A"), appSetting.GetValue("appSettings", "B")})

        appSetting.UpdateValue("appSettings", "B", "2", False)
        ' With isAppend False, updating a missing key does nothing.
        Assert.Null(appSetting.GetValue("appSettings", "B"))
        appSetting.UpdateValue("appSettings", "B", "2", True)
        ' With isAppend True, a missing section is created along with its key.
        appSetting.UpdateValue("other", "C", "3", True)
        Assert.Equal({"2", "3"}, {appSetting.GetValue("appSettings", "B"), appSetting.GetValue("other", "C")})

        appSetting.RemoveValue("appSettings", "A")
        ' Removing C empties "other", so the whole section disappears from the saved XML.
        appSetting.RemoveValue("other", "C")
        appSetting.Save()
        Dim saved As New XmlDocument
        saved.Load(settingPath)
        ' The added key B uses the same setting/value shape as the original entry.
        Assert.Equal("<configuration><appSettings><setting name=""B"" serializeAs=""String""><value>2</value></setting></appSettings></configuration>", saved.OuterXml)

        appSetting.Dispose()
        Assert.Throws(Of ArgumentException)(Function() appSetting.GetValue("appSettings", "B"))
        Assert.Throws(Of ArgumentException)(Sub() appSetting.UpdateValue("appSettings", "B", "4", True))
        Assert.Throws(Of ArgumentException)(Sub() appSetting.RemoveValue("appSettings", "B"))
        ' Reached only if every assertion passes, so a failure leaves the temporary file behind.
        File.Delete(settingPath)
    End Sub

End Class
