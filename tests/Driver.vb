Imports System.IO
Imports System.Reflection
Imports System.Text

''' <summary>
''' テスト用の補助: データフォルダ、KEN_ALL 形式のサンプル、フォームの操作
''' </summary>
Friend Module Driver
    ''' <summary>
    ''' Shared by WriteKenAll and ReadLines, so the sample and the files the program writes are read
    ''' and written in one encoding.
    ''' </summary>
    Private ReadOnly m_shiftJis As Encoding = Encoding.GetEncoding("shift-jis")

    ' 郵便番号, 都道府県名ｶﾅ, 市区町村名ｶﾅ, 町域名ｶﾅ, 都道府県名, 市区町村名, 町域名
    Private ReadOnly m_rows As String(,) = {
        {"0600000", "ﾎｯｶｲﾄﾞｳ", "ｻｯﾎﾟﾛｼﾁｭｳｵｳｸ", "ｲｶﾆｹｲｻｲｶﾞﾅｲﾊﾞｱｲ", "北海道", "札幌市中央区", "以下に掲載がない場合"},
        {"0640941", "ﾎｯｶｲﾄﾞｳ", "ｻｯﾎﾟﾛｼﾁｭｳｵｳｸ", "ｱｻﾋｶﾞｵｶ", "北海道", "札幌市中央区", "旭ケ丘"},
        {"0400044", "ﾎｯｶｲﾄﾞｳ", "ﾊｺﾀﾞﾃｼ", "ｱｵﾔｷﾞﾁｮｳ", "北海道", "函館市", "青柳町"},
        {"1000000", "ﾄｳｷｮｳﾄ", "ﾁﾖﾀﾞｸ", "ｲｶﾆｹｲｻｲｶﾞﾅｲﾊﾞｱｲ", "東京都", "千代田区", "以下に掲載がない場合"},
        {"1000004", "ﾄｳｷｮｳﾄ", "ﾁﾖﾀﾞｸ", "ｵｵﾃﾏﾁ(1", "東京都", "千代田区", "大手町（１"},
        {"1000004", "ﾄｳｷｮｳﾄ", "ﾁﾖﾀﾞｸ", "ﾁｮｳﾒ)", "東京都", "千代田区", "丁目）"},
        {"1000001", "ﾄｳｷｮｳﾄ", "ﾁﾖﾀﾞｸ", "ﾁﾖﾀﾞ", "東京都", "千代田区", "千代田"},
        {"1920043", "ﾄｳｷｮｳﾄ", "ﾊﾁｵｳｼﾞｼ", "ｱｶﾂｷﾁｮｳ", "東京都", "八王子市", "暁町"}}

    ''' <summary>
    ''' Folder of the one imported data set shared by all tests. It is Nothing until ImportedFolder
    ''' first runs.
    ''' </summary>
    Private m_imported As String
    ''' <summary>
    ''' setting.config next to the test assembly. Every new or reused data folder gets a fresh copy,
    ''' so settings written by one test do not reach the next.
    ''' </summary>
    Private ReadOnly m_shippedSetting As String = Path.Combine(Path.GetDirectoryName(GetType(Driver).Assembly.Location), "setting.config")

    ''' <summary>setting.config だけを置いた新しいデータフォルダを、プログラムのデータフォルダにする</summary>
    Friend Function NewDataFolder() As String
        ' The GUID gives each call its own folder. The trailing separator is needed because
        ' callers build paths by plain concatenation, e.g. folder & "zip1.csv".
        Dim folder As String = Path.Combine(Path.GetTempPath(), "SmartPostalTest", Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        File.Copy(m_shippedSetting, folder & "setting.config")
        ' Points the program's global data path here, so forms created afterwards read and write
        ' in this folder.
        Define.g_rootDirDataDirPath = folder
        Return folder
    End Function

    ''' <summary>サンプルを KEN_ALL 形式 (Shift-JIS) で書き、そのパスを返す</summary>
    Friend Function WriteKenAll(ByVal folder As String) As String
        Dim lines As New List(Of String)
        For i As Integer = 0 To m_rows.GetUpperBound(0)
            ' The second field is the first three zip digits and two spaces, e.g. 0640941 gives
            ' "064  ".
            lines.Add(String.Format("13101,""{0}  "",""{1}"",""{2}"",""{3}"",""{4}"",""{5}"",""{6}"",""{7}"",0,0,0,0,0,0",
                                    m_rows(i, 0).Substring(0, 3), m_rows(i, 0), m_rows(i, 1), m_rows(i, 2), m_rows(i, 3), m_rows(i, 4), m_rows(i, 5), m_rows(i, 6)))
        Next
        Dim csvPath As String = folder & "KEN_ALL.CSV"
        File.WriteAllText(csvPath, String.Join(vbCrLf, lines) & vbCrLf, m_shiftJis)
        Return csvPath
    End Function

    ''' <summary>DataImport でパスを入力してインポートし、出たメッセージを返す</summary>
    Friend Function Import(ByVal csvPath As String) As List(Of String)
        Dim importer As New Importer(csvPath)
        Using dialog As New DataImport
            ' Drive collects the message boxes shown while the dialog is open. Importer fills the
            ' path and presses the import button once the dialog appears.
            Return Drive(Sub() dialog.ShowDialog(), AddressOf importer.Run)
        End Using
    End Function

    Friend Class Importer
        Private ReadOnly m_path As String
        ''' <summary>
        ''' Set when any form passed to Run is a WaitingDialog and never reset, so use one Importer
        ''' per import.
        ''' </summary>
        Friend WaitingShown As Boolean

        Friend Sub New(ByVal csvPath As String)
            m_path = csvPath
        End Sub

        Friend Sub Run(ByVal f As Form)
            If TypeOf f Is WaitingDialog Then WaitingShown = True
            Dim dialog As DataImport = TryCast(f, DataImport)
            If dialog IsNot Nothing Then
                dialog.txtReferencePath.Text = m_path
                ' The click runs the import before Close, so the messages it shows are caught by
                ' the Drive still running around the dialog.
                dialog.btnImport.PerformClick()
                dialog.Close()
            End If
        End Sub
    End Class

    ''' <summary>サンプルをインポート済みのデータフォルダ (全テストで共有し、setting.config は毎回元に戻す)</summary>
    Friend Function ImportedFolder() As String
        ' Only the first call imports. Later calls reuse the folder and its zip files.
        If m_imported Is Nothing Then
            Dim folder As String = NewDataFolder()
            Import(WriteKenAll(folder))
            m_imported = folder
        End If
        Define.g_rootDirDataDirPath = m_imported
        ' setting.config is restored on every call, so values from an earlier WriteSetting do not
        ' leak into the next test.
        File.Copy(m_shippedSetting, m_imported & "setting.config", True)
        Return m_imported
    End Function

    ''' <summary>共有データフォルダの setting.config に値を書く</summary>
    Friend Sub WriteSetting(ByVal keyName As String, ByVal value As String)
        Dim appSetting As New ApplicationSetting(Define.g_rootDirDataDirPath & "setting.config")
        appSetting.Open()
        ' With isAppend False only existing keys change, so keyName must already be in the shipped
        ' setting.config.
        appSetting.UpdateValue("appSettings", keyName, value, False)
        appSetting.Save()
        appSetting.Close()
    End Sub

    ''' <summary>メイン画面を表示する (ロード時のメッセージは閉じる)</summary>
    Friend Function OpenMain() As AddressSearch
        Dim main As New AddressSearch
        ' Show is not modal. Ticks happen only inside modal loops started during load, such as a
        ' message box, which is closed and its text discarded.
        Drive(Sub() main.Show())
        Return main
    End Function

    ''' <summary>
    ''' プログラムを利用者と同じように起動し、メイン画面を job に渡す。job の後も開いていれば閉じる
    ''' </summary>
    Friend Function RunProgram(ByVal job As Action(Of AddressSearch)) As List(Of String)
        ' ExecuteAssembly runs the program's entry point in this AppDomain and blocks in its
        ' message loop until the main form closes.
        Return Drive(Sub() AppDomain.CurrentDomain.ExecuteAssembly(GetType(AddressSearch).Assembly.Location),
                     Sub(f)
                         Dim main As AddressSearch = TryCast(f, AddressSearch)
                         If main Is Nothing Then Return
                         job(main)
                         ' Closing the main form ends that loop, so ExecuteAssembly returns. The
                         ' close is skipped if job already closed it.
                         If Not main.IsDisposed Then main.Close()
                     End Sub)
    End Function

    ''' <summary>
    ''' Forms already handled, or already open when a Drive began. The set is never cleared, so a
    ''' form reaches a handler at most once.
    ''' </summary>
    Private ReadOnly m_seen As New HashSet(Of Form)
    Private m_messages As List(Of String)
    Private m_onForm As Action(Of Form)
    ''' <summary>
    ''' First exception from any onForm handler, held until the outermost Drive ends.
    ''' </summary>
    Private m_failure As Exception

    ''' <summary>
    ''' action を実行し、その間に開いたフォームを一度ずつ onForm に渡す (入れ子では内側が受ける)。
    ''' メッセージボックスは閉じて、その本文を返す。onForm の例外は、そのフォームを閉じてから投げ直す
    ''' </summary>
    Friend Function Drive(ByVal action As Action, Optional ByVal onForm As Action(Of Form) = Nothing) As List(Of String)
        ' Saving and restoring the outer values lets Drive nest: while the inner one runs, new
        ' forms go to its handler and message list.
        Dim outerMessages As List(Of String) = m_messages
        Dim outerOnForm As Action(Of Form) = m_onForm
        Dim messages As New List(Of String)
        m_messages = messages
        m_onForm = onForm
        m_seen.UnionWith(Application.OpenForms.Cast(Of Form)())
        ' A Windows Forms timer ticks only while a message loop pumps, i.e. inside the dialogs,
        ' message boxes or Application.Run that action starts.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, AddressOf HandleNewForms
            timer.Start()
            Try
                action()
            Finally
                m_messages = outerMessages
                m_onForm = outerOnForm
            End Try
        End Using
        ' Only the outermost Drive rethrows, after every nested loop has unwound.
        ' ExceptionDispatchInfo keeps the original stack trace.
        If m_failure IsNot Nothing AndAlso outerMessages Is Nothing Then
            Dim failure As Exception = m_failure
            m_failure = Nothing
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        End If
        Return messages
    End Function

    Private Sub HandleNewForms(ByVal sender As Object, ByVal e As EventArgs)
        ' ToList takes a snapshot, because closing forms changes OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' OrElse skips Add for invisible forms, so they are picked up on a later tick once
            ' shown.
            If Not f.Visible OrElse Not m_seen.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                m_messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            ElseIf m_onForm IsNot Nothing Then
                ' The copies keep this Drive's handler even if Drive restores the outer one before
                ' the posted call runs.
                Dim handler As Action(Of Form) = m_onForm
                Dim target As Form = f
                ' BeginInvoke runs the handler from the message loop after this tick returns, not
                ' inside the timer callback.
                f.BeginInvoke(New MethodInvoker(
                    Sub()
                        Try
                            handler(target)
                        Catch ex As Exception
                            ' Closing the failed form lets the modal loop around it end, so Drive
                            ' can return and rethrow.
                            If m_failure Is Nothing Then m_failure = ex
                            target.Close()
                        End Try
                    End Sub))
            End If
        Next
    End Sub

    ''' <summary>Shift-JIS のファイルを行に分ける (空行は除く)</summary>
    Friend Function ReadLines(ByVal filePath As String) As String()
        ' Drops empty lines, such as one after the final line break.
        Return File.ReadAllLines(filePath, m_shiftJis).Where(Function(l) l <> String.Empty).ToArray()
    End Function
End Module
