<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CALLANOBackUP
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CALLANOBackUP))
    Me.hpbutton = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.TFaile = New System.Windows.Forms.TextBox
    Me.Tforuda = New System.Windows.Forms.TextBox
    Me.EndButton = New System.Windows.Forms.Button
    Me.OKButton = New System.Windows.Forms.Button
    Me.Label3 = New System.Windows.Forms.Label
    Me.TSendforuda = New System.Windows.Forms.TextBox
    Me.BtnSend = New System.Windows.Forms.Button
    Me.SendDialog = New System.Windows.Forms.FolderBrowserDialog
    Me.ManuButton = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'hpbutton
    '
    Me.hpbutton.BackColor = System.Drawing.Color.Aqua
    Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.hpbutton.ForeColor = System.Drawing.Color.Blue
    Me.hpbutton.Location = New System.Drawing.Point(545, 9)
    Me.hpbutton.Name = "hpbutton"
    Me.hpbutton.Size = New System.Drawing.Size(111, 22)
    Me.hpbutton.TabIndex = 44
    Me.hpbutton.Text = "CALLANOBackUP"
    Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'Label2
    '
    Me.Label2.CausesValidation = False
    Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.Blue
    Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
    Me.Label2.Location = New System.Drawing.Point(51, 111)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(232, 24)
    Me.Label2.TabIndex = 52
    Me.Label2.Text = "選択ファイル名"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label1
    '
    Me.Label1.CausesValidation = False
    Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Blue
    Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
    Me.Label1.Location = New System.Drawing.Point(51, 39)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(232, 24)
    Me.Label1.TabIndex = 51
    Me.Label1.Text = "データフォルダ名"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TFaile
    '
    Me.TFaile.Location = New System.Drawing.Point(51, 143)
    Me.TFaile.Name = "TFaile"
    Me.TFaile.Size = New System.Drawing.Size(328, 19)
    Me.TFaile.TabIndex = 49
    Me.TFaile.Text = "TextBox1"
    '
    'Tforuda
    '
    Me.Tforuda.Location = New System.Drawing.Point(51, 71)
    Me.Tforuda.Name = "Tforuda"
    Me.Tforuda.Size = New System.Drawing.Size(536, 19)
    Me.Tforuda.TabIndex = 48
    Me.Tforuda.Text = "TextBox1"
    '
    'EndButton
    '
    Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.EndButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.EndButton.Location = New System.Drawing.Point(427, 412)
    Me.EndButton.Name = "EndButton"
    Me.EndButton.Size = New System.Drawing.Size(160, 66)
    Me.EndButton.TabIndex = 47
    Me.EndButton.Text = "終了"
    Me.EndButton.UseVisualStyleBackColor = False
    '
    'OKButton
    '
    Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.OKButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.OKButton.Location = New System.Drawing.Point(427, 337)
    Me.OKButton.Name = "OKButton"
    Me.OKButton.Size = New System.Drawing.Size(160, 66)
    Me.OKButton.TabIndex = 46
    Me.OKButton.Text = "データ保存実行"
    Me.OKButton.UseVisualStyleBackColor = False
    '
    'Label3
    '
    Me.Label3.CausesValidation = False
    Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.Blue
    Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
    Me.Label3.Location = New System.Drawing.Point(51, 204)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(232, 24)
    Me.Label3.TabIndex = 54
    Me.Label3.Text = "保存先フォルダ名"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TSendforuda
    '
    Me.TSendforuda.Location = New System.Drawing.Point(51, 236)
    Me.TSendforuda.Name = "TSendforuda"
    Me.TSendforuda.Size = New System.Drawing.Size(536, 19)
    Me.TSendforuda.TabIndex = 53
    Me.TSendforuda.Text = "TextBox1"
    '
    'BtnSend
    '
    Me.BtnSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.BtnSend.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.BtnSend.Location = New System.Drawing.Point(359, 273)
    Me.BtnSend.Name = "BtnSend"
    Me.BtnSend.Size = New System.Drawing.Size(228, 32)
    Me.BtnSend.TabIndex = 55
    Me.BtnSend.Text = "保存先フォルダ選択"
    Me.BtnSend.UseVisualStyleBackColor = False
    '
    'ManuButton
    '
    Me.ManuButton.BackColor = System.Drawing.Color.LightCoral
    Me.ManuButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.ManuButton.Location = New System.Drawing.Point(426, 6)
    Me.ManuButton.Name = "ManuButton"
    Me.ManuButton.Size = New System.Drawing.Size(113, 27)
    Me.ManuButton.TabIndex = 143
    Me.ManuButton.Text = "HELP"
    Me.ManuButton.UseVisualStyleBackColor = False
    '
    'CALLANOBackUP
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(687, 545)
    Me.Controls.Add(Me.ManuButton)
    Me.Controls.Add(Me.BtnSend)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.TSendforuda)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TFaile)
    Me.Controls.Add(Me.Tforuda)
    Me.Controls.Add(Me.EndButton)
    Me.Controls.Add(Me.OKButton)
    Me.Controls.Add(Me.hpbutton)
    Me.Name = "CALLANOBackUP"
    Me.Text = "データ保存処理"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents hpbutton As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TFaile As System.Windows.Forms.TextBox
  Friend WithEvents Tforuda As System.Windows.Forms.TextBox
  Friend WithEvents EndButton As System.Windows.Forms.Button
  Friend WithEvents OKButton As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents TSendforuda As System.Windows.Forms.TextBox
  Friend WithEvents BtnSend As System.Windows.Forms.Button
  Friend WithEvents SendDialog As System.Windows.Forms.FolderBrowserDialog
  Friend WithEvents ManuButton As System.Windows.Forms.Button

End Class
