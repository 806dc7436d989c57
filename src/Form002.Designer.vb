<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form002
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
        Me.meidat = New System.Windows.Forms.DataGridView
        Me.hpbutton = New System.Windows.Forms.Label
        Me.EndButton = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.Mise_LIst = New System.Windows.Forms.ListBox
        Me.TMName = New System.Windows.Forms.TextBox
        Me.LBLA = New System.Windows.Forms.Label
        Me.NCode = New System.Windows.Forms.TextBox
        Me.ManuButton = New System.Windows.Forms.Button
        Me.LBL2 = New System.Windows.Forms.Label
        Me.ActTuki = New System.Windows.Forms.TextBox
        Me.LBL1 = New System.Windows.Forms.Label
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'meidat
        '
        Me.meidat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.meidat.Location = New System.Drawing.Point(30, 98)
        Me.meidat.Name = "meidat"
        Me.meidat.RowTemplate.Height = 21
        Me.meidat.Size = New System.Drawing.Size(885, 275)
        Me.meidat.TabIndex = 21
        '
        'hpbutton
        '
        Me.hpbutton.BackColor = System.Drawing.Color.Aqua
        Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hpbutton.ForeColor = System.Drawing.Color.Blue
        Me.hpbutton.Location = New System.Drawing.Point(802, 10)
        Me.hpbutton.Name = "hpbutton"
        Me.hpbutton.Size = New System.Drawing.Size(111, 22)
        Me.hpbutton.TabIndex = 22
        Me.hpbutton.Text = "FORM002"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EndButton
        '
        Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EndButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndButton.Location = New System.Drawing.Point(733, 391)
        Me.EndButton.Name = "EndButton"
        Me.EndButton.Size = New System.Drawing.Size(182, 84)
        Me.EndButton.TabIndex = 26
        Me.EndButton.Text = "戻 る"
        Me.EndButton.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OKButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKButton.Location = New System.Drawing.Point(533, 391)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(182, 84)
        Me.OKButton.TabIndex = 45
        Me.OKButton.Text = "更 新"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'Mise_LIst
        '
        Me.Mise_LIst.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mise_LIst.FormattingEnabled = True
        Me.Mise_LIst.ItemHeight = 16
        Me.Mise_LIst.Location = New System.Drawing.Point(373, 19)
        Me.Mise_LIst.Name = "Mise_LIst"
        Me.Mise_LIst.Size = New System.Drawing.Size(311, 212)
        Me.Mise_LIst.TabIndex = 146
        '
        'TMName
        '
        Me.TMName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TMName.Location = New System.Drawing.Point(159, 58)
        Me.TMName.MaxLength = 30
        Me.TMName.Name = "TMName"
        Me.TMName.Size = New System.Drawing.Size(248, 23)
        Me.TMName.TabIndex = 79
        Me.TMName.Text = "123456789012345678901234567890"
        '
        'LBLA
        '
        Me.LBLA.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.LBLA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLA.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBLA.Location = New System.Drawing.Point(39, 56)
        Me.LBLA.Name = "LBLA"
        Me.LBLA.Size = New System.Drawing.Size(70, 27)
        Me.LBLA.TabIndex = 78
        Me.LBLA.Text = "店No"
        Me.LBLA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NCode
        '
        Me.NCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.NCode.Location = New System.Drawing.Point(123, 58)
        Me.NCode.MaxLength = 3
        Me.NCode.Name = "NCode"
        Me.NCode.Size = New System.Drawing.Size(30, 23)
        Me.NCode.TabIndex = 77
        Me.NCode.Text = "123"
        '
        'ManuButton
        '
        Me.ManuButton.BackColor = System.Drawing.Color.LightCoral
        Me.ManuButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ManuButton.Location = New System.Drawing.Point(802, 35)
        Me.ManuButton.Name = "ManuButton"
        Me.ManuButton.Size = New System.Drawing.Size(113, 27)
        Me.ManuButton.TabIndex = 145
        Me.ManuButton.Text = "HELP"
        Me.ManuButton.UseVisualStyleBackColor = False
        '
        'LBL2
        '
        Me.LBL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL2.Location = New System.Drawing.Point(159, 18)
        Me.LBL2.Name = "LBL2"
        Me.LBL2.Size = New System.Drawing.Size(40, 27)
        Me.LBL2.TabIndex = 158
        Me.LBL2.Text = "年月"
        Me.LBL2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ActTuki
        '
        Me.ActTuki.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ActTuki.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ActTuki.Location = New System.Drawing.Point(89, 20)
        Me.ActTuki.MaxLength = 7
        Me.ActTuki.Name = "ActTuki"
        Me.ActTuki.Size = New System.Drawing.Size(64, 23)
        Me.ActTuki.TabIndex = 157
        Me.ActTuki.Text = "2014/01"
        '
        'LBL1
        '
        Me.LBL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL1.Location = New System.Drawing.Point(37, 19)
        Me.LBL1.Name = "LBL1"
        Me.LBL1.Size = New System.Drawing.Size(46, 27)
        Me.LBL1.TabIndex = 156
        Me.LBL1.Text = "処理"
        Me.LBL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Form002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(945, 504)
        Me.Controls.Add(Me.LBL2)
        Me.Controls.Add(Me.ActTuki)
        Me.Controls.Add(Me.LBL1)
        Me.Controls.Add(Me.Mise_LIst)
        Me.Controls.Add(Me.ManuButton)
        Me.Controls.Add(Me.TMName)
        Me.Controls.Add(Me.NCode)
        Me.Controls.Add(Me.LBLA)
        Me.Controls.Add(Me.EndButton)
        Me.Controls.Add(Me.hpbutton)
        Me.Controls.Add(Me.meidat)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "Form002"
        Me.Text = "手当入力処理"
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents meidat As System.Windows.Forms.DataGridView
    Friend WithEvents hpbutton As System.Windows.Forms.Label
    Friend WithEvents EndButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents NCode As System.Windows.Forms.TextBox
    Friend WithEvents LBLA As System.Windows.Forms.Label
    Friend WithEvents TMName As System.Windows.Forms.TextBox
    Friend WithEvents ManuButton As System.Windows.Forms.Button
    Friend WithEvents Mise_LIst As System.Windows.Forms.ListBox
    Friend WithEvents LBL2 As System.Windows.Forms.Label
    Friend WithEvents ActTuki As System.Windows.Forms.TextBox
    Friend WithEvents LBL1 As System.Windows.Forms.Label
End Class
