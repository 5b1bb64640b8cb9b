<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemVersion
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
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblURLTitle = New System.Windows.Forms.Label()
        Me.lnkURL = New System.Windows.Forms.LinkLabel()
        Me.lblAddressDataVersion = New System.Windows.Forms.Label()
        Me.lblAddressDataVersionTitle = New System.Windows.Forms.Label()
        Me.pnlDataVersion = New System.Windows.Forms.Panel()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDataVersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(12, 12)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(73, 66)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(252, 87)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(112, 19)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Ver. 1.0.0.1"
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(0, 268)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(372, 23)
        Me.lblCopyright.TabIndex = 0
        Me.lblCopyright.Text = "Copyright (C)  2007  Example Works. All rights reserved."
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(151, 294)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblProductName
        '
        Me.lblProductName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(91, 30)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(232, 30)
        Me.lblProductName.TabIndex = 0
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(13, 154)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(351, 67)
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.TabStop = False
        Me.txtDescription.Text = "この製品は、日本国著作権法および国際条約により保護されています。この製品の全部または一部を無断で複" & _
            "製したり、無断で複製物を頒布すると、著作権の侵害となりますのでご注意くだ" & _
            "さい。"
        '
        'lblURLTitle
        '
        Me.lblURLTitle.AutoSize = True
        Me.lblURLTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURLTitle.Location = New System.Drawing.Point(62, 235)
        Me.lblURLTitle.Name = "lblURLTitle"
        Me.lblURLTitle.Size = New System.Drawing.Size(39, 18)
        Me.lblURLTitle.TabIndex = 0
        Me.lblURLTitle.Text = "URL"
        '
        'lnkURL
        '
        Me.lnkURL.AutoSize = True
        Me.lnkURL.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkURL.Location = New System.Drawing.Point(108, 235)
        Me.lnkURL.Name = "lnkURL"
        Me.lnkURL.Size = New System.Drawing.Size(199, 18)
        Me.lnkURL.TabIndex = 1
        Me.lnkURL.TabStop = True
        Me.lnkURL.Text = "http://www.example-works.example/"
        '
        'lblAddressDataVersion
        '
        Me.lblAddressDataVersion.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddressDataVersion.Location = New System.Drawing.Point(169, 9)
        Me.lblAddressDataVersion.Name = "lblAddressDataVersion"
        Me.lblAddressDataVersion.Size = New System.Drawing.Size(177, 15)
        Me.lblAddressDataVersion.TabIndex = 0
        Me.lblAddressDataVersion.Text = "平成19年 8月31日 更新版"
        Me.lblAddressDataVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAddressDataVersionTitle
        '
        Me.lblAddressDataVersionTitle.AutoSize = True
        Me.lblAddressDataVersionTitle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddressDataVersionTitle.Location = New System.Drawing.Point(3, 9)
        Me.lblAddressDataVersionTitle.Name = "lblAddressDataVersionTitle"
        Me.lblAddressDataVersionTitle.Size = New System.Drawing.Size(151, 15)
        Me.lblAddressDataVersionTitle.TabIndex = 0
        Me.lblAddressDataVersionTitle.Text = "住所の郵便番号データ"
        '
        'pnlDataVersion
        '
        Me.pnlDataVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDataVersion.Controls.Add(Me.lblAddressDataVersion)
        Me.pnlDataVersion.Controls.Add(Me.lblAddressDataVersionTitle)
        Me.pnlDataVersion.Location = New System.Drawing.Point(12, 110)
        Me.pnlDataVersion.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlDataVersion.Name = "pnlDataVersion"
        Me.pnlDataVersion.Size = New System.Drawing.Size(351, 36)
        Me.pnlDataVersion.TabIndex = 0
        '
        'SystemVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlDataVersion)
        Me.Controls.Add(Me.lnkURL)
        Me.Controls.Add(Me.lblURLTitle)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.txtDescription)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "SystemVersion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  "
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDataVersion.ResumeLayout(False)
        Me.pnlDataVersion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblURLTitle As System.Windows.Forms.Label
    Friend WithEvents lnkURL As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAddressDataVersion As System.Windows.Forms.Label
    Friend WithEvents lblAddressDataVersionTitle As System.Windows.Forms.Label
    Friend WithEvents pnlDataVersion As System.Windows.Forms.Panel

End Class
