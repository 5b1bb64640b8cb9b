Imports System.IO
Imports Xunit

''' <summary>
''' 各ジョブを、プログラムと同じようにフォームとメニューを通して動かす
''' </summary>
Public Class JobTests

    ' 起動: データが無ければメッセージ一つで空の画面。データがあれば三つの一覧を埋め、先頭を選んで表示する
    <Fact>
    Public Sub StartReadsSettingsAndDataAndFillsTheLists()
        Dim messages As New List(Of String)
        NewDataFolder()
        Using main As AddressSearch = OpenMain(messages)
            Assert.Equal("SmartPostal", main.Text)
            Assert.Single(messages)
            Assert.Contains("zip1.csv", messages(0))
            Assert.Equal(0, main.lstAddress1.Items.Count)
        End Using

        messages.Clear()
        ImportedFolder()
        Using main As AddressSearch = OpenMain(messages)
            Assert.Empty(messages)
            Assert.Equal({"ト　東京都", "ホ　北海道"}, main.lstAddress1.Items.Cast(Of String)())
            Assert.Equal({"チ　千代田区", "ハ　八王子市"}, main.lstAddress2.Items.Cast(Of String)())
            Assert.Equal({"　　以下に掲載がない場合", "オ　大手町（１丁目）", "チ　千代田"}, main.lstAddress3.Items.Cast(Of String)())
            Assert.Equal({0, 0, 0}, {main.lstAddress1.SelectedIndex, main.lstAddress2.SelectedIndex, main.lstAddress3.SelectedIndex})
            Assert.Equal("〒100-0000 東京都千代田区" & vbCrLf & Space(11) & "ﾄｳｷｮｳﾄﾁﾖﾀﾞｸ", main.txtSelectAddress.Text)
        End Using
    End Sub

End Class
