' Lets the user pick a postal-code CSV by browsing or by dropping it on the form, then turns it
' into three linked Shift-JIS files in the data directory. ImportZipAddressFile reads every row by
' fixed field positions. It writes zip1 with one line per prefecture plus the range of its city
' lines in zip2, zip2 with one line per city plus the range of its town lines in zip3, and zip3
' with one row per town. btnImport_Click checks the path first, shows any failure as a message,
' and closes the form only after a successful import.
Imports Smart.Tools.SmartPostal.Define
Imports System.IO
Imports System.Text
Imports System.Windows.Forms.Application


Public Class DataImport
    Inherits System.Windows.Forms.Form

    Private m_result As DialogResult = Windows.Forms.DialogResult.Cancel

    Private Sub DataImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = String.Format("{0}　データインポート", My.Application.Info.Title)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReference.Click
        Try
            Using _dialogOpenFile As New OpenFileDialog
                With _dialogOpenFile
                    .Title = "郵便番号検索用データファイル(csv)を選択してください"
                    .AddExtension = True
                    .CheckPathExists = True
                    .Filter = "CSVファイル(*.csv)|*.csv"
                    .FilterIndex = 0
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.txtReferencePath.Text = .FileName
                    End If
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataImport_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        Try
            ' Only file drops get the Copy effect; any other data keeps the effect at None, so the
            ' drop is refused.
            If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
                e.Effect = DragDropEffects.Copy
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub DataImport_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Try
            ' Only the first dropped path is used; when several files are dropped, the user is
            ' warned first.
            Dim _filePaths As Array = DirectCast(e.Data.GetData(DataFormats.FileDrop), Array)
            If 1 < _filePaths.Length Then
                MessageBox.Show(String.Format("複数のファイルがドロップされました{0}最初の１ファイルのみ適用します", vbCrLf), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Me.txtReferencePath.Text = IO.Path.GetFullPath(_filePaths(0))

        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            ' An empty or nonexistent path raises ArgumentException, which the handler below shows
            ' before selecting the path text for correction; other import failures only show the
            ' message.
            If Me.txtReferencePath.Text <> String.Empty Then
                If Not IO.File.Exists(txtReferencePath.Text) Then
                    Throw New ArgumentException("ファイルが存在しません")
                End If
                ImportZipAddressFile(txtReferencePath.Text)

                Me.Close()
            Else
                Throw New ArgumentException("ファイルを指定してください")
            End If
        Catch ex As ArgumentException
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtReferencePath.Focus()
            Me.txtReferencePath.SelectAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first line of version.txt in the data directory, read as Shift-JIS, or an empty
    ''' string when that file is absent. The path is built by plain concatenation, so the directory
    ''' value must end with a separator.
    ''' </summary>
    Private Function GetLastUpdatedDate() As String

        Dim _lastUpdatedDate As String = String.Empty
        Dim _fileName As String = String.Empty
        Try
            _fileName = String.Format("{0}version.txt", g_rootDirDataDirPath)
            If File.Exists(_fileName) Then
                Using sr As New IO.StreamReader(_fileName, System.Text.Encoding.GetEncoding("Shift-jis"))
                    _lastUpdatedDate = sr.ReadLine()
                    sr.Close()
                End Using
            End If

            Return _lastUpdatedDate

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Zero-based field positions: the kana fields are 3 to 5 and the kanji fields 6 to 8, while
    ''' fields 0 and 1 are never read.
    ''' </summary>
    Public Enum ZipAddressColumn As Integer
        郵便番号 = 2
        都道府県名ｶﾅ
        市区町村名ｶﾅ
        町域名ｶﾅ
        都道府県名
        市区町村名
        町域名
    End Enum

    ''' <summary>
    ''' Each row must have at least nine fields. _line1 is the next zip2 line and _line2 the next
    ''' zip3 line, both starting at 1; every prefecture or city entry gets its start line now and
    ''' its end line when the next entry begins. Trace: rows (A,X), (A,Y), (B,Z), each a single
    ''' complete town, give zip1 "A,1,2" and "B,3,3", and zip2 "X,1,1", "Y,2,2" and "Z,3,3".
    ''' </summary>
    Private Sub ImportZipAddressFile(ByVal filePath As String)

        Dim zipfile1 As New ArrayList
        Dim zipfile2 As New ArrayList
        Dim zipfile3 As New ArrayList
        Dim _prevCity As String = String.Empty
        Dim _prevTownKana As String = String.Empty
        Dim _prevTown As String = String.Empty
        Dim _prevPrefecture As String = String.Empty
        Dim _prefecture As String = String.Empty
        Dim _city As String = String.Empty
        Dim _town As String = String.Empty
        Dim _count1 As Integer = 0
        Dim _count2 As Integer = 0
        Dim _count3 As Integer = 0
        Dim _line1 As Integer = 1
        Dim _line2 As Integer = 1
        Dim _isTownComplete As Boolean = True
        Dim _prefectureKana As String = String.Empty
        Dim _cityKana As String = String.Empty
        Dim _townKana As String = String.Empty
        Dim inbr As Integer
        Dim outbr As Integer

        Dim fileName As String = String.Empty
        Dim _columns As String()
        Dim addresses As New ArrayList
        Try
            ' 処理中のカーソル変更
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents 中に再度インポートされないよう、終わるまで画面を無効にする
            Me.Enabled = False

            Using reader As New StreamReader(filePath, System.Text.Encoding.GetEncoding("shift-jis"))
                ' Splitting on LF alone leaves a trailing CR on CRLF rows, which the Trim below
                ' removes; a final newline yields an empty last row that is skipped.
                addresses.AddRange(reader.ReadToEnd().Split(vbLf))
                reader.Close()
            End Using


            Using dlg As New WaitingDialog("インポート")
                ' The maximum counts blank rows too, and ProgressStep runs for every row, so the
                ' bar ends full.
                dlg.ProgressMaximum = addresses.Count

                dlg.Activate()
                dlg.Show()

                Dim _zipcode As String
                For Each row As String In addresses
                    DoEvents()
                    dlg.ProgressStep()

                    If row = String.Empty Then
                        Continue For
                    Else
                        ' Quotes are dropped before splitting on commas, so each field is expected
                        ' to contain no comma.
                        _columns = row.Replace("""", String.Empty).Trim.Split(",")

                        _zipcode = _columns(ZipAddressColumn.郵便番号)
                        ' 郵便番号から取得
                        _prefecture = _columns(ZipAddressColumn.都道府県名)
                        _city = _columns(ZipAddressColumn.市区町村名)
                        _town = _columns(ZipAddressColumn.町域名)

                        _prefectureKana = _columns(ZipAddressColumn.都道府県名ｶﾅ)
                        _cityKana = _columns(ZipAddressColumn.市区町村名ｶﾅ)
                        _townKana = _columns(ZipAddressColumn.町域名ｶﾅ)

                        If _prevPrefecture <> _prefecture Then

                            ' Closes the previous prefecture's range at the last zip2 line written
                            ' before this row.
                            If zipfile1.Count > 0 Then
                                zipfile1(zipfile1.Count - 1) = String.Format("{0},{1}", zipfile1(zipfile1.Count - 1), _line1 - 1)
                            End If
                            zipfile1.Add(String.Format("{0},{1},{2}", _prefectureKana, _prefecture, _line1))

                            _prevPrefecture = _prefecture
                        End If
                        If _prevCity <> _city Then
                            If zipfile2.Count > 0 Then
                                zipfile2(zipfile2.Count - 1) = String.Format("{0},{1}", zipfile2(zipfile2.Count - 1), _line2 - 1)
                            End If
                            zipfile2.Add(String.Format("{0},{1},{2}", _cityKana, _city, _line2))
                            _prevCity = _city
                            ' Each new city takes the next zip2 line, so the zip2 line counter
                            ' advances here.
                            _line1 += 1
                        End If

                        ' For this fixed kana value the kana is emptied, and the parenthesis
                        ' counts from the previous row are kept as they are.
                        If _townKana.Equals("ｲｶﾆｹｲｻｲｶﾞﾅｲﾊﾞｱｲ") Then
                            _townKana = String.Empty
                        ElseIf _isTownComplete Then
                            ' The two lengths differ by the count of ")" minus the count of "(",
                            ' so they are equal only when the kana's parentheses balance.
                            outbr = _townKana.Replace("(", String.Empty).Length
                            inbr = _townKana.Replace(")", String.Empty).Length
                        Else
                            ' On a continuation row the counts add up and the text joins the held
                            ' town, e.g. "A(1" gives 2 and 3, and "2)" then adds 2 and 1 to reach
                            ' 4 and 4, so "A(12)" is written.
                            outbr += _townKana.Replace("(", String.Empty).Length
                            inbr += _townKana.Replace(")", String.Empty).Length
                            _town = _prevTown & _town
                            _townKana = _prevTownKana & _townKana
                        End If
                        _isTownComplete = outbr = inbr
                        ' Only a balanced town goes into zip3 and advances _line2; an unbalanced
                        ' one is held until a later row closes it.
                        If _isTownComplete Then
                            zipfile3.Add(String.Format("{0},{1},{2},{3},{4},{5},{6}", _townKana, _zipcode, _prefecture, _city, _town, _prefectureKana, _cityKana))
                            _line2 += 1
                        Else
                            _prevTown = _town
                            _prevTownKana = _townKana
                        End If
                    End If
                Next

                ' No later row closes the last prefecture and city, so their end lines are added
                ' here.
                If zipfile1.Count > 0 Then
                    zipfile1(zipfile1.Count - 1) = String.Format("{0},{1}", zipfile1(zipfile1.Count - 1), _line1 - 1)
                End If
                If zipfile2.Count > 0 Then
                    zipfile2(zipfile2.Count - 1) = String.Format("{0},{1}", zipfile2(zipfile2.Count - 1), _line2 - 1)
                End If

                fileName = String.Format("{0}zip1.csv", g_rootDirDataDirPath)
                ' Each output file is overwritten; rows are joined with CRLF, and WriteLine adds a
                ' final line break.
                Using writer1 As New StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("shift-jis"))
                    writer1.WriteLine(Join(DirectCast(zipfile1.ToArray(GetType(String)), String()), vbCrLf))
                    writer1.Close()
                End Using

                fileName = String.Format("{0}zip2.csv", g_rootDirDataDirPath)
                Using writer2 As New StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("shift-jis"))
                    writer2.WriteLine(Join(DirectCast(zipfile2.ToArray(GetType(String)), String()), vbCrLf))
                    writer2.Close()
                End Using

                fileName = String.Format("{0}zip3.csv", g_rootDirDataDirPath)
                Using writer3 As New StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("shift-jis"))
                    writer3.WriteLine(Join(DirectCast(zipfile3.ToArray(GetType(String)), String()), vbCrLf))
                    writer3.Close()
                End Using

                dlg.Activate()
                MessageBox.Show("完了しました", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                dlg.Close()
            End Using

        Catch ex As Exception
            ' Passes the error to btnImport_Click, which shows it; the Finally block still
            ' restores the cursor and re-enables the form.
            Throw
        Finally
            ' カーソルを元に戻す
            _columns = Nothing
            zipfile1 = Nothing
            zipfile2 = Nothing
            zipfile3 = Nothing
            System.GC.Collect()
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try
    End Sub
End Class
