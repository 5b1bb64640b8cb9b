Imports System.Runtime.InteropServices

''' <summary>
''' バージョン情報
''' </summary>
Public Class SystemVersion

    'SHGetFileInfoメソッドに渡すSHFILEINFO構造体，定数
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure SHFILEINFO
        ''' <summary>
        ''' Sequential layout maps these fields in order onto the native structure that
        ''' SHGetFileInfo fills, so their order and types must stay as they are.
        ''' </summary>
        Public hIcon As IntPtr ' : ファイルに関連付けられたアイコンのハンドル
        Public iIcon As IntPtr ' : ファイルに関連付けられたインデックス番号
        Public dwAttributes As Integer ' : ファイルの属性
        ''' <summary>
        ''' The fixed 260- and 80-character buffers are marshalled inline, so Marshal.SizeOf(shfi),
        ''' passed as cbFileInfo, includes them.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public szDisplayName As String ' : ファイルの表示名
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String '  : ファイルの種類
    End Structure
    ''' <summary>
    ''' SHGFI_LARGEICON is zero, so passing SHGFI_ICON alone requests the large icon.
    ''' </summary>
    Private Const SHGFI_ICON As Integer = &H100 ''アイコン・リソースの取得
    Private Const SHGFI_LARGEICON As Integer = &H0 '大きいサイズのアイコン
    Private Const SHGFI_SMALLICON As Integer = &H1 '小さいサイズのアイコン

    'SHGetFileInfo関数
    '-SHELL32.DLL内の関数
    'ファイルに関連付けられているアイコン・ファイル名などを取得する
    Private Declare Function SHGetFileInfo Lib "shell32.dll" Alias _
        "SHGetFileInfo" (ByVal pszPath As String, _
        ByVal dwFileAttributes As Integer, _
        ByRef psfi As SHFILEINFO, _
        ByVal cbFileInfo As Integer, _
        ByVal uFlags As Integer) As IntPtr

    'DestroyIcon関数
    '-USER32.DLL内の関数
    'SHGetFileInfoで取得したアイコンのハンドルを破棄する
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' バージョン情報　ロード
    ''' </summary>
    Private Sub SystemVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            'アイコンを取得して、PictureBoxに表示する
            Dim shfi As New SHFILEINFO
            ' A nonzero return means success, and shfi.hIcon then holds a new icon handle for the
            ' entry executable.
            Dim hImg As IntPtr = _
                SHGetFileInfo(System.Reflection.Assembly.GetEntryAssembly().Location, _
                              0, shfi, Marshal.SizeOf(shfi), SHGFI_ICON)
            Dim icon As System.Drawing.Icon
            If Not (hImg.Equals(IntPtr.Zero)) Then
                'Iconオブジェクトを作成する
                icon = System.Drawing.Icon.FromHandle(shfi.hIcon)
            Else
                'Iconオブジェクトの作成に失敗した場合は標準のアイコン
                icon = System.Drawing.SystemIcons.Application
            End If
            ' ToBitmap copies the image, so the handle can be destroyed straight after.
            ' Icon.FromHandle does not take ownership, so the handle is released explicitly. The
            ' system fallback icon is left alone.
            Me.picLogo.Image = icon.ToBitmap
            If Not (hImg.Equals(IntPtr.Zero)) Then
                DestroyIcon(shfi.hIcon)
            End If

            Me.Text = String.Format("{0}　バージョン情報", My.Application.Info.Title)
            Me.lblProductName.Text = My.Application.Info.Title
            Me.lblVersion.Text = String.Format("Ver. {0}", My.Application.Info.Version.ToString)
            Me.txtDescription.Text = My.Application.Info.Description
            Me.lblCopyright.Text = My.Application.Info.Copyright
            ' Right-aligns the version label with the description box. Example: a label at X=100
            ' and width 80 ends at 180, and a box at X=20 and width 200 ends at 220. Left -= (180
            ' - 220) moves the label right by 40, so it also ends at 220.
            Me.lblVersion.Left -= ((Me.lblVersion.Location.X + Me.lblVersion.Width) - (Me.txtDescription.Location.X + Me.txtDescription.Width))


            Dim dataName As String = String.Format("{0}zip1.csv", Define.g_rootDirDataDirPath)
            ' The date is the last write time of zip1.csv in the data directory, formatted as
            ' Japanese year, month and day.
            Me.lblAddressDataVersion.Text = IO.Directory.GetLastWriteTime(dataName).ToString("yyyy年M月d日 更新")

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' OKボタン押下
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' URLクリック
    ''' </summary>
    Private Sub lnkURL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkURL.LinkClicked
        Me.lnkURL.LinkVisited = True
        System.Diagnostics.Process.Start("http://www.example-works.example/")
    End Sub

End Class
