<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form001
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
        Me.Keisan_Chk = New System.Windows.Forms.CheckBox()
        Me.ActTuki = New System.Windows.Forms.TextBox()
        Me.LBL1 = New System.Windows.Forms.Label()
        Me.LBL2 = New System.Windows.Forms.Label()
        Me.TMName = New System.Windows.Forms.TextBox()
        Me.NCode = New System.Windows.Forms.TextBox()
        Me.LBLA = New System.Windows.Forms.Label()
        Me.TrName = New System.Windows.Forms.TextBox()
        Me.Tcode = New System.Windows.Forms.TextBox()
        Me.LBLB = New System.Windows.Forms.Label()
        Me.LBL3 = New System.Windows.Forms.Label()
        Me.LBL4 = New System.Windows.Forms.Label()
        Me.LBL5 = New System.Windows.Forms.Label()
        Me.LBL6 = New System.Windows.Forms.Label()
        Me.LBL7 = New System.Windows.Forms.Label()
        Me.LBL8 = New System.Windows.Forms.Label()
        Me.LBL9 = New System.Windows.Forms.Label()
        Me.LBL10 = New System.Windows.Forms.Label()
        Me.LBL11 = New System.Windows.Forms.Label()
        Me.LBL12 = New System.Windows.Forms.Label()
        Me.LBL13 = New System.Windows.Forms.Label()
        Me.LBL14 = New System.Windows.Forms.Label()
        Me.LBL15 = New System.Windows.Forms.Label()
        Me.LBL16 = New System.Windows.Forms.Label()
        Me.LBL17 = New System.Windows.Forms.Label()
        Me.LBL18 = New System.Windows.Forms.Label()
        Me.ManuButton = New System.Windows.Forms.Button()
        Me.hpbutton = New System.Windows.Forms.Label()
        Me.TSthi = New System.Windows.Forms.TextBox()
        Me.LBL21 = New System.Windows.Forms.Label()
        Me.TZankyu = New System.Windows.Forms.TextBox()
        Me.TJikyu = New System.Windows.Forms.TextBox()
        Me.TOutTime = New System.Windows.Forms.TextBox()
        Me.TInTime = New System.Windows.Forms.TextBox()
        Me.TSyuHH = New System.Windows.Forms.TextBox()
        Me.TSyuMM = New System.Windows.Forms.TextBox()
        Me.TZanHH = New System.Windows.Forms.TextBox()
        Me.TZanMM = New System.Windows.Forms.TextBox()
        Me.TWorkDay = New System.Windows.Forms.TextBox()
        Me.TKyuyoTeiji = New System.Windows.Forms.TextBox()
        Me.TKyuZan = New System.Windows.Forms.TextBox()
        Me.TKyuTotal = New System.Windows.Forms.TextBox()
        Me.KeisanButton = New System.Windows.Forms.Button()
        Me.DelButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.EndButton = New System.Windows.Forms.Button()
        Me.meidat = New System.Windows.Forms.DataGridView()
        Me.Mise_LIst = New System.Windows.Forms.ListBox()
        Me.Jyu_List = New System.Windows.Forms.ListBox()
        Me.EnCheck = New System.Windows.Forms.CheckBox()
        Me.TEate = New System.Windows.Forms.TextBox()
        Me.LBL22 = New System.Windows.Forms.Label()
        Me.TKyu = New System.Windows.Forms.TextBox()
        Me.LBK1 = New System.Windows.Forms.Label()
        Me.Kyu_chk = New System.Windows.Forms.CheckBox()
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Keisan_Chk
        '
        Me.Keisan_Chk.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Keisan_Chk.Location = New System.Drawing.Point(534, 8)
        Me.Keisan_Chk.Name = "Keisan_Chk"
        Me.Keisan_Chk.Size = New System.Drawing.Size(185, 30)
        Me.Keisan_Chk.TabIndex = 0
        Me.Keisan_Chk.Text = "入力時、即時計算"
        Me.Keisan_Chk.UseVisualStyleBackColor = True
        '
        'ActTuki
        '
        Me.ActTuki.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ActTuki.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ActTuki.Location = New System.Drawing.Point(628, 78)
        Me.ActTuki.MaxLength = 7
        Me.ActTuki.Name = "ActTuki"
        Me.ActTuki.Size = New System.Drawing.Size(64, 23)
        Me.ActTuki.TabIndex = 154
        Me.ActTuki.Text = "2014/01"
        '
        'LBL1
        '
        Me.LBL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL1.Location = New System.Drawing.Point(576, 77)
        Me.LBL1.Name = "LBL1"
        Me.LBL1.Size = New System.Drawing.Size(46, 27)
        Me.LBL1.TabIndex = 153
        Me.LBL1.Text = "処理"
        Me.LBL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL2
        '
        Me.LBL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL2.Location = New System.Drawing.Point(698, 76)
        Me.LBL2.Name = "LBL2"
        Me.LBL2.Size = New System.Drawing.Size(40, 27)
        Me.LBL2.TabIndex = 155
        Me.LBL2.Text = "年月"
        Me.LBL2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TMName
        '
        Me.TMName.BackColor = System.Drawing.SystemColors.Info
        Me.TMName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TMName.Location = New System.Drawing.Point(669, 116)
        Me.TMName.MaxLength = 30
        Me.TMName.Name = "TMName"
        Me.TMName.Size = New System.Drawing.Size(248, 23)
        Me.TMName.TabIndex = 158
        Me.TMName.Text = "123456789012345678901234567890"
        '
        'NCode
        '
        Me.NCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.NCode.Location = New System.Drawing.Point(633, 116)
        Me.NCode.MaxLength = 3
        Me.NCode.Name = "NCode"
        Me.NCode.Size = New System.Drawing.Size(30, 23)
        Me.NCode.TabIndex = 156
        Me.NCode.Text = "123"
        '
        'LBLA
        '
        Me.LBLA.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.LBLA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLA.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBLA.Location = New System.Drawing.Point(549, 114)
        Me.LBLA.Name = "LBLA"
        Me.LBLA.Size = New System.Drawing.Size(70, 27)
        Me.LBLA.TabIndex = 157
        Me.LBLA.Text = "店No"
        Me.LBLA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TrName
        '
        Me.TrName.BackColor = System.Drawing.SystemColors.Info
        Me.TrName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TrName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TrName.Location = New System.Drawing.Point(669, 155)
        Me.TrName.MaxLength = 30
        Me.TrName.Name = "TrName"
        Me.TrName.Size = New System.Drawing.Size(248, 23)
        Me.TrName.TabIndex = 161
        Me.TrName.Text = "123456789012345678901234567890"
        '
        'Tcode
        '
        Me.Tcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tcode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Tcode.Location = New System.Drawing.Point(633, 156)
        Me.Tcode.MaxLength = 3
        Me.Tcode.Name = "Tcode"
        Me.Tcode.Size = New System.Drawing.Size(30, 23)
        Me.Tcode.TabIndex = 160
        Me.Tcode.Text = "123"
        '
        'LBLB
        '
        Me.LBLB.BackColor = System.Drawing.Color.PaleGreen
        Me.LBLB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLB.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBLB.Location = New System.Drawing.Point(534, 154)
        Me.LBLB.Name = "LBLB"
        Me.LBLB.Size = New System.Drawing.Size(85, 27)
        Me.LBLB.TabIndex = 159
        Me.LBLB.Text = "従業員No"
        Me.LBLB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL3
        '
        Me.LBL3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL3.Location = New System.Drawing.Point(546, 194)
        Me.LBL3.Name = "LBL3"
        Me.LBL3.Size = New System.Drawing.Size(48, 27)
        Me.LBL3.TabIndex = 162
        Me.LBL3.Text = "基本"
        Me.LBL3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL4
        '
        Me.LBL4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL4.ForeColor = System.Drawing.Color.Blue
        Me.LBL4.Location = New System.Drawing.Point(630, 194)
        Me.LBL4.Name = "LBL4"
        Me.LBL4.Size = New System.Drawing.Size(65, 27)
        Me.LBL4.TabIndex = 163
        Me.LBL4.Text = "時間給"
        Me.LBL4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL5
        '
        Me.LBL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL5.ForeColor = System.Drawing.Color.Blue
        Me.LBL5.Location = New System.Drawing.Point(730, 194)
        Me.LBL5.Name = "LBL5"
        Me.LBL5.Size = New System.Drawing.Size(65, 27)
        Me.LBL5.TabIndex = 164
        Me.LBL5.Text = "残業給"
        Me.LBL5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL6
        '
        Me.LBL6.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL6.ForeColor = System.Drawing.Color.Blue
        Me.LBL6.Location = New System.Drawing.Point(525, 265)
        Me.LBL6.Name = "LBL6"
        Me.LBL6.Size = New System.Drawing.Size(94, 27)
        Me.LBL6.TabIndex = 165
        Me.LBL6.Text = "基本時間"
        Me.LBL6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL7
        '
        Me.LBL7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL7.ForeColor = System.Drawing.Color.Blue
        Me.LBL7.Location = New System.Drawing.Point(638, 262)
        Me.LBL7.Name = "LBL7"
        Me.LBL7.Size = New System.Drawing.Size(49, 27)
        Me.LBL7.TabIndex = 166
        Me.LBL7.Text = "出勤"
        Me.LBL7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL8
        '
        Me.LBL8.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL8.ForeColor = System.Drawing.Color.Blue
        Me.LBL8.Location = New System.Drawing.Point(698, 263)
        Me.LBL8.Name = "LBL8"
        Me.LBL8.Size = New System.Drawing.Size(50, 27)
        Me.LBL8.TabIndex = 167
        Me.LBL8.Text = "退社"
        Me.LBL8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL9
        '
        Me.LBL9.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL9.ForeColor = System.Drawing.Color.Blue
        Me.LBL9.Location = New System.Drawing.Point(520, 365)
        Me.LBL9.Name = "LBL9"
        Me.LBL9.Size = New System.Drawing.Size(100, 27)
        Me.LBL9.TabIndex = 168
        Me.LBL9.Text = "就業時間"
        Me.LBL9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL10
        '
        Me.LBL10.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL10.ForeColor = System.Drawing.Color.Blue
        Me.LBL10.Location = New System.Drawing.Point(627, 334)
        Me.LBL10.Name = "LBL10"
        Me.LBL10.Size = New System.Drawing.Size(89, 27)
        Me.LBL10.TabIndex = 169
        Me.LBL10.Text = "定　時"
        Me.LBL10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL11
        '
        Me.LBL11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL11.ForeColor = System.Drawing.Color.Blue
        Me.LBL11.Location = New System.Drawing.Point(744, 334)
        Me.LBL11.Name = "LBL11"
        Me.LBL11.Size = New System.Drawing.Size(74, 27)
        Me.LBL11.TabIndex = 170
        Me.LBL11.Text = "残　業"
        Me.LBL11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL12
        '
        Me.LBL12.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL12.ForeColor = System.Drawing.Color.Blue
        Me.LBL12.Location = New System.Drawing.Point(845, 334)
        Me.LBL12.Name = "LBL12"
        Me.LBL12.Size = New System.Drawing.Size(89, 27)
        Me.LBL12.TabIndex = 171
        Me.LBL12.Text = "出勤日数"
        Me.LBL12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL13
        '
        Me.LBL13.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL13.ForeColor = System.Drawing.Color.Blue
        Me.LBL13.Location = New System.Drawing.Point(904, 366)
        Me.LBL13.Name = "LBL13"
        Me.LBL13.Size = New System.Drawing.Size(30, 27)
        Me.LBL13.TabIndex = 172
        Me.LBL13.Text = "日"
        Me.LBL13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL14
        '
        Me.LBL14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL14.ForeColor = System.Drawing.Color.Blue
        Me.LBL14.Location = New System.Drawing.Point(663, 365)
        Me.LBL14.Name = "LBL14"
        Me.LBL14.Size = New System.Drawing.Size(23, 27)
        Me.LBL14.TabIndex = 173
        Me.LBL14.Text = "時"
        Me.LBL14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL15
        '
        Me.LBL15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL15.ForeColor = System.Drawing.Color.Blue
        Me.LBL15.Location = New System.Drawing.Point(712, 366)
        Me.LBL15.Name = "LBL15"
        Me.LBL15.Size = New System.Drawing.Size(23, 27)
        Me.LBL15.TabIndex = 174
        Me.LBL15.Text = "分"
        Me.LBL15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL16
        '
        Me.LBL16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL16.ForeColor = System.Drawing.Color.Blue
        Me.LBL16.Location = New System.Drawing.Point(774, 366)
        Me.LBL16.Name = "LBL16"
        Me.LBL16.Size = New System.Drawing.Size(23, 27)
        Me.LBL16.TabIndex = 175
        Me.LBL16.Text = "時"
        Me.LBL16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL17
        '
        Me.LBL17.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL17.ForeColor = System.Drawing.Color.Blue
        Me.LBL17.Location = New System.Drawing.Point(826, 366)
        Me.LBL17.Name = "LBL17"
        Me.LBL17.Size = New System.Drawing.Size(23, 27)
        Me.LBL17.TabIndex = 176
        Me.LBL17.Text = "分"
        Me.LBL17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LBL18
        '
        Me.LBL18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL18.ForeColor = System.Drawing.Color.Blue
        Me.LBL18.Location = New System.Drawing.Point(526, 413)
        Me.LBL18.Name = "LBL18"
        Me.LBL18.Size = New System.Drawing.Size(94, 27)
        Me.LBL18.TabIndex = 177
        Me.LBL18.Text = "給　　与"
        Me.LBL18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ManuButton
        '
        Me.ManuButton.BackColor = System.Drawing.Color.LightCoral
        Me.ManuButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ManuButton.Location = New System.Drawing.Point(817, 40)
        Me.ManuButton.Name = "ManuButton"
        Me.ManuButton.Size = New System.Drawing.Size(113, 27)
        Me.ManuButton.TabIndex = 179
        Me.ManuButton.Text = "HELP"
        Me.ManuButton.UseVisualStyleBackColor = False
        '
        'hpbutton
        '
        Me.hpbutton.BackColor = System.Drawing.Color.Aqua
        Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hpbutton.ForeColor = System.Drawing.Color.Blue
        Me.hpbutton.Location = New System.Drawing.Point(817, 16)
        Me.hpbutton.Name = "hpbutton"
        Me.hpbutton.Size = New System.Drawing.Size(111, 22)
        Me.hpbutton.TabIndex = 178
        Me.hpbutton.Text = "Form001"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TSthi
        '
        Me.TSthi.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSthi.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TSthi.Location = New System.Drawing.Point(742, 76)
        Me.TSthi.MaxLength = 2
        Me.TSthi.Name = "TSthi"
        Me.TSthi.Size = New System.Drawing.Size(23, 23)
        Me.TSthi.TabIndex = 180
        Me.TSthi.Text = "12"
        '
        'LBL21
        '
        Me.LBL21.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL21.Location = New System.Drawing.Point(771, 76)
        Me.LBL21.Name = "LBL21"
        Me.LBL21.Size = New System.Drawing.Size(31, 27)
        Me.LBL21.TabIndex = 181
        Me.LBL21.Text = "日"
        Me.LBL21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TZankyu
        '
        Me.TZankyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TZankyu.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TZankyu.Location = New System.Drawing.Point(733, 223)
        Me.TZankyu.MaxLength = 7
        Me.TZankyu.Name = "TZankyu"
        Me.TZankyu.Size = New System.Drawing.Size(64, 23)
        Me.TZankyu.TabIndex = 183
        Me.TZankyu.Text = "1234567"
        '
        'TJikyu
        '
        Me.TJikyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TJikyu.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TJikyu.Location = New System.Drawing.Point(628, 224)
        Me.TJikyu.MaxLength = 7
        Me.TJikyu.Name = "TJikyu"
        Me.TJikyu.Size = New System.Drawing.Size(64, 23)
        Me.TJikyu.TabIndex = 182
        Me.TJikyu.Text = "1234567"
        '
        'TOutTime
        '
        Me.TOutTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TOutTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TOutTime.Location = New System.Drawing.Point(701, 294)
        Me.TOutTime.MaxLength = 5
        Me.TOutTime.Name = "TOutTime"
        Me.TOutTime.Size = New System.Drawing.Size(45, 23)
        Me.TOutTime.TabIndex = 185
        Me.TOutTime.Text = "00:00"
        '
        'TInTime
        '
        Me.TInTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TInTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TInTime.Location = New System.Drawing.Point(641, 294)
        Me.TInTime.MaxLength = 5
        Me.TInTime.Name = "TInTime"
        Me.TInTime.Size = New System.Drawing.Size(45, 23)
        Me.TInTime.TabIndex = 184
        Me.TInTime.Text = "00:00"
        '
        'TSyuHH
        '
        Me.TSyuHH.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSyuHH.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TSyuHH.Location = New System.Drawing.Point(625, 363)
        Me.TSyuHH.MaxLength = 3
        Me.TSyuHH.Name = "TSyuHH"
        Me.TSyuHH.Size = New System.Drawing.Size(32, 23)
        Me.TSyuHH.TabIndex = 186
        Me.TSyuHH.Text = "123"
        '
        'TSyuMM
        '
        Me.TSyuMM.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSyuMM.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TSyuMM.Location = New System.Drawing.Point(689, 363)
        Me.TSyuMM.MaxLength = 2
        Me.TSyuMM.Name = "TSyuMM"
        Me.TSyuMM.Size = New System.Drawing.Size(23, 23)
        Me.TSyuMM.TabIndex = 187
        Me.TSyuMM.Text = "12"
        '
        'TZanHH
        '
        Me.TZanHH.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TZanHH.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TZanHH.Location = New System.Drawing.Point(739, 363)
        Me.TZanHH.MaxLength = 3
        Me.TZanHH.Name = "TZanHH"
        Me.TZanHH.Size = New System.Drawing.Size(32, 23)
        Me.TZanHH.TabIndex = 188
        Me.TZanHH.Text = "123"
        '
        'TZanMM
        '
        Me.TZanMM.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TZanMM.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TZanMM.Location = New System.Drawing.Point(801, 363)
        Me.TZanMM.MaxLength = 2
        Me.TZanMM.Name = "TZanMM"
        Me.TZanMM.Size = New System.Drawing.Size(23, 23)
        Me.TZanMM.TabIndex = 189
        Me.TZanMM.Text = "12"
        '
        'TWorkDay
        '
        Me.TWorkDay.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TWorkDay.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TWorkDay.Location = New System.Drawing.Point(869, 365)
        Me.TWorkDay.MaxLength = 2
        Me.TWorkDay.Name = "TWorkDay"
        Me.TWorkDay.Size = New System.Drawing.Size(23, 23)
        Me.TWorkDay.TabIndex = 190
        Me.TWorkDay.Text = "12"
        '
        'TKyuyoTeiji
        '
        Me.TKyuyoTeiji.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TKyuyoTeiji.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TKyuyoTeiji.Location = New System.Drawing.Point(631, 413)
        Me.TKyuyoTeiji.MaxLength = 9
        Me.TKyuyoTeiji.Name = "TKyuyoTeiji"
        Me.TKyuyoTeiji.Size = New System.Drawing.Size(81, 23)
        Me.TKyuyoTeiji.TabIndex = 191
        Me.TKyuyoTeiji.Text = "123456789"
        '
        'TKyuZan
        '
        Me.TKyuZan.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TKyuZan.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TKyuZan.Location = New System.Drawing.Point(733, 413)
        Me.TKyuZan.MaxLength = 9
        Me.TKyuZan.Name = "TKyuZan"
        Me.TKyuZan.Size = New System.Drawing.Size(81, 23)
        Me.TKyuZan.TabIndex = 192
        Me.TKyuZan.Text = "123456789"
        '
        'TKyuTotal
        '
        Me.TKyuTotal.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TKyuTotal.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TKyuTotal.Location = New System.Drawing.Point(836, 413)
        Me.TKyuTotal.MaxLength = 9
        Me.TKyuTotal.Name = "TKyuTotal"
        Me.TKyuTotal.Size = New System.Drawing.Size(81, 23)
        Me.TKyuTotal.TabIndex = 193
        Me.TKyuTotal.Text = "123456789"
        '
        'KeisanButton
        '
        Me.KeisanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KeisanButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeisanButton.Location = New System.Drawing.Point(595, 481)
        Me.KeisanButton.Name = "KeisanButton"
        Me.KeisanButton.Size = New System.Drawing.Size(108, 75)
        Me.KeisanButton.TabIndex = 194
        Me.KeisanButton.Text = "計算"
        Me.KeisanButton.UseVisualStyleBackColor = False
        '
        'DelButton
        '
        Me.DelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DelButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DelButton.Location = New System.Drawing.Point(506, 530)
        Me.DelButton.Name = "DelButton"
        Me.DelButton.Size = New System.Drawing.Size(68, 52)
        Me.DelButton.TabIndex = 195
        Me.DelButton.Text = "削除"
        Me.DelButton.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OKButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKButton.Location = New System.Drawing.Point(712, 481)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(108, 75)
        Me.OKButton.TabIndex = 196
        Me.OKButton.Text = "更新"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'EndButton
        '
        Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EndButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndButton.Location = New System.Drawing.Point(826, 481)
        Me.EndButton.Name = "EndButton"
        Me.EndButton.Size = New System.Drawing.Size(108, 75)
        Me.EndButton.TabIndex = 197
        Me.EndButton.Text = "終了"
        Me.EndButton.UseVisualStyleBackColor = False
        '
        'meidat
        '
        Me.meidat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.meidat.Location = New System.Drawing.Point(21, 30)
        Me.meidat.Name = "meidat"
        Me.meidat.RowTemplate.Height = 21
        Me.meidat.Size = New System.Drawing.Size(467, 552)
        Me.meidat.TabIndex = 198
        '
        'Mise_LIst
        '
        Me.Mise_LIst.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mise_LIst.FormattingEnabled = True
        Me.Mise_LIst.ItemHeight = 16
        Me.Mise_LIst.Location = New System.Drawing.Point(209, 411)
        Me.Mise_LIst.Name = "Mise_LIst"
        Me.Mise_LIst.Size = New System.Drawing.Size(249, 212)
        Me.Mise_LIst.TabIndex = 199
        '
        'Jyu_List
        '
        Me.Jyu_List.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Jyu_List.FormattingEnabled = True
        Me.Jyu_List.ItemHeight = 16
        Me.Jyu_List.Location = New System.Drawing.Point(54, 422)
        Me.Jyu_List.Name = "Jyu_List"
        Me.Jyu_List.Size = New System.Drawing.Size(233, 212)
        Me.Jyu_List.TabIndex = 200
        '
        'EnCheck
        '
        Me.EnCheck.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EnCheck.Location = New System.Drawing.Point(534, 42)
        Me.EnCheck.Name = "EnCheck"
        Me.EnCheck.Size = New System.Drawing.Size(185, 30)
        Me.EnCheck.TabIndex = 201
        Me.EnCheck.Text = "円以下切捨て"
        Me.EnCheck.UseVisualStyleBackColor = True
        '
        'TEate
        '
        Me.TEate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TEate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TEate.Location = New System.Drawing.Point(733, 442)
        Me.TEate.MaxLength = 9
        Me.TEate.Name = "TEate"
        Me.TEate.Size = New System.Drawing.Size(81, 23)
        Me.TEate.TabIndex = 202
        Me.TEate.Text = "123456789"
        '
        'LBL22
        '
        Me.LBL22.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL22.ForeColor = System.Drawing.Color.Blue
        Me.LBL22.Location = New System.Drawing.Point(630, 442)
        Me.LBL22.Name = "LBL22"
        Me.LBL22.Size = New System.Drawing.Size(94, 27)
        Me.LBL22.TabIndex = 203
        Me.LBL22.Text = "手当金額"
        Me.LBL22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TKyu
        '
        Me.TKyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TKyu.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TKyu.Location = New System.Drawing.Point(833, 294)
        Me.TKyu.MaxLength = 5
        Me.TKyu.Name = "TKyu"
        Me.TKyu.Size = New System.Drawing.Size(45, 23)
        Me.TKyu.TabIndex = 206
        Me.TKyu.Text = "00:00"
        '
        'LBK1
        '
        Me.LBK1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBK1.ForeColor = System.Drawing.Color.Blue
        Me.LBK1.Location = New System.Drawing.Point(809, 262)
        Me.LBK1.Name = "LBK1"
        Me.LBK1.Size = New System.Drawing.Size(83, 27)
        Me.LBK1.TabIndex = 204
        Me.LBK1.Text = "休憩時間"
        Me.LBK1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Kyu_chk
        '
        Me.Kyu_chk.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Kyu_chk.Location = New System.Drawing.Point(817, 238)
        Me.Kyu_chk.Name = "Kyu_chk"
        Me.Kyu_chk.Size = New System.Drawing.Size(86, 21)
        Me.Kyu_chk.TabIndex = 209
        Me.Kyu_chk.Text = "休憩無"
        Me.Kyu_chk.UseVisualStyleBackColor = True
        '
        'Form001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(956, 605)
        Me.Controls.Add(Me.Kyu_chk)
        Me.Controls.Add(Me.TKyu)
        Me.Controls.Add(Me.LBK1)
        Me.Controls.Add(Me.Mise_LIst)
        Me.Controls.Add(Me.Jyu_List)
        Me.Controls.Add(Me.LBL22)
        Me.Controls.Add(Me.TEate)
        Me.Controls.Add(Me.EnCheck)
        Me.Controls.Add(Me.meidat)
        Me.Controls.Add(Me.EndButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.DelButton)
        Me.Controls.Add(Me.KeisanButton)
        Me.Controls.Add(Me.TKyuTotal)
        Me.Controls.Add(Me.TKyuZan)
        Me.Controls.Add(Me.TKyuyoTeiji)
        Me.Controls.Add(Me.TWorkDay)
        Me.Controls.Add(Me.TZanMM)
        Me.Controls.Add(Me.TZanHH)
        Me.Controls.Add(Me.TSyuMM)
        Me.Controls.Add(Me.TSyuHH)
        Me.Controls.Add(Me.TOutTime)
        Me.Controls.Add(Me.TInTime)
        Me.Controls.Add(Me.TZankyu)
        Me.Controls.Add(Me.TJikyu)
        Me.Controls.Add(Me.LBL21)
        Me.Controls.Add(Me.TSthi)
        Me.Controls.Add(Me.ManuButton)
        Me.Controls.Add(Me.hpbutton)
        Me.Controls.Add(Me.LBL18)
        Me.Controls.Add(Me.LBL17)
        Me.Controls.Add(Me.LBL16)
        Me.Controls.Add(Me.LBL15)
        Me.Controls.Add(Me.LBL14)
        Me.Controls.Add(Me.LBL13)
        Me.Controls.Add(Me.LBL12)
        Me.Controls.Add(Me.LBL11)
        Me.Controls.Add(Me.LBL10)
        Me.Controls.Add(Me.LBL9)
        Me.Controls.Add(Me.LBL8)
        Me.Controls.Add(Me.LBL7)
        Me.Controls.Add(Me.LBL6)
        Me.Controls.Add(Me.LBL5)
        Me.Controls.Add(Me.LBL4)
        Me.Controls.Add(Me.LBL3)
        Me.Controls.Add(Me.TrName)
        Me.Controls.Add(Me.Tcode)
        Me.Controls.Add(Me.LBLB)
        Me.Controls.Add(Me.TMName)
        Me.Controls.Add(Me.NCode)
        Me.Controls.Add(Me.LBLA)
        Me.Controls.Add(Me.LBL2)
        Me.Controls.Add(Me.ActTuki)
        Me.Controls.Add(Me.LBL1)
        Me.Controls.Add(Me.Keisan_Chk)
        Me.Name = "Form001"
        Me.Text = "始業・終業時間登録"
        CType(Me.meidat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Keisan_Chk As CheckBox
    Friend WithEvents ActTuki As TextBox
    Friend WithEvents LBL1 As Label
    Friend WithEvents LBL2 As Label
    Friend WithEvents TMName As TextBox
    Friend WithEvents NCode As TextBox
    Friend WithEvents LBLA As Label
    Friend WithEvents TrName As TextBox
    Friend WithEvents Tcode As TextBox
    Friend WithEvents LBLB As Label
    Friend WithEvents LBL3 As Label
    Friend WithEvents LBL4 As Label
    Friend WithEvents LBL5 As Label
    Friend WithEvents LBL6 As Label
    Friend WithEvents LBL7 As Label
    Friend WithEvents LBL8 As Label
    Friend WithEvents LBL9 As Label
    Friend WithEvents LBL10 As Label
    Friend WithEvents LBL11 As Label
    Friend WithEvents LBL12 As Label
    Friend WithEvents LBL13 As Label
    Friend WithEvents LBL14 As Label
    Friend WithEvents LBL15 As Label
    Friend WithEvents LBL16 As Label
    Friend WithEvents LBL17 As Label
    Friend WithEvents LBL18 As Label
    Friend WithEvents ManuButton As Button
    Friend WithEvents hpbutton As Label
    Friend WithEvents TSthi As TextBox
    Friend WithEvents LBL21 As Label
    Friend WithEvents TZankyu As TextBox
    Friend WithEvents TJikyu As TextBox
    Friend WithEvents TOutTime As TextBox
    Friend WithEvents TInTime As TextBox
    Friend WithEvents TSyuHH As TextBox
    Friend WithEvents TSyuMM As TextBox
    Friend WithEvents TZanHH As TextBox
    Friend WithEvents TZanMM As TextBox
    Friend WithEvents TWorkDay As TextBox
    Friend WithEvents TKyuyoTeiji As TextBox
    Friend WithEvents TKyuZan As TextBox
    Friend WithEvents TKyuTotal As TextBox
    Friend WithEvents KeisanButton As Button
    Friend WithEvents DelButton As Button
    Friend WithEvents OKButton As Button
    Friend WithEvents EndButton As Button
    Friend WithEvents meidat As DataGridView
    Friend WithEvents Mise_LIst As ListBox
    Friend WithEvents Jyu_List As ListBox
    Friend WithEvents EnCheck As CheckBox
    Friend WithEvents TEate As TextBox
    Friend WithEvents LBL22 As Label
    Friend WithEvents TKyu As TextBox
    Friend WithEvents LBK1 As Label
    Friend WithEvents Kyu_chk As CheckBox
End Class
