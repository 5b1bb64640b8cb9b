<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressSearch
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddressSearch))
        Me.cmsCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiZipcodeCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddressCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddressKanaCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDataImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddressDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtSelectAddress = New System.Windows.Forms.TextBox()
        Me.lblResultCount = New System.Windows.Forms.Label()
        Me.lblResultTitle = New System.Windows.Forms.Label()
        Me.tabSearch = New Smart.Tools.SmartPostal.BufferedTabControl()
        Me.tpgAddressSelect = New System.Windows.Forms.TabPage()
        Me.lstAddress1 = New System.Windows.Forms.ListBox()
        Me.lstAddress3 = New System.Windows.Forms.ListBox()
        Me.lblAddress1Title = New System.Windows.Forms.Label()
        Me.lblAddress3Title = New System.Windows.Forms.Label()
        Me.lstAddress2 = New System.Windows.Forms.ListBox()
        Me.lblAddress2Title = New System.Windows.Forms.Label()
        Me.tpgZipcodeSearch = New System.Windows.Forms.TabPage()
        Me.txtZipcode = New System.Windows.Forms.TextBox()
        Me.lstZipcodeList = New System.Windows.Forms.ListBox()
        Me.btnZipcodeSearch = New System.Windows.Forms.Button()
        Me.tpgAddressSearch = New System.Windows.Forms.TabPage()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lstAddressList = New System.Windows.Forms.ListBox()
        Me.btnAddressSearch = New System.Windows.Forms.Button()
        Me.tpgAddressKanaSearch = New System.Windows.Forms.TabPage()
        Me.txtAddressKana = New System.Windows.Forms.TextBox()
        Me.btnAddressKanaSearch = New System.Windows.Forms.Button()
        Me.lstAddressKanaList = New System.Windows.Forms.ListBox()
        Me.cmsCopy.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.tpgAddressSelect.SuspendLayout()
        Me.tpgZipcodeSearch.SuspendLayout()
        Me.tpgAddressSearch.SuspendLayout()
        Me.tpgAddressKanaSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsCopy
        '
        Me.cmsCopy.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmsCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopy})
        Me.cmsCopy.Name = "cmsList"
        Me.cmsCopy.Size = New System.Drawing.Size(134, 26)
        '
        'tsmiCopy
        '
        Me.tsmiCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiZipcodeCopy, Me.tsmiAddressCopy, Me.tsmiAddressKanaCopy})
        Me.tsmiCopy.Name = "tsmiCopy"
        Me.tsmiCopy.Size = New System.Drawing.Size(133, 22)
        Me.tsmiCopy.Text = "コピー(&C)"
        '
        'tsmiZipcodeCopy
        '
        Me.tsmiZipcodeCopy.Name = "tsmiZipcodeCopy"
        Me.tsmiZipcodeCopy.Size = New System.Drawing.Size(163, 22)
        Me.tsmiZipcodeCopy.Text = "郵便番号(&Z)"
        '
        'tsmiAddressCopy
        '
        Me.tsmiAddressCopy.Name = "tsmiAddressCopy"
        Me.tsmiAddressCopy.Size = New System.Drawing.Size(163, 22)
        Me.tsmiAddressCopy.Text = "住所(漢字)(&A)"
        '
        'tsmiAddressKanaCopy
        '
        Me.tsmiAddressKanaCopy.Name = "tsmiAddressKanaCopy"
        Me.tsmiAddressKanaCopy.Size = New System.Drawing.Size(163, 22)
        Me.tsmiAddressKanaCopy.Text = "住所(仮名)(&K)"
        '
        'tsmiOption
        '
        Me.tsmiOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDataImport, Me.ToolStripSeparator2, Me.tsmiSetting})
        Me.tsmiOption.Name = "tsmiOption"
        Me.tsmiOption.Size = New System.Drawing.Size(101, 20)
        Me.tsmiOption.Text = "オプション(&O)"
        '
        'tsmiDataImport
        '
        Me.tsmiDataImport.Name = "tsmiDataImport"
        Me.tsmiDataImport.Size = New System.Drawing.Size(151, 22)
        Me.tsmiDataImport.Text = "インポート(&I)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(148, 6)
        '
        'tsmiSetting
        '
        Me.tsmiSetting.Name = "tsmiSetting"
        Me.tsmiSetting.Size = New System.Drawing.Size(151, 22)
        Me.tsmiSetting.Text = "設定(&S)"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.tsmiOption, Me.tsmiHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(608, 24)
        Me.MenuStrip1.TabIndex = 7
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(87, 20)
        Me.tsmiFile.Text = "ファイル(&F)"
        '
        'tsmiExit
        '
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(123, 22)
        Me.tsmiExit.Text = "終了(&X)"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHP, Me.tsmiAddressDownload, Me.ToolStripSeparator1, Me.tsmiVersion})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(80, 20)
        Me.tsmiHelp.Text = "ヘルプ(&H)"
        '
        'tsmiHP
        '
        Me.tsmiHP.Name = "tsmiHP"
        Me.tsmiHP.Size = New System.Drawing.Size(322, 22)
        Me.tsmiHP.Text = "ゆうびんホームページ(&Y)"
        '
        'tsmiAddressDownload
        '
        Me.tsmiAddressDownload.Name = "tsmiAddressDownload"
        Me.tsmiAddressDownload.Size = New System.Drawing.Size(322, 22)
        Me.tsmiAddressDownload.Text = "住所の郵便番号データ ダウンロード(&D)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(319, 6)
        '
        'tsmiVersion
        '
        Me.tsmiVersion.Name = "tsmiVersion"
        Me.tsmiVersion.Size = New System.Drawing.Size(322, 22)
        Me.tsmiVersion.Text = "バージョン情報(&V)"
        '
        'txtSelectAddress
        '
        Me.txtSelectAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSelectAddress.ContextMenuStrip = Me.cmsCopy
        Me.txtSelectAddress.Location = New System.Drawing.Point(15, 401)
        Me.txtSelectAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSelectAddress.Multiline = True
        Me.txtSelectAddress.Name = "txtSelectAddress"
        Me.txtSelectAddress.ReadOnly = True
        Me.txtSelectAddress.Size = New System.Drawing.Size(581, 39)
        Me.txtSelectAddress.TabIndex = 0
        Me.txtSelectAddress.WordWrap = False
        '
        'lblResultCount
        '
        Me.lblResultCount.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultCount.Location = New System.Drawing.Point(451, 113)
        Me.lblResultCount.Name = "lblResultCount"
        Me.lblResultCount.Size = New System.Drawing.Size(129, 16)
        Me.lblResultCount.TabIndex = 0
        Me.lblResultCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblResultCount.Visible = False
        '
        'lblResultTitle
        '
        Me.lblResultTitle.AutoSize = True
        Me.lblResultTitle.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultTitle.Location = New System.Drawing.Point(26, 113)
        Me.lblResultTitle.Name = "lblResultTitle"
        Me.lblResultTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblResultTitle.TabIndex = 0
        Me.lblResultTitle.Text = "検索結果"
        Me.lblResultTitle.Visible = False
        '
        'tabSearch
        '
        Me.tabSearch.Controls.Add(Me.tpgAddressSelect)
        Me.tabSearch.Controls.Add(Me.tpgZipcodeSearch)
        Me.tabSearch.Controls.Add(Me.tpgAddressSearch)
        Me.tabSearch.Controls.Add(Me.tpgAddressKanaSearch)
        Me.tabSearch.ItemSize = New System.Drawing.Size(70, 25)
        Me.tabSearch.Location = New System.Drawing.Point(15, 37)
        Me.tabSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.SelectedIndex = 0
        Me.tabSearch.Size = New System.Drawing.Size(583, 357)
        Me.tabSearch.TabIndex = 0
        '
        'tpgAddressSelect
        '
        Me.tpgAddressSelect.BackColor = System.Drawing.SystemColors.Window
        Me.tpgAddressSelect.Controls.Add(Me.lstAddress1)
        Me.tpgAddressSelect.Controls.Add(Me.lstAddress3)
        Me.tpgAddressSelect.Controls.Add(Me.lblAddress1Title)
        Me.tpgAddressSelect.Controls.Add(Me.lblAddress3Title)
        Me.tpgAddressSelect.Controls.Add(Me.lstAddress2)
        Me.tpgAddressSelect.Controls.Add(Me.lblAddress2Title)
        Me.tpgAddressSelect.Location = New System.Drawing.Point(4, 29)
        Me.tpgAddressSelect.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tpgAddressSelect.Name = "tpgAddressSelect"
        Me.tpgAddressSelect.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tpgAddressSelect.Size = New System.Drawing.Size(575, 324)
        Me.tpgAddressSelect.TabIndex = 1
        Me.tpgAddressSelect.Text = " 住所選択 "
        '
        'lstAddress1
        '
        Me.lstAddress1.ContextMenuStrip = Me.cmsCopy
        Me.lstAddress1.FormattingEnabled = True
        Me.lstAddress1.HorizontalScrollbar = True
        Me.lstAddress1.ItemHeight = 16
        Me.lstAddress1.Location = New System.Drawing.Point(7, 37)
        Me.lstAddress1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstAddress1.Name = "lstAddress1"
        Me.lstAddress1.Size = New System.Drawing.Size(127, 276)
        Me.lstAddress1.TabIndex = 0
        '
        'lstAddress3
        '
        Me.lstAddress3.ContextMenuStrip = Me.cmsCopy
        Me.lstAddress3.FormattingEnabled = True
        Me.lstAddress3.HorizontalScrollbar = True
        Me.lstAddress3.ItemHeight = 16
        Me.lstAddress3.Location = New System.Drawing.Point(345, 37)
        Me.lstAddress3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstAddress3.Name = "lstAddress3"
        Me.lstAddress3.Size = New System.Drawing.Size(220, 276)
        Me.lstAddress3.TabIndex = 2
        '
        'lblAddress1Title
        '
        Me.lblAddress1Title.AutoSize = True
        Me.lblAddress1Title.Location = New System.Drawing.Point(7, 17)
        Me.lblAddress1Title.Name = "lblAddress1Title"
        Me.lblAddress1Title.Size = New System.Drawing.Size(88, 16)
        Me.lblAddress1Title.TabIndex = 0
        Me.lblAddress1Title.Text = "都道府県名"
        '
        'lblAddress3Title
        '
        Me.lblAddress3Title.AutoSize = True
        Me.lblAddress3Title.Location = New System.Drawing.Point(345, 17)
        Me.lblAddress3Title.Name = "lblAddress3Title"
        Me.lblAddress3Title.Size = New System.Drawing.Size(56, 16)
        Me.lblAddress3Title.TabIndex = 0
        Me.lblAddress3Title.Text = "町域名"
        '
        'lstAddress2
        '
        Me.lstAddress2.ContextMenuStrip = Me.cmsCopy
        Me.lstAddress2.FormattingEnabled = True
        Me.lstAddress2.HorizontalScrollbar = True
        Me.lstAddress2.ItemHeight = 16
        Me.lstAddress2.Location = New System.Drawing.Point(140, 37)
        Me.lstAddress2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstAddress2.Name = "lstAddress2"
        Me.lstAddress2.Size = New System.Drawing.Size(199, 276)
        Me.lstAddress2.TabIndex = 1
        '
        'lblAddress2Title
        '
        Me.lblAddress2Title.AutoSize = True
        Me.lblAddress2Title.Location = New System.Drawing.Point(140, 17)
        Me.lblAddress2Title.Name = "lblAddress2Title"
        Me.lblAddress2Title.Size = New System.Drawing.Size(88, 16)
        Me.lblAddress2Title.TabIndex = 0
        Me.lblAddress2Title.Text = "市区町村名"
        '
        'tpgZipcodeSearch
        '
        Me.tpgZipcodeSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tpgZipcodeSearch.Controls.Add(Me.txtZipcode)
        Me.tpgZipcodeSearch.Controls.Add(Me.lstZipcodeList)
        Me.tpgZipcodeSearch.Controls.Add(Me.btnZipcodeSearch)
        Me.tpgZipcodeSearch.Location = New System.Drawing.Point(4, 29)
        Me.tpgZipcodeSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tpgZipcodeSearch.Name = "tpgZipcodeSearch"
        Me.tpgZipcodeSearch.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tpgZipcodeSearch.Size = New System.Drawing.Size(575, 324)
        Me.tpgZipcodeSearch.TabIndex = 0
        Me.tpgZipcodeSearch.Text = " 郵便番号検索 "
        '
        'txtZipcode
        '
        Me.txtZipcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZipcode.Location = New System.Drawing.Point(8, 17)
        Me.txtZipcode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtZipcode.Name = "txtZipcode"
        Me.txtZipcode.Size = New System.Drawing.Size(114, 23)
        Me.txtZipcode.TabIndex = 3
        '
        'lstZipcodeList
        '
        Me.lstZipcodeList.ContextMenuStrip = Me.cmsCopy
        Me.lstZipcodeList.FormattingEnabled = True
        Me.lstZipcodeList.HorizontalScrollbar = True
        Me.lstZipcodeList.ItemHeight = 16
        Me.lstZipcodeList.Location = New System.Drawing.Point(8, 65)
        Me.lstZipcodeList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstZipcodeList.Name = "lstZipcodeList"
        Me.lstZipcodeList.Size = New System.Drawing.Size(555, 244)
        Me.lstZipcodeList.TabIndex = 2
        '
        'btnZipcodeSearch
        '
        Me.btnZipcodeSearch.Location = New System.Drawing.Point(129, 14)
        Me.btnZipcodeSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnZipcodeSearch.Name = "btnZipcodeSearch"
        Me.btnZipcodeSearch.Size = New System.Drawing.Size(97, 31)
        Me.btnZipcodeSearch.TabIndex = 1
        Me.btnZipcodeSearch.Text = "検索(&S)"
        Me.btnZipcodeSearch.UseVisualStyleBackColor = True
        '
        'tpgAddressSearch
        '
        Me.tpgAddressSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tpgAddressSearch.Controls.Add(Me.txtAddress)
        Me.tpgAddressSearch.Controls.Add(Me.lstAddressList)
        Me.tpgAddressSearch.Controls.Add(Me.btnAddressSearch)
        Me.tpgAddressSearch.Location = New System.Drawing.Point(4, 29)
        Me.tpgAddressSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tpgAddressSearch.Name = "tpgAddressSearch"
        Me.tpgAddressSearch.Size = New System.Drawing.Size(575, 324)
        Me.tpgAddressSearch.TabIndex = 2
        Me.tpgAddressSearch.Text = " 住所(漢字)検索 "
        '
        'txtAddress
        '
        Me.txtAddress.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddress.Location = New System.Drawing.Point(8, 17)
        Me.txtAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(275, 23)
        Me.txtAddress.TabIndex = 0
        '
        'lstAddressList
        '
        Me.lstAddressList.ContextMenuStrip = Me.cmsCopy
        Me.lstAddressList.FormattingEnabled = True
        Me.lstAddressList.HorizontalScrollbar = True
        Me.lstAddressList.ItemHeight = 16
        Me.lstAddressList.Location = New System.Drawing.Point(8, 65)
        Me.lstAddressList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstAddressList.Name = "lstAddressList"
        Me.lstAddressList.Size = New System.Drawing.Size(555, 244)
        Me.lstAddressList.TabIndex = 2
        '
        'btnAddressSearch
        '
        Me.btnAddressSearch.Location = New System.Drawing.Point(290, 14)
        Me.btnAddressSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAddressSearch.Name = "btnAddressSearch"
        Me.btnAddressSearch.Size = New System.Drawing.Size(97, 31)
        Me.btnAddressSearch.TabIndex = 1
        Me.btnAddressSearch.Text = "検索(&S)"
        Me.btnAddressSearch.UseVisualStyleBackColor = True
        '
        'tpgAddressKanaSearch
        '
        Me.tpgAddressKanaSearch.BackColor = System.Drawing.SystemColors.Window
        Me.tpgAddressKanaSearch.Controls.Add(Me.txtAddressKana)
        Me.tpgAddressKanaSearch.Controls.Add(Me.btnAddressKanaSearch)
        Me.tpgAddressKanaSearch.Controls.Add(Me.lstAddressKanaList)
        Me.tpgAddressKanaSearch.Location = New System.Drawing.Point(4, 29)
        Me.tpgAddressKanaSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tpgAddressKanaSearch.Name = "tpgAddressKanaSearch"
        Me.tpgAddressKanaSearch.Size = New System.Drawing.Size(575, 324)
        Me.tpgAddressKanaSearch.TabIndex = 3
        Me.tpgAddressKanaSearch.Text = " 住所(仮名)検索 "
        '
        'txtAddressKana
        '
        Me.txtAddressKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtAddressKana.Location = New System.Drawing.Point(8, 17)
        Me.txtAddressKana.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAddressKana.Name = "txtAddressKana"
        Me.txtAddressKana.Size = New System.Drawing.Size(275, 23)
        Me.txtAddressKana.TabIndex = 0
        '
        'btnAddressKanaSearch
        '
        Me.btnAddressKanaSearch.Location = New System.Drawing.Point(290, 14)
        Me.btnAddressKanaSearch.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnAddressKanaSearch.Name = "btnAddressKanaSearch"
        Me.btnAddressKanaSearch.Size = New System.Drawing.Size(97, 31)
        Me.btnAddressKanaSearch.TabIndex = 1
        Me.btnAddressKanaSearch.Text = "検索(&S)"
        Me.btnAddressKanaSearch.UseVisualStyleBackColor = True
        '
        'lstAddressKanaList
        '
        Me.lstAddressKanaList.ContextMenuStrip = Me.cmsCopy
        Me.lstAddressKanaList.FormattingEnabled = True
        Me.lstAddressKanaList.HorizontalScrollbar = True
        Me.lstAddressKanaList.ItemHeight = 16
        Me.lstAddressKanaList.Location = New System.Drawing.Point(8, 65)
        Me.lstAddressKanaList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstAddressKanaList.Name = "lstAddressKanaList"
        Me.lstAddressKanaList.Size = New System.Drawing.Size(555, 244)
        Me.lstAddressKanaList.TabIndex = 2
        '
        'AddressSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(608, 453)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblResultTitle)
        Me.Controls.Add(Me.lblResultCount)
        Me.Controls.Add(Me.txtSelectAddress)
        Me.Controls.Add(Me.tabSearch)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "AddressSearch"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.cmsCopy.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tabSearch.ResumeLayout(False)
        Me.tpgAddressSelect.ResumeLayout(False)
        Me.tpgAddressSelect.PerformLayout()
        Me.tpgZipcodeSearch.ResumeLayout(False)
        Me.tpgZipcodeSearch.PerformLayout()
        Me.tpgAddressSearch.ResumeLayout(False)
        Me.tpgAddressSearch.PerformLayout()
        Me.tpgAddressKanaSearch.ResumeLayout(False)
        Me.tpgAddressKanaSearch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmsCopy As System.Windows.Forms.ContextMenuStrip
    Private WithEvents lblAddress1Title As System.Windows.Forms.Label
    Private WithEvents lblAddress2Title As System.Windows.Forms.Label
    Private WithEvents lblAddress3Title As System.Windows.Forms.Label
    Friend WithEvents lstAddress1 As System.Windows.Forms.ListBox
    Friend WithEvents lstAddress2 As System.Windows.Forms.ListBox
    Friend WithEvents lstAddress3 As System.Windows.Forms.ListBox
    Friend WithEvents tsmiOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents txtSelectAddress As System.Windows.Forms.TextBox
    Friend WithEvents tsmiFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDataImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddressDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstZipcodeList As System.Windows.Forms.ListBox
    Friend WithEvents tpgZipcodeSearch As System.Windows.Forms.TabPage
    Friend WithEvents tpgAddressSelect As System.Windows.Forms.TabPage
    Friend WithEvents lblResultCount As System.Windows.Forms.Label
    Friend WithEvents tpgAddressSearch As System.Windows.Forms.TabPage
    Friend WithEvents tpgAddressKanaSearch As System.Windows.Forms.TabPage
    Friend WithEvents lstAddressList As System.Windows.Forms.ListBox
    Friend WithEvents lstAddressKanaList As System.Windows.Forms.ListBox
    Friend WithEvents btnAddressKanaSearch As System.Windows.Forms.Button
    Friend WithEvents btnZipcodeSearch As System.Windows.Forms.Button
    Friend WithEvents btnAddressSearch As System.Windows.Forms.Button
    Friend WithEvents txtAddressKana As System.Windows.Forms.TextBox
    Friend WithEvents lblResultTitle As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtZipcode As System.Windows.Forms.TextBox
    Friend WithEvents tabSearch As Smart.Tools.SmartPostal.BufferedTabControl
    Friend WithEvents tsmiSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiZipcodeCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddressCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddressKanaCopy As System.Windows.Forms.ToolStripMenuItem

End Class
