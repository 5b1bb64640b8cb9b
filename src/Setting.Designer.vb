<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setting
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMaxCountTitle = New System.Windows.Forms.Label
        Me.nudMaxCount = New System.Windows.Forms.NumericUpDown
        Me.chkZipMark = New System.Windows.Forms.CheckBox
        Me.chkZipHyphen = New System.Windows.Forms.CheckBox
        Me.lblHiraganaTitle = New System.Windows.Forms.Label
        Me.lblZipMarkTitle = New System.Windows.Forms.Label
        Me.lblZipHyphenTitle = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboKanaFormat = New System.Windows.Forms.ComboBox
        CType(Me.nudMaxCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMaxCountTitle
        '
        Me.lblMaxCountTitle.AutoSize = True
        Me.lblMaxCountTitle.Location = New System.Drawing.Point(13, 144)
        Me.lblMaxCountTitle.Name = "lblMaxCountTitle"
        Me.lblMaxCountTitle.Size = New System.Drawing.Size(104, 16)
        Me.lblMaxCountTitle.TabIndex = 1
        Me.lblMaxCountTitle.Text = "最大表示件数"
        '
        'nudMaxCount
        '
        Me.nudMaxCount.Location = New System.Drawing.Point(265, 142)
        Me.nudMaxCount.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudMaxCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMaxCount.Name = "nudMaxCount"
        Me.nudMaxCount.Size = New System.Drawing.Size(69, 23)
        Me.nudMaxCount.TabIndex = 3
        Me.nudMaxCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMaxCount.ThousandsSeparator = True
        Me.nudMaxCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkZipMark
        '
        Me.chkZipMark.AutoSize = True
        Me.chkZipMark.Location = New System.Drawing.Point(292, 51)
        Me.chkZipMark.Name = "chkZipMark"
        Me.chkZipMark.Size = New System.Drawing.Size(15, 14)
        Me.chkZipMark.TabIndex = 1
        Me.chkZipMark.UseVisualStyleBackColor = True
        '
        'chkZipHyphen
        '
        Me.chkZipHyphen.AutoSize = True
        Me.chkZipHyphen.Location = New System.Drawing.Point(292, 87)
        Me.chkZipHyphen.Name = "chkZipHyphen"
        Me.chkZipHyphen.Size = New System.Drawing.Size(15, 14)
        Me.chkZipHyphen.TabIndex = 2
        Me.chkZipHyphen.UseVisualStyleBackColor = True
        '
        'lblHiraganaTitle
        '
        Me.lblHiraganaTitle.AutoSize = True
        Me.lblHiraganaTitle.Location = New System.Drawing.Point(13, 14)
        Me.lblHiraganaTitle.Name = "lblHiraganaTitle"
        Me.lblHiraganaTitle.Size = New System.Drawing.Size(168, 16)
        Me.lblHiraganaTitle.TabIndex = 1
        Me.lblHiraganaTitle.Text = "住所(仮名)の表示形式"
        '
        'lblZipMarkTitle
        '
        Me.lblZipMarkTitle.AutoSize = True
        Me.lblZipMarkTitle.Location = New System.Drawing.Point(13, 50)
        Me.lblZipMarkTitle.Name = "lblZipMarkTitle"
        Me.lblZipMarkTitle.Size = New System.Drawing.Size(200, 16)
        Me.lblZipMarkTitle.TabIndex = 1
        Me.lblZipMarkTitle.Text = "郵便番号に""〒""を追加する"
        '
        'lblZipHyphenTitle
        '
        Me.lblZipHyphenTitle.AutoSize = True
        Me.lblZipHyphenTitle.Location = New System.Drawing.Point(13, 86)
        Me.lblZipHyphenTitle.Name = "lblZipHyphenTitle"
        Me.lblZipHyphenTitle.Size = New System.Drawing.Size(200, 16)
        Me.lblZipHyphenTitle.TabIndex = 1
        Me.lblZipHyphenTitle.Text = "郵便番号に""－""を追加する"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(74, 220)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(122, 31)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "適用(&A)"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(233, 220)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(122, 31)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル(&C)"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.cboKanaFormat)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblHiraganaTitle)
        Me.Panel1.Controls.Add(Me.nudMaxCount)
        Me.Panel1.Controls.Add(Me.lblZipHyphenTitle)
        Me.Panel1.Controls.Add(Me.chkZipMark)
        Me.Panel1.Controls.Add(Me.lblZipMarkTitle)
        Me.Panel1.Controls.Add(Me.chkZipHyphen)
        Me.Panel1.Controls.Add(Me.lblMaxCountTitle)
        Me.Panel1.Location = New System.Drawing.Point(18, 19)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(385, 183)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(362, 2)
        Me.Label1.TabIndex = 4
        '
        'cboKanaFormat
        '
        Me.cboKanaFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKanaFormat.FormattingEnabled = True
        Me.cboKanaFormat.Items.AddRange(New Object() {"半角カタカナ", "全角カタカナ", "ひらがな"})
        Me.cboKanaFormat.Location = New System.Drawing.Point(236, 11)
        Me.cboKanaFormat.Name = "cboKanaFormat"
        Me.cboKanaFormat.Size = New System.Drawing.Size(127, 24)
        Me.cboKanaFormat.TabIndex = 4
        '
        'Setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 265)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "Setting"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting"
        CType(Me.nudMaxCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMaxCountTitle As System.Windows.Forms.Label
    Friend WithEvents nudMaxCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkZipMark As System.Windows.Forms.CheckBox
    Friend WithEvents chkZipHyphen As System.Windows.Forms.CheckBox
    Friend WithEvents lblHiraganaTitle As System.Windows.Forms.Label
    Friend WithEvents lblZipMarkTitle As System.Windows.Forms.Label
    Friend WithEvents lblZipHyphenTitle As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboKanaFormat As System.Windows.Forms.ComboBox
End Class
