<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formmenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Formmenu))
        Me.menubutton0 = New System.Windows.Forms.Button()
        Me.menubutton1 = New System.Windows.Forms.Button()
        Me.LBTitle = New System.Windows.Forms.Label()
        Me.menubutton2 = New System.Windows.Forms.Button()
        Me.menubutton3 = New System.Windows.Forms.Button()
        Me.LBVer = New System.Windows.Forms.Label()
        Me.RMenuButton0 = New System.Windows.Forms.Button()
        Me.RLabel = New System.Windows.Forms.Label()
        Me.Lbrmm = New System.Windows.Forms.Label()
        Me.RMenuButton1 = New System.Windows.Forms.Button()
        Me.RMenuButton2 = New System.Windows.Forms.Button()
        Me.RMenuButton3 = New System.Windows.Forms.Button()
        Me.RMenuButton4 = New System.Windows.Forms.Button()
        Me.RMenuButton5 = New System.Windows.Forms.Button()
        Me.Endbutton = New System.Windows.Forms.Button()
        Me.hpbutton = New System.Windows.Forms.Label()
        Me.LBKey = New System.Windows.Forms.Label()
        Me.KeyButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ManuButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'menubutton0
        '
        Me.menubutton0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.menubutton0.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.menubutton0.Location = New System.Drawing.Point(25, 67)
        Me.menubutton0.Name = "menubutton0"
        Me.menubutton0.Size = New System.Drawing.Size(321, 58)
        Me.menubutton0.TabIndex = 0
        Me.menubutton0.Text = "入力処理"
        Me.menubutton0.UseVisualStyleBackColor = False
        '
        'menubutton1
        '
        Me.menubutton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.menubutton1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.menubutton1.Location = New System.Drawing.Point(25, 127)
        Me.menubutton1.Name = "menubutton1"
        Me.menubutton1.Size = New System.Drawing.Size(321, 58)
        Me.menubutton1.TabIndex = 1
        Me.menubutton1.Text = "出力処理"
        Me.menubutton1.UseVisualStyleBackColor = False
        '
        'LBTitle
        '
        Me.LBTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBTitle.CausesValidation = False
        Me.LBTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBTitle.Font = New System.Drawing.Font("HGP創英角ﾎﾟｯﾌﾟ体", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBTitle.Location = New System.Drawing.Point(0, 0)
        Me.LBTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.LBTitle.Name = "LBTitle"
        Me.LBTitle.Size = New System.Drawing.Size(710, 61)
        Me.LBTitle.TabIndex = 2
        Me.LBTitle.Text = "給与管理"
        Me.LBTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LBTitle.UseCompatibleTextRendering = True
        '
        'menubutton2
        '
        Me.menubutton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.menubutton2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.menubutton2.Location = New System.Drawing.Point(25, 188)
        Me.menubutton2.Name = "menubutton2"
        Me.menubutton2.Size = New System.Drawing.Size(321, 58)
        Me.menubutton2.TabIndex = 3
        Me.menubutton2.Text = "マスタ保守"
        Me.menubutton2.UseVisualStyleBackColor = False
        '
        'menubutton3
        '
        Me.menubutton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.menubutton3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.menubutton3.Location = New System.Drawing.Point(25, 250)
        Me.menubutton3.Name = "menubutton3"
        Me.menubutton3.Size = New System.Drawing.Size(321, 58)
        Me.menubutton3.TabIndex = 4
        Me.menubutton3.Text = "随時処理"
        Me.menubutton3.UseVisualStyleBackColor = False
        '
        'LBVer
        '
        Me.LBVer.BackColor = System.Drawing.Color.White
        Me.LBVer.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBVer.Location = New System.Drawing.Point(12, 10)
        Me.LBVer.Name = "LBVer"
        Me.LBVer.Size = New System.Drawing.Size(134, 21)
        Me.LBVer.TabIndex = 6
        Me.LBVer.Text = "Label1"
        '
        'RMenuButton0
        '
        Me.RMenuButton0.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.RMenuButton0.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RMenuButton0.Location = New System.Drawing.Point(363, 113)
        Me.RMenuButton0.Name = "RMenuButton0"
        Me.RMenuButton0.Size = New System.Drawing.Size(317, 47)
        Me.RMenuButton0.TabIndex = 7
        Me.RMenuButton0.Text = "入力処理"
        Me.RMenuButton0.UseVisualStyleBackColor = False
        '
        'RLabel
        '
        Me.RLabel.BackColor = System.Drawing.Color.White
        Me.RLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RLabel.Location = New System.Drawing.Point(364, 66)
        Me.RLabel.Name = "RLabel"
        Me.RLabel.Size = New System.Drawing.Size(315, 44)
        Me.RLabel.TabIndex = 8
        '
        'Lbrmm
        '
        Me.Lbrmm.BackColor = System.Drawing.Color.White
        Me.Lbrmm.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbrmm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Lbrmm.Location = New System.Drawing.Point(368, 70)
        Me.Lbrmm.Name = "Lbrmm"
        Me.Lbrmm.Size = New System.Drawing.Size(307, 36)
        Me.Lbrmm.TabIndex = 9
        Me.Lbrmm.Text = "サンプル"
        Me.Lbrmm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RMenuButton1
        '
        Me.RMenuButton1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.RMenuButton1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RMenuButton1.Location = New System.Drawing.Point(363, 162)
        Me.RMenuButton1.Name = "RMenuButton1"
        Me.RMenuButton1.Size = New System.Drawing.Size(317, 47)
        Me.RMenuButton1.TabIndex = 17
        Me.RMenuButton1.Text = "入力処理"
        Me.RMenuButton1.UseVisualStyleBackColor = False
        '
        'RMenuButton2
        '
        Me.RMenuButton2.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.RMenuButton2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RMenuButton2.Location = New System.Drawing.Point(363, 211)
        Me.RMenuButton2.Name = "RMenuButton2"
        Me.RMenuButton2.Size = New System.Drawing.Size(317, 47)
        Me.RMenuButton2.TabIndex = 18
        Me.RMenuButton2.Text = "入力処理"
        Me.RMenuButton2.UseVisualStyleBackColor = False
        '
        'RMenuButton3
        '
        Me.RMenuButton3.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.RMenuButton3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RMenuButton3.Location = New System.Drawing.Point(363, 261)
        Me.RMenuButton3.Name = "RMenuButton3"
        Me.RMenuButton3.Size = New System.Drawing.Size(317, 47)
        Me.RMenuButton3.TabIndex = 19
        Me.RMenuButton3.Text = "入力処理"
        Me.RMenuButton3.UseVisualStyleBackColor = False
        '
        'RMenuButton4
        '
        Me.RMenuButton4.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.RMenuButton4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RMenuButton4.Location = New System.Drawing.Point(363, 311)
        Me.RMenuButton4.Name = "RMenuButton4"
        Me.RMenuButton4.Size = New System.Drawing.Size(317, 47)
        Me.RMenuButton4.TabIndex = 20
        Me.RMenuButton4.Text = "入力処理"
        Me.RMenuButton4.UseVisualStyleBackColor = False
        '
        'RMenuButton5
        '
        Me.RMenuButton5.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.RMenuButton5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RMenuButton5.Location = New System.Drawing.Point(363, 361)
        Me.RMenuButton5.Name = "RMenuButton5"
        Me.RMenuButton5.Size = New System.Drawing.Size(317, 47)
        Me.RMenuButton5.TabIndex = 21
        Me.RMenuButton5.Text = "入力処理"
        Me.RMenuButton5.UseVisualStyleBackColor = False
        '
        'Endbutton
        '
        Me.Endbutton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Endbutton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Endbutton.Location = New System.Drawing.Point(365, 414)
        Me.Endbutton.Name = "Endbutton"
        Me.Endbutton.Size = New System.Drawing.Size(315, 71)
        Me.Endbutton.TabIndex = 37
        Me.Endbutton.Text = "終　　了"
        Me.Endbutton.UseVisualStyleBackColor = False
        '
        'hpbutton
        '
        Me.hpbutton.BackColor = System.Drawing.Color.Aqua
        Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hpbutton.ForeColor = System.Drawing.Color.Blue
        Me.hpbutton.Location = New System.Drawing.Point(587, 9)
        Me.hpbutton.Name = "hpbutton"
        Me.hpbutton.Size = New System.Drawing.Size(111, 22)
        Me.hpbutton.TabIndex = 62
        Me.hpbutton.Text = "FORMMENU"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBKey
        '
        Me.LBKey.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBKey.ForeColor = System.Drawing.Color.Blue
        Me.LBKey.Location = New System.Drawing.Point(31, 324)
        Me.LBKey.Name = "LBKey"
        Me.LBKey.Size = New System.Drawing.Size(315, 27)
        Me.LBKey.TabIndex = 63
        Me.LBKey.Text = "Label1"
        Me.LBKey.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyButton
        '
        Me.KeyButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KeyButton.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyButton.Location = New System.Drawing.Point(25, 361)
        Me.KeyButton.Name = "KeyButton"
        Me.KeyButton.Size = New System.Drawing.Size(321, 47)
        Me.KeyButton.TabIndex = 64
        Me.KeyButton.Text = "ライセンスキー入力"
        Me.KeyButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("HGP創英角ﾎﾟｯﾌﾟ体", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(463, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 21)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "パートさん"
        '
        'ManuButton
        '
        Me.ManuButton.BackColor = System.Drawing.Color.LightCoral
        Me.ManuButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ManuButton.Location = New System.Drawing.Point(585, 34)
        Me.ManuButton.Name = "ManuButton"
        Me.ManuButton.Size = New System.Drawing.Size(113, 27)
        Me.ManuButton.TabIndex = 146
        Me.ManuButton.Text = "HELP"
        Me.ManuButton.UseVisualStyleBackColor = False
        '
        'Formmenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(710, 574)
        Me.Controls.Add(Me.ManuButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KeyButton)
        Me.Controls.Add(Me.LBKey)
        Me.Controls.Add(Me.hpbutton)
        Me.Controls.Add(Me.Endbutton)
        Me.Controls.Add(Me.RMenuButton5)
        Me.Controls.Add(Me.RMenuButton4)
        Me.Controls.Add(Me.RMenuButton3)
        Me.Controls.Add(Me.RMenuButton2)
        Me.Controls.Add(Me.RMenuButton1)
        Me.Controls.Add(Me.Lbrmm)
        Me.Controls.Add(Me.RLabel)
        Me.Controls.Add(Me.RMenuButton0)
        Me.Controls.Add(Me.LBVer)
        Me.Controls.Add(Me.menubutton3)
        Me.Controls.Add(Me.menubutton2)
        Me.Controls.Add(Me.LBTitle)
        Me.Controls.Add(Me.menubutton1)
        Me.Controls.Add(Me.menubutton0)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Formmenu"
        Me.Text = "パート給与管理メインメニュー"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents menubutton0 As System.Windows.Forms.Button
    Friend WithEvents menubutton1 As System.Windows.Forms.Button
    Friend WithEvents LBTitle As System.Windows.Forms.Label
    Friend WithEvents menubutton2 As System.Windows.Forms.Button
    Friend WithEvents menubutton3 As System.Windows.Forms.Button
    Friend WithEvents LBVer As System.Windows.Forms.Label
    Friend WithEvents RMenuButton0 As System.Windows.Forms.Button
    Friend WithEvents RLabel As System.Windows.Forms.Label
    Friend WithEvents Lbrmm As System.Windows.Forms.Label
    Friend WithEvents RMenuButton1 As System.Windows.Forms.Button
    Friend WithEvents RMenuButton2 As System.Windows.Forms.Button
    Friend WithEvents RMenuButton3 As System.Windows.Forms.Button
    Friend WithEvents RMenuButton4 As System.Windows.Forms.Button
    Friend WithEvents RMenuButton5 As System.Windows.Forms.Button
    Friend WithEvents Endbutton As System.Windows.Forms.Button
    Friend WithEvents hpbutton As System.Windows.Forms.Label
    Friend WithEvents LBKey As System.Windows.Forms.Label
    Friend WithEvents KeyButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ManuButton As System.Windows.Forms.Button
End Class
