<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form003
    Inherits System.Windows.Forms.Form

    'フォームがデータをクリーンアップするときにオーバーライドします。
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
        Me.meidat = New System.Windows.Forms.DataGridView()
        Me.hpbutton = New System.Windows.Forms.Label()
        Me.EndButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Mise_LIst = New System.Windows.Forms.ListBox()
        Me.TMName = New System.Windows.Forms.TextBox()
        Me.LBLA = New System.Windows.Forms.Label()
        Me.NCode = New System.Windows.Forms.TextBox()
        Me.ManuButton = New System.Windows.Forms.Button()
        Me.LBL2 = New System.Windows.Forms.Label()
        Me.ActTuki = New System.Windows.Forms.TextBox()
        Me.LBL1 = New System.Windows.Forms.Label()
        Me.IN_Button = New System.Windows.Forms.Button()
        Me.Tmoney0 = New System.Windows.Forms.TextBox()
        Me.TMoney1 = New System.Windows.Forms.TextBox()
        Me.TMoney2 = New System.Windows.Forms.TextBox()
        Me.TMoney3 = New System.Windows.Forms.TextBox()
        Me.TMoney4 = New System.Windows.Forms.TextBox()
        Me.TMoney5 = New System.Windows.Forms.TextBox()
        Me.TMoney6 = New System.Windows.Forms.TextBox()
        Me.TMoney7 = New System.Windows.Forms.TextBox()
        Me.TMoney8 = New System.Windows.Forms.TextBox()
        Me.Total = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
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
        Me.hpbutton.Text = "FORM003"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EndButton
        '
        Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EndButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndButton.Location = New System.Drawing.Point(733, 447)
        Me.EndButton.Name = "EndButton"
        Me.EndButton.Size = New System.Drawing.Size(182, 84)
        Me.EndButton.TabIndex = 26
        Me.EndButton.Text = "戻 る"
        Me.EndButton.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OKButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKButton.Location = New System.Drawing.Point(533, 447)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(182, 84)
        Me.OKButton.TabIndex = 45
        Me.OKButton.Text = "印 刷"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'Mise_LIst
        '
        Me.Mise_LIst.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mise_LIst.FormattingEnabled = True
        Me.Mise_LIst.ItemHeight = 16
        Me.Mise_LIst.Location = New System.Drawing.Point(631, 56)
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
        'IN_Button
        '
        Me.IN_Button.BackColor = System.Drawing.Color.MediumOrchid
        Me.IN_Button.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IN_Button.Location = New System.Drawing.Point(426, 56)
        Me.IN_Button.Name = "IN_Button"
        Me.IN_Button.Size = New System.Drawing.Size(107, 27)
        Me.IN_Button.TabIndex = 159
        Me.IN_Button.Text = "印"
        Me.IN_Button.UseVisualStyleBackColor = False
        '
        'Tmoney0
        '
        Me.Tmoney0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tmoney0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Tmoney0.Location = New System.Drawing.Point(122, 391)
        Me.Tmoney0.MaxLength = 5
        Me.Tmoney0.Name = "Tmoney0"
        Me.Tmoney0.Size = New System.Drawing.Size(47, 23)
        Me.Tmoney0.TabIndex = 160
        Me.Tmoney0.Text = "12345"
        '
        'TMoney1
        '
        Me.TMoney1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney1.Location = New System.Drawing.Point(122, 422)
        Me.TMoney1.MaxLength = 5
        Me.TMoney1.Name = "TMoney1"
        Me.TMoney1.Size = New System.Drawing.Size(47, 23)
        Me.TMoney1.TabIndex = 161
        Me.TMoney1.Text = "12345"
        '
        'TMoney2
        '
        Me.TMoney2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney2.Location = New System.Drawing.Point(122, 452)
        Me.TMoney2.MaxLength = 5
        Me.TMoney2.Name = "TMoney2"
        Me.TMoney2.Size = New System.Drawing.Size(47, 23)
        Me.TMoney2.TabIndex = 162
        Me.TMoney2.Text = "12345"
        '
        'TMoney3
        '
        Me.TMoney3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney3.Location = New System.Drawing.Point(267, 391)
        Me.TMoney3.MaxLength = 5
        Me.TMoney3.Name = "TMoney3"
        Me.TMoney3.Size = New System.Drawing.Size(47, 23)
        Me.TMoney3.TabIndex = 163
        Me.TMoney3.Text = "12345"
        '
        'TMoney4
        '
        Me.TMoney4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney4.Location = New System.Drawing.Point(267, 422)
        Me.TMoney4.MaxLength = 5
        Me.TMoney4.Name = "TMoney4"
        Me.TMoney4.Size = New System.Drawing.Size(47, 23)
        Me.TMoney4.TabIndex = 164
        Me.TMoney4.Text = "12345"
        '
        'TMoney5
        '
        Me.TMoney5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney5.Location = New System.Drawing.Point(267, 452)
        Me.TMoney5.MaxLength = 5
        Me.TMoney5.Name = "TMoney5"
        Me.TMoney5.Size = New System.Drawing.Size(47, 23)
        Me.TMoney5.TabIndex = 165
        Me.TMoney5.Text = "12345"
        '
        'TMoney6
        '
        Me.TMoney6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney6.Location = New System.Drawing.Point(409, 391)
        Me.TMoney6.MaxLength = 5
        Me.TMoney6.Name = "TMoney6"
        Me.TMoney6.Size = New System.Drawing.Size(47, 23)
        Me.TMoney6.TabIndex = 166
        Me.TMoney6.Text = "12345"
        '
        'TMoney7
        '
        Me.TMoney7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney7.Location = New System.Drawing.Point(409, 422)
        Me.TMoney7.MaxLength = 5
        Me.TMoney7.Name = "TMoney7"
        Me.TMoney7.Size = New System.Drawing.Size(47, 23)
        Me.TMoney7.TabIndex = 167
        Me.TMoney7.Text = "12345"
        '
        'TMoney8
        '
        Me.TMoney8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMoney8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TMoney8.Location = New System.Drawing.Point(409, 452)
        Me.TMoney8.MaxLength = 5
        Me.TMoney8.Name = "TMoney8"
        Me.TMoney8.Size = New System.Drawing.Size(47, 23)
        Me.TMoney8.TabIndex = 168
        Me.TMoney8.Text = "12345"
        '
        'Total
        '
        Me.Total.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Total.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Total.Location = New System.Drawing.Point(783, 391)
        Me.Total.MaxLength = 10
        Me.Total.Name = "Total"
        Me.Total.Size = New System.Drawing.Size(89, 23)
        Me.Total.TabIndex = 169
        Me.Total.Text = "1234567890"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(37, 387)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 27)
        Me.Label1.TabIndex = 170
        Me.Label1.Text = "\10,000"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(37, 418)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 27)
        Me.Label2.TabIndex = 171
        Me.Label2.Text = "\5,000"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(37, 450)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 27)
        Me.Label3.TabIndex = 172
        Me.Label3.Text = "\1,000"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(181, 389)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 27)
        Me.Label4.TabIndex = 173
        Me.Label4.Text = "\500"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(181, 420)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 27)
        Me.Label5.TabIndex = 174
        Me.Label5.Text = "\100"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(181, 450)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 27)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "\50"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(327, 387)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 27)
        Me.Label7.TabIndex = 176
        Me.Label7.Text = "\10"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(327, 420)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 27)
        Me.Label8.TabIndex = 177
        Me.Label8.Text = "\5"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(327, 450)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 27)
        Me.Label9.TabIndex = 178
        Me.Label9.Text = "\1"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(678, 389)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 27)
        Me.Label10.TabIndex = 179
        Me.Label10.Text = "合計金額"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Form003
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(945, 543)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Total)
        Me.Controls.Add(Me.TMoney8)
        Me.Controls.Add(Me.TMoney7)
        Me.Controls.Add(Me.TMoney6)
        Me.Controls.Add(Me.TMoney5)
        Me.Controls.Add(Me.TMoney4)
        Me.Controls.Add(Me.TMoney3)
        Me.Controls.Add(Me.TMoney2)
        Me.Controls.Add(Me.TMoney1)
        Me.Controls.Add(Me.Tmoney0)
        Me.Controls.Add(Me.IN_Button)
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
        Me.Name = "Form003"
        Me.Text = "給与一覧出力処理"
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents meidat As DataGridView
    Friend WithEvents hpbutton As Label
    Friend WithEvents EndButton As Button
    Friend WithEvents OKButton As Button
    Friend WithEvents NCode As TextBox
    Friend WithEvents LBLA As Label
    Friend WithEvents TMName As TextBox
    Friend WithEvents ManuButton As Button
    Friend WithEvents Mise_LIst As ListBox
    Friend WithEvents LBL2 As Label
    Friend WithEvents ActTuki As TextBox
    Friend WithEvents LBL1 As Label
    Friend WithEvents IN_Button As Button
    Friend WithEvents Tmoney0 As TextBox
    Friend WithEvents TMoney1 As TextBox
    Friend WithEvents TMoney2 As TextBox
    Friend WithEvents TMoney3 As TextBox
    Friend WithEvents TMoney4 As TextBox
    Friend WithEvents TMoney5 As TextBox
    Friend WithEvents TMoney6 As TextBox
    Friend WithEvents TMoney7 As TextBox
    Friend WithEvents TMoney8 As TextBox
    Friend WithEvents Total As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
End Class
