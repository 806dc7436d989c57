<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formm02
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
        Me.meidat = New System.Windows.Forms.DataGridView()
        Me.hpbutton = New System.Windows.Forms.Label()
        Me.EndButton = New System.Windows.Forms.Button()
        Me.Del_Chk = New System.Windows.Forms.CheckBox()
        Me.PanelFrame = New System.Windows.Forms.Panel()
        Me.TKyu = New System.Windows.Forms.TextBox()
        Me.LBK1 = New System.Windows.Forms.Label()
        Me.Kyu_chk = New System.Windows.Forms.CheckBox()
        Me.TOutTime = New System.Windows.Forms.TextBox()
        Me.TInTime = New System.Windows.Forms.TextBox()
        Me.TZankyu = New System.Windows.Forms.TextBox()
        Me.TJikyu = New System.Windows.Forms.TextBox()
        Me.LBJ5 = New System.Windows.Forms.Label()
        Me.LBJ4 = New System.Windows.Forms.Label()
        Me.LBJ3 = New System.Windows.Forms.Label()
        Me.LBJ2 = New System.Windows.Forms.Label()
        Me.LBJ1 = New System.Windows.Forms.Label()
        Me.LBL8 = New System.Windows.Forms.Label()
        Me.Addr2 = New System.Windows.Forms.TextBox()
        Me.Addr1 = New System.Windows.Forms.TextBox()
        Me.Tel2 = New System.Windows.Forms.TextBox()
        Me.Tel = New System.Windows.Forms.TextBox()
        Me.LBL6 = New System.Windows.Forms.Label()
        Me.Addr0 = New System.Windows.Forms.TextBox()
        Me.LBL5 = New System.Windows.Forms.Label()
        Me.Zipp = New System.Windows.Forms.TextBox()
        Me.TrKname = New System.Windows.Forms.TextBox()
        Me.TrName = New System.Windows.Forms.TextBox()
        Me.Tcode = New System.Windows.Forms.TextBox()
        Me.LBL3 = New System.Windows.Forms.Label()
        Me.LBL2 = New System.Windows.Forms.Label()
        Me.LBL1 = New System.Windows.Forms.Label()
        Me.LBL0 = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.ClsButton = New System.Windows.Forms.Button()
        Me.Mise_LIst = New System.Windows.Forms.ListBox()
        Me.TMName = New System.Windows.Forms.TextBox()
        Me.LBLA = New System.Windows.Forms.Label()
        Me.NCode = New System.Windows.Forms.TextBox()
        Me.LBACT = New System.Windows.Forms.Label()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.ManuButton = New System.Windows.Forms.Button()
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'meidat
        '
        Me.meidat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.meidat.Location = New System.Drawing.Point(56, 67)
        Me.meidat.Name = "meidat"
        Me.meidat.RowTemplate.Height = 21
        Me.meidat.Size = New System.Drawing.Size(798, 412)
        Me.meidat.TabIndex = 21
        '
        'hpbutton
        '
        Me.hpbutton.BackColor = System.Drawing.Color.Aqua
        Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hpbutton.ForeColor = System.Drawing.Color.Blue
        Me.hpbutton.Location = New System.Drawing.Point(741, 9)
        Me.hpbutton.Name = "hpbutton"
        Me.hpbutton.Size = New System.Drawing.Size(111, 22)
        Me.hpbutton.TabIndex = 22
        Me.hpbutton.Text = "FORMM02"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EndButton
        '
        Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EndButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndButton.Location = New System.Drawing.Point(672, 500)
        Me.EndButton.Name = "EndButton"
        Me.EndButton.Size = New System.Drawing.Size(182, 84)
        Me.EndButton.TabIndex = 26
        Me.EndButton.Text = "戻 る"
        Me.EndButton.UseVisualStyleBackColor = False
        '
        'Del_Chk
        '
        Me.Del_Chk.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Del_Chk.Location = New System.Drawing.Point(47, 500)
        Me.Del_Chk.Name = "Del_Chk"
        Me.Del_Chk.Size = New System.Drawing.Size(92, 29)
        Me.Del_Chk.TabIndex = 27
        Me.Del_Chk.Text = "削　除"
        Me.Del_Chk.UseVisualStyleBackColor = True
        '
        'PanelFrame
        '
        Me.PanelFrame.BackColor = System.Drawing.Color.Beige
        Me.PanelFrame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFrame.Controls.Add(Me.TKyu)
        Me.PanelFrame.Controls.Add(Me.LBK1)
        Me.PanelFrame.Controls.Add(Me.Kyu_chk)
        Me.PanelFrame.Controls.Add(Me.TOutTime)
        Me.PanelFrame.Controls.Add(Me.TInTime)
        Me.PanelFrame.Controls.Add(Me.TZankyu)
        Me.PanelFrame.Controls.Add(Me.TJikyu)
        Me.PanelFrame.Controls.Add(Me.LBJ5)
        Me.PanelFrame.Controls.Add(Me.LBJ4)
        Me.PanelFrame.Controls.Add(Me.LBJ3)
        Me.PanelFrame.Controls.Add(Me.LBJ2)
        Me.PanelFrame.Controls.Add(Me.LBJ1)
        Me.PanelFrame.Controls.Add(Me.LBL8)
        Me.PanelFrame.Controls.Add(Me.Addr2)
        Me.PanelFrame.Controls.Add(Me.Addr1)
        Me.PanelFrame.Controls.Add(Me.Tel2)
        Me.PanelFrame.Controls.Add(Me.Tel)
        Me.PanelFrame.Controls.Add(Me.LBL6)
        Me.PanelFrame.Controls.Add(Me.Addr0)
        Me.PanelFrame.Controls.Add(Me.LBL5)
        Me.PanelFrame.Controls.Add(Me.Zipp)
        Me.PanelFrame.Controls.Add(Me.TrKname)
        Me.PanelFrame.Controls.Add(Me.TrName)
        Me.PanelFrame.Controls.Add(Me.Tcode)
        Me.PanelFrame.Controls.Add(Me.LBL3)
        Me.PanelFrame.Controls.Add(Me.LBL2)
        Me.PanelFrame.Controls.Add(Me.LBL1)
        Me.PanelFrame.Controls.Add(Me.LBL0)
        Me.PanelFrame.Controls.Add(Me.OKButton)
        Me.PanelFrame.Controls.Add(Me.ClsButton)
        Me.PanelFrame.Location = New System.Drawing.Point(93, 78)
        Me.PanelFrame.Name = "PanelFrame"
        Me.PanelFrame.Size = New System.Drawing.Size(699, 401)
        Me.PanelFrame.TabIndex = 43
        '
        'TKyu
        '
        Me.TKyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TKyu.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TKyu.Location = New System.Drawing.Point(233, 183)
        Me.TKyu.MaxLength = 5
        Me.TKyu.Name = "TKyu"
        Me.TKyu.Size = New System.Drawing.Size(45, 23)
        Me.TKyu.TabIndex = 158
        Me.TKyu.Text = "00:00"
        '
        'LBK1
        '
        Me.LBK1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBK1.Location = New System.Drawing.Point(127, 181)
        Me.LBK1.Name = "LBK1"
        Me.LBK1.Size = New System.Drawing.Size(81, 27)
        Me.LBK1.TabIndex = 157
        Me.LBK1.Text = "休憩時間"
        Me.LBK1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Kyu_chk
        '
        Me.Kyu_chk.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Kyu_chk.Location = New System.Drawing.Point(35, 185)
        Me.Kyu_chk.Name = "Kyu_chk"
        Me.Kyu_chk.Size = New System.Drawing.Size(86, 21)
        Me.Kyu_chk.TabIndex = 156
        Me.Kyu_chk.Text = "休憩無"
        Me.Kyu_chk.UseVisualStyleBackColor = True
        '
        'TOutTime
        '
        Me.TOutTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TOutTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TOutTime.Location = New System.Drawing.Point(333, 154)
        Me.TOutTime.MaxLength = 5
        Me.TOutTime.Name = "TOutTime"
        Me.TOutTime.Size = New System.Drawing.Size(45, 23)
        Me.TOutTime.TabIndex = 155
        Me.TOutTime.Text = "00:00"
        '
        'TInTime
        '
        Me.TInTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TInTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TInTime.Location = New System.Drawing.Point(184, 154)
        Me.TInTime.MaxLength = 5
        Me.TInTime.Name = "TInTime"
        Me.TInTime.Size = New System.Drawing.Size(45, 23)
        Me.TInTime.TabIndex = 154
        Me.TInTime.Text = "00:00"
        '
        'TZankyu
        '
        Me.TZankyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TZankyu.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TZankyu.Location = New System.Drawing.Point(314, 118)
        Me.TZankyu.MaxLength = 7
        Me.TZankyu.Name = "TZankyu"
        Me.TZankyu.Size = New System.Drawing.Size(64, 23)
        Me.TZankyu.TabIndex = 153
        Me.TZankyu.Text = "1234567"
        '
        'TJikyu
        '
        Me.TJikyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TJikyu.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TJikyu.Location = New System.Drawing.Point(130, 118)
        Me.TJikyu.MaxLength = 7
        Me.TJikyu.Name = "TJikyu"
        Me.TJikyu.Size = New System.Drawing.Size(64, 23)
        Me.TJikyu.TabIndex = 152
        Me.TJikyu.Text = "1234567"
        '
        'LBJ5
        '
        Me.LBJ5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBJ5.Location = New System.Drawing.Point(262, 152)
        Me.LBJ5.Name = "LBJ5"
        Me.LBJ5.Size = New System.Drawing.Size(51, 27)
        Me.LBJ5.TabIndex = 151
        Me.LBJ5.Text = "退社"
        Me.LBJ5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBJ4
        '
        Me.LBJ4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBJ4.Location = New System.Drawing.Point(127, 152)
        Me.LBJ4.Name = "LBJ4"
        Me.LBJ4.Size = New System.Drawing.Size(51, 27)
        Me.LBJ4.TabIndex = 150
        Me.LBJ4.Text = "出勤"
        Me.LBJ4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBJ3
        '
        Me.LBJ3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBJ3.Location = New System.Drawing.Point(31, 152)
        Me.LBJ3.Name = "LBJ3"
        Me.LBJ3.Size = New System.Drawing.Size(73, 27)
        Me.LBJ3.TabIndex = 149
        Me.LBJ3.Text = "基本時間"
        Me.LBJ3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBJ2
        '
        Me.LBJ2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBJ2.Location = New System.Drawing.Point(224, 117)
        Me.LBJ2.Name = "LBJ2"
        Me.LBJ2.Size = New System.Drawing.Size(73, 27)
        Me.LBJ2.TabIndex = 148
        Me.LBJ2.Text = "残業給"
        Me.LBJ2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBJ1
        '
        Me.LBJ1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBJ1.Location = New System.Drawing.Point(28, 119)
        Me.LBJ1.Name = "LBJ1"
        Me.LBJ1.Size = New System.Drawing.Size(73, 27)
        Me.LBJ1.TabIndex = 147
        Me.LBJ1.Text = "時間給"
        Me.LBJ1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL8
        '
        Me.LBL8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL8.Location = New System.Drawing.Point(247, 330)
        Me.LBL8.Name = "LBL8"
        Me.LBL8.Size = New System.Drawing.Size(97, 27)
        Me.LBL8.TabIndex = 75
        Me.LBL8.Text = "携帯番号"
        Me.LBL8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Addr2
        '
        Me.Addr2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Addr2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Addr2.Location = New System.Drawing.Point(130, 304)
        Me.Addr2.MaxLength = 30
        Me.Addr2.Name = "Addr2"
        Me.Addr2.Size = New System.Drawing.Size(248, 23)
        Me.Addr2.TabIndex = 73
        Me.Addr2.Text = "123456789012345678901234567890"
        '
        'Addr1
        '
        Me.Addr1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Addr1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Addr1.Location = New System.Drawing.Point(130, 275)
        Me.Addr1.MaxLength = 30
        Me.Addr1.Name = "Addr1"
        Me.Addr1.Size = New System.Drawing.Size(248, 23)
        Me.Addr1.TabIndex = 72
        Me.Addr1.Text = "123456789012345678901234567890"
        '
        'Tel2
        '
        Me.Tel2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tel2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Tel2.Location = New System.Drawing.Point(250, 360)
        Me.Tel2.MaxLength = 13
        Me.Tel2.Name = "Tel2"
        Me.Tel2.Size = New System.Drawing.Size(110, 23)
        Me.Tel2.TabIndex = 62
        Me.Tel2.Text = "1234567890123"
        '
        'Tel
        '
        Me.Tel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tel.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Tel.Location = New System.Drawing.Point(130, 360)
        Me.Tel.MaxLength = 13
        Me.Tel.Name = "Tel"
        Me.Tel.Size = New System.Drawing.Size(110, 23)
        Me.Tel.TabIndex = 60
        Me.Tel.Text = "1234567890123"
        '
        'LBL6
        '
        Me.LBL6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL6.Location = New System.Drawing.Point(127, 330)
        Me.LBL6.Name = "LBL6"
        Me.LBL6.Size = New System.Drawing.Size(78, 27)
        Me.LBL6.TabIndex = 59
        Me.LBL6.Text = "電話番号"
        Me.LBL6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Addr0
        '
        Me.Addr0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Addr0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.Addr0.Location = New System.Drawing.Point(130, 246)
        Me.Addr0.MaxLength = 30
        Me.Addr0.Name = "Addr0"
        Me.Addr0.Size = New System.Drawing.Size(248, 23)
        Me.Addr0.TabIndex = 57
        Me.Addr0.Text = "123456789012345678901234567890"
        '
        'LBL5
        '
        Me.LBL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL5.Location = New System.Drawing.Point(31, 243)
        Me.LBL5.Name = "LBL5"
        Me.LBL5.Size = New System.Drawing.Size(56, 27)
        Me.LBL5.TabIndex = 56
        Me.LBL5.Text = "住所"
        Me.LBL5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Zipp
        '
        Me.Zipp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Zipp.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Zipp.Location = New System.Drawing.Point(130, 217)
        Me.Zipp.MaxLength = 8
        Me.Zipp.Name = "Zipp"
        Me.Zipp.Size = New System.Drawing.Size(75, 23)
        Me.Zipp.TabIndex = 53
        Me.Zipp.Text = "12345678"
        '
        'TrKname
        '
        Me.TrKname.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TrKname.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TrKname.Location = New System.Drawing.Point(130, 85)
        Me.TrKname.MaxLength = 20
        Me.TrKname.Name = "TrKname"
        Me.TrKname.Size = New System.Drawing.Size(167, 23)
        Me.TrKname.TabIndex = 52
        Me.TrKname.Text = "12345678901234567890"
        '
        'TrName
        '
        Me.TrName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TrName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TrName.Location = New System.Drawing.Point(130, 53)
        Me.TrName.MaxLength = 30
        Me.TrName.Name = "TrName"
        Me.TrName.Size = New System.Drawing.Size(248, 23)
        Me.TrName.TabIndex = 51
        Me.TrName.Text = "123456789012345678901234567890"
        '
        'Tcode
        '
        Me.Tcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tcode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Tcode.Location = New System.Drawing.Point(130, 24)
        Me.Tcode.MaxLength = 3
        Me.Tcode.Name = "Tcode"
        Me.Tcode.Size = New System.Drawing.Size(30, 23)
        Me.Tcode.TabIndex = 50
        Me.Tcode.Text = "123"
        '
        'LBL3
        '
        Me.LBL3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL3.Location = New System.Drawing.Point(31, 215)
        Me.LBL3.Name = "LBL3"
        Me.LBL3.Size = New System.Drawing.Size(73, 27)
        Me.LBL3.TabIndex = 49
        Me.LBL3.Text = "郵便番号"
        Me.LBL3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL2
        '
        Me.LBL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL2.Location = New System.Drawing.Point(31, 83)
        Me.LBL2.Name = "LBL2"
        Me.LBL2.Size = New System.Drawing.Size(70, 27)
        Me.LBL2.TabIndex = 48
        Me.LBL2.Text = "カナ名"
        Me.LBL2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL1
        '
        Me.LBL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL1.Location = New System.Drawing.Point(31, 53)
        Me.LBL1.Name = "LBL1"
        Me.LBL1.Size = New System.Drawing.Size(93, 27)
        Me.LBL1.TabIndex = 47
        Me.LBL1.Text = "従業員名"
        Me.LBL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL0
        '
        Me.LBL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL0.Location = New System.Drawing.Point(31, 24)
        Me.LBL0.Name = "LBL0"
        Me.LBL0.Size = New System.Drawing.Size(85, 27)
        Me.LBL0.TabIndex = 46
        Me.LBL0.Text = "従業員No"
        Me.LBL0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OKButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKButton.Location = New System.Drawing.Point(473, 152)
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
        Me.ClsButton.Location = New System.Drawing.Point(473, 247)
        Me.ClsButton.Name = "ClsButton"
        Me.ClsButton.Size = New System.Drawing.Size(132, 72)
        Me.ClsButton.TabIndex = 44
        Me.ClsButton.Text = "閉じる"
        Me.ClsButton.UseVisualStyleBackColor = False
        '
        'Mise_LIst
        '
        Me.Mise_LIst.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mise_LIst.FormattingEnabled = True
        Me.Mise_LIst.ItemHeight = 16
        Me.Mise_LIst.Location = New System.Drawing.Point(529, -8)
        Me.Mise_LIst.Name = "Mise_LIst"
        Me.Mise_LIst.Size = New System.Drawing.Size(311, 212)
        Me.Mise_LIst.TabIndex = 146
        '
        'TMName
        '
        Me.TMName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TMName.Location = New System.Drawing.Point(313, 21)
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
        Me.LBLA.Location = New System.Drawing.Point(193, 19)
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
        Me.NCode.Location = New System.Drawing.Point(277, 21)
        Me.NCode.MaxLength = 3
        Me.NCode.Name = "NCode"
        Me.NCode.Size = New System.Drawing.Size(30, 23)
        Me.NCode.TabIndex = 77
        Me.NCode.Text = "123"
        '
        'LBACT
        '
        Me.LBACT.BackColor = System.Drawing.Color.MediumSpringGreen
        Me.LBACT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBACT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LBACT.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBACT.ForeColor = System.Drawing.Color.Blue
        Me.LBACT.Location = New System.Drawing.Point(632, 9)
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
        Me.NewButton.Location = New System.Drawing.Point(45, 19)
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
        Me.ManuButton.Location = New System.Drawing.Point(741, 34)
        Me.ManuButton.Name = "ManuButton"
        Me.ManuButton.Size = New System.Drawing.Size(113, 27)
        Me.ManuButton.TabIndex = 145
        Me.ManuButton.Text = "HELP"
        Me.ManuButton.UseVisualStyleBackColor = False
        '
        'Formm02
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(909, 618)
        Me.Controls.Add(Me.Mise_LIst)
        Me.Controls.Add(Me.ManuButton)
        Me.Controls.Add(Me.PanelFrame)
        Me.Controls.Add(Me.TMName)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.NCode)
        Me.Controls.Add(Me.LBLA)
        Me.Controls.Add(Me.LBACT)
        Me.Controls.Add(Me.Del_Chk)
        Me.Controls.Add(Me.EndButton)
        Me.Controls.Add(Me.hpbutton)
        Me.Controls.Add(Me.meidat)
        Me.Name = "Formm02"
        Me.Text = "従業員マスタ 保守"
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFrame.ResumeLayout(False)
        Me.PanelFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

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
    Friend WithEvents LBL2 As System.Windows.Forms.Label
    Friend WithEvents TrKname As System.Windows.Forms.TextBox
    Friend WithEvents TrName As System.Windows.Forms.TextBox
    Friend WithEvents Tcode As System.Windows.Forms.TextBox
    Friend WithEvents LBL3 As System.Windows.Forms.Label
    Friend WithEvents Zipp As System.Windows.Forms.TextBox
    Friend WithEvents LBACT As System.Windows.Forms.Label
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents Tel2 As System.Windows.Forms.TextBox
    Friend WithEvents Tel As System.Windows.Forms.TextBox
    Friend WithEvents LBL6 As System.Windows.Forms.Label
    Friend WithEvents Addr0 As System.Windows.Forms.TextBox
    Friend WithEvents LBL5 As System.Windows.Forms.Label
    Friend WithEvents Addr2 As System.Windows.Forms.TextBox
    Friend WithEvents Addr1 As System.Windows.Forms.TextBox
    Friend WithEvents LBL8 As System.Windows.Forms.Label
    Friend WithEvents NCode As System.Windows.Forms.TextBox
    Friend WithEvents LBLA As System.Windows.Forms.Label
    Friend WithEvents TMName As System.Windows.Forms.TextBox
    Friend WithEvents ManuButton As System.Windows.Forms.Button
    Friend WithEvents Mise_LIst As System.Windows.Forms.ListBox
    Friend WithEvents LBJ4 As System.Windows.Forms.Label
    Friend WithEvents LBJ3 As System.Windows.Forms.Label
    Friend WithEvents LBJ2 As System.Windows.Forms.Label
    Friend WithEvents LBJ1 As System.Windows.Forms.Label
    Friend WithEvents LBJ5 As System.Windows.Forms.Label
    Friend WithEvents TJikyu As System.Windows.Forms.TextBox
    Friend WithEvents TOutTime As System.Windows.Forms.TextBox
    Friend WithEvents TInTime As System.Windows.Forms.TextBox
    Friend WithEvents TZankyu As System.Windows.Forms.TextBox
    Friend WithEvents TKyu As System.Windows.Forms.TextBox
    Friend WithEvents LBK1 As System.Windows.Forms.Label
    Friend WithEvents Kyu_chk As System.Windows.Forms.CheckBox
End Class
