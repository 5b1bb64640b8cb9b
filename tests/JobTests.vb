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
        NewDataFolder()
        Dim messages As List(Of String) = RunProgram(Sub(main) shown = {main.Text, CStr(main.lstAddress1.Items.Count)})
        Assert.Equal({"SmartPostal", "0"}, shown)
        Assert.Single(messages)
        Assert.Contains("zip1.csv", messages(0))

        ImportedFolder()
        Dim lists As Object()() = Nothing
        messages = RunProgram(Sub(main) lists = {main.lstAddress1.Items.Cast(Of Object)().ToArray(),
                                                  main.lstAddress2.Items.Cast(Of Object)().ToArray(),
                                                  main.lstAddress3.Items.Cast(Of Object)().ToArray(),
                                                  New Object() {main.lstAddress1.SelectedIndex, main.lstAddress2.SelectedIndex, main.lstAddress3.SelectedIndex},
                                                  New Object() {main.txtSelectAddress.Text}})
        Assert.Empty(messages)
        Assert.Equal({"ト　東京都", "ホ　北海道"}, lists(0))
        Assert.Equal({"チ　千代田区", "ハ　八王子市"}, lists(1))
        Assert.Equal({"　　以下に掲載がない場合", "オ　大手町（１丁目）", "チ　千代田"}, lists(2))
        Assert.Equal(New Object() {0, 0, 0}, lists(3))
        Assert.Equal("〒100-0000 東京都千代田区" & vbCrLf & Space(11) & "ﾄｳｷｮｳﾄﾁﾖﾀﾞｸ", lists(4)(0))
    End Sub

    ' バージョン情報: アセンブリの情報と zip1.csv の日付を表示する (shell32.dll は stubs/ の代替)
    <Fact>
    Public Sub VersionShowsAssemblyInformationAndDataDate()
        Dim folder As String = ImportedFolder()
        File.SetLastWriteTime(folder & "zip1.csv", New Date(2026, 3, 31, 9, 0, 0))
        Dim shown As String() = Nothing
        RunProgram(Sub(main) Drive(Sub() main.tsmiVersion.PerformClick(),
                                   Sub(f)
                                       Dim version As SystemVersion = DirectCast(f, SystemVersion)
                                       shown = {version.Text, version.lblProductName.Text, version.lblVersion.Text, version.txtDescription.Text,
                                                version.lblCopyright.Text, version.lblAddressDataVersion.Text, CStr(version.picLogo.Image IsNot Nothing)}
                                       version.btnOK.PerformClick()
                                   End Sub))
        Dim info As Assembly = GetType(AddressSearch).Assembly
        Dim title As String = info.GetCustomAttribute(Of AssemblyTitleAttribute)().Title
        Assert.Equal({title & "　バージョン情報", title, "Ver. " & info.GetName().Version.ToString(),
                      info.GetCustomAttribute(Of AssemblyDescriptionAttribute)().Description,
                      info.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright,
                      "2026年3月31日 更新", "True"}, shown)
    End Sub

End Class
