''' <summary>
''' Holds shared values: the data directory used to build file paths, an address count, and enums
''' for search modes and kana formats.
''' </summary>
Public Class Define
    ' データファイルのルートディレクトリ
    Public Shared g_rootDirDataDirPath As String = "C:\Users\Public\Smart Tools\SmartPostal\"
    ' 住所コード数
    Public Shared g_addressCount As Integer

    Public Enum SearchTypes As Integer
        住所選択
        郵便番号検索
        住所検索
        住所ｶﾅ検索
    End Enum

    Public Enum KanaFormat As Integer
        KataKanaHalf
        KataKana
        Hiragana
    End Enum
End Class
