<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formm01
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
        Me.meidat = New System.Windows.Forms.DataGridView
        Me.hpbutton = New System.Windows.Forms.Label
        Me.EndButton = New System.Windows.Forms.Button
        Me.Del_Chk = New System.Windows.Forms.CheckBox
        Me.PanelFrame = New System.Windows.Forms.Panel
        Me.TSthi = New System.Windows.Forms.TextBox
        Me.LBL2 = New System.Windows.Forms.Label
        Me.TName = New System.Windows.Forms.TextBox
        Me.Tcode = New System.Windows.Forms.TextBox
        Me.LBL1 = New System.Windows.Forms.Label
        Me.LBL0 = New System.Windows.Forms.Label
        Me.OKButton = New System.Windows.Forms.Button
        Me.ClsButton = New System.Windows.Forms.Button
        Me.LBACT = New System.Windows.Forms.Label
        Me.NewButton = New System.Windows.Forms.Button
        Me.ManuButton = New System.Windows.Forms.Button
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'meidat
        '
        Me.meidat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.meidat.Location = New System.Drawing.Point(87, 79)
        Me.meidat.Name = "meidat"
        Me.meidat.RowTemplate.Height = 21
        Me.meidat.Size = New System.Drawing.Size(334, 251)
        Me.meidat.TabIndex = 21
        '
        'hpbutton
        '
        Me.hpbutton.BackColor = System.Drawing.Color.Aqua
        Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hpbutton.ForeColor = System.Drawing.Color.Blue
        Me.hpbutton.Location = New System.Drawing.Point(391, 19)
        Me.hpbutton.Name = "hpbutton"
        Me.hpbutton.Size = New System.Drawing.Size(111, 22)
        Me.hpbutton.TabIndex = 22
        Me.hpbutton.Text = "FORMM01"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EndButton
        '
        Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EndButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndButton.Location = New System.Drawing.Point(320, 347)
        Me.EndButton.Name = "EndButton"
        Me.EndButton.Size = New System.Drawing.Size(182, 84)
        Me.EndButton.TabIndex = 26
        Me.EndButton.Text = "戻 る"
        Me.EndButton.UseVisualStyleBackColor = False
        '
        'Del_Chk
        '
        Me.Del_Chk.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Del_Chk.Location = New System.Drawing.Point(87, 347)
        Me.Del_Chk.Name = "Del_Chk"
        Me.Del_Chk.Size = New System.Drawing.Size(92, 29)
        Me.Del_Chk.TabIndex = 27
        Me.Del_Chk.Text = "削　除"
        Me.Del_Chk.UseVisualStyleBackColor = True
        '
        'PanelFrame
        '
        Me.PanelFrame.BackColor = System.Drawing.Color.AntiqueWhite
        Me.PanelFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFrame.Controls.Add(Me.TSthi)
        Me.PanelFrame.Controls.Add(Me.LBL2)
        Me.PanelFrame.Controls.Add(Me.TName)
        Me.PanelFrame.Controls.Add(Me.Tcode)
        Me.PanelFrame.Controls.Add(Me.LBL1)
        Me.PanelFrame.Controls.Add(Me.LBL0)
        Me.PanelFrame.Controls.Add(Me.OKButton)
        Me.PanelFrame.Controls.Add(Me.ClsButton)
        Me.PanelFrame.Location = New System.Drawing.Point(118, 100)
        Me.PanelFrame.Name = "PanelFrame"
        Me.PanelFrame.Size = New System.Drawing.Size(366, 262)
        Me.PanelFrame.TabIndex = 43
        '
        'TSthi
        '
        Me.TSthi.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSthi.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TSthi.Location = New System.Drawing.Point(119, 118)
        Me.TSthi.MaxLength = 2
        Me.TSthi.Name = "TSthi"
        Me.TSthi.Size = New System.Drawing.Size(23, 23)
        Me.TSthi.TabIndex = 53
        Me.TSthi.Text = "12"
        '
        'LBL2
        '
        Me.LBL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL2.Location = New System.Drawing.Point(42, 116)
        Me.LBL2.Name = "LBL2"
        Me.LBL2.Size = New System.Drawing.Size(58, 27)
        Me.LBL2.TabIndex = 52
        Me.LBL2.Text = "締日"
        Me.LBL2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TName
        '
        Me.TName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TName.Location = New System.Drawing.Point(116, 81)
        Me.TName.MaxLength = 20
        Me.TName.Name = "TName"
        Me.TName.Size = New System.Drawing.Size(171, 23)
        Me.TName.TabIndex = 51
        Me.TName.Text = "12345678901234567890"
        '
        'Tcode
        '
        Me.Tcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tcode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Tcode.Location = New System.Drawing.Point(116, 44)
        Me.Tcode.MaxLength = 3
        Me.Tcode.Name = "Tcode"
        Me.Tcode.Size = New System.Drawing.Size(36, 23)
        Me.Tcode.TabIndex = 50
        Me.Tcode.Text = "123"
        '
        'LBL1
        '
        Me.LBL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL1.Location = New System.Drawing.Point(39, 77)
        Me.LBL1.Name = "LBL1"
        Me.LBL1.Size = New System.Drawing.Size(68, 27)
        Me.LBL1.TabIndex = 47
        Me.LBL1.Text = "店　名"
        Me.LBL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL0
        '
        Me.LBL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL0.Location = New System.Drawing.Point(39, 42)
        Me.LBL0.Name = "LBL0"
        Me.LBL0.Size = New System.Drawing.Size(68, 27)
        Me.LBL0.TabIndex = 46
        Me.LBL0.Text = "店No"
        Me.LBL0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OKButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKButton.Location = New System.Drawing.Point(45, 159)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(132, 70)
        Me.OKButton.TabIndex = 45
        Me.OKButton.Text = "登 録"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'ClsButton
        '
        Me.ClsButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClsButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClsButton.Location = New System.Drawing.Point(193, 157)
        Me.ClsButton.Name = "ClsButton"
        Me.ClsButton.Size = New System.Drawing.Size(132, 72)
        Me.ClsButton.TabIndex = 44
        Me.ClsButton.Text = "閉じる"
        Me.ClsButton.UseVisualStyleBackColor = False
        '
        'LBACT
        '
        Me.LBACT.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.LBACT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBACT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LBACT.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBACT.ForeColor = System.Drawing.Color.Blue
        Me.LBACT.Location = New System.Drawing.Point(295, 19)
        Me.LBACT.Name = "LBACT"
        Me.LBACT.Size = New System.Drawing.Size(90, 22)
        Me.LBACT.TabIndex = 44
        Me.LBACT.Text = "登 録"
        Me.LBACT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.Aqua
        Me.NewButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NewButton.Location = New System.Drawing.Point(87, 19)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Size = New System.Drawing.Size(132, 28)
        Me.NewButton.TabIndex = 46
        Me.NewButton.Text = "新 規"
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'ManuButton
        '
        Me.ManuButton.BackColor = System.Drawing.Color.LightCoral
        Me.ManuButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ManuButton.Location = New System.Drawing.Point(391, 43)
        Me.ManuButton.Name = "ManuButton"
        Me.ManuButton.Size = New System.Drawing.Size(113, 27)
        Me.ManuButton.TabIndex = 144
        Me.ManuButton.Text = "HELP"
        Me.ManuButton.UseVisualStyleBackColor = False
        '
        'Formm01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(531, 461)
        Me.Controls.Add(Me.ManuButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.LBACT)
        Me.Controls.Add(Me.PanelFrame)
        Me.Controls.Add(Me.Del_Chk)
        Me.Controls.Add(Me.EndButton)
        Me.Controls.Add(Me.hpbutton)
        Me.Controls.Add(Me.meidat)
        Me.Name = "Formm01"
        Me.Text = "店 保守"
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFrame.ResumeLayout(False)
        Me.PanelFrame.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents meidat As System.Windows.Forms.DataGridView
    Friend WithEvents hpbutton As System.Windows.Forms.Label
    Friend WithEvents EndButton As System.Windows.Forms.Button
    Friend WithEvents Del_Chk As System.Windows.Forms.CheckBox
    Friend WithEvents PanelFrame As System.Windows.Forms.Panel
    Friend WithEvents LBL1 As System.Windows.Forms.Label
    Friend WithEvents LBL0 As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents ClsButton As System.Windows.Forms.Button
    Friend WithEvents TName As System.Windows.Forms.TextBox
    Friend WithEvents Tcode As System.Windows.Forms.TextBox
    Friend WithEvents LBACT As System.Windows.Forms.Label
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents ManuButton As System.Windows.Forms.Button
    Friend WithEvents TSthi As System.Windows.Forms.TextBox
    Friend WithEvents LBL2 As System.Windows.Forms.Label
End Class
