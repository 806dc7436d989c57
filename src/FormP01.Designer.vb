<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormP01
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Mise_LIst = New System.Windows.Forms.ListBox
        Me.ManuButton = New System.Windows.Forms.Button
        Me.TMName = New System.Windows.Forms.TextBox
        Me.NCode = New System.Windows.Forms.TextBox
        Me.hpbutton = New System.Windows.Forms.Label
        Me.EndButton = New System.Windows.Forms.Button
        Me.PriButton = New System.Windows.Forms.Button
        Me.MIse_Chk = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Mise_LIst
        '
        Me.Mise_LIst.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Mise_LIst.FormattingEnabled = True
        Me.Mise_LIst.ItemHeight = 16
        Me.Mise_LIst.Location = New System.Drawing.Point(56, 103)
        Me.Mise_LIst.Name = "Mise_LIst"
        Me.Mise_LIst.Size = New System.Drawing.Size(311, 164)
        Me.Mise_LIst.TabIndex = 152
        '
        'ManuButton
        '
        Me.ManuButton.BackColor = System.Drawing.Color.LightCoral
        Me.ManuButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ManuButton.Location = New System.Drawing.Point(521, 40)
        Me.ManuButton.Name = "ManuButton"
        Me.ManuButton.Size = New System.Drawing.Size(113, 27)
        Me.ManuButton.TabIndex = 151
        Me.ManuButton.Text = "HELP"
        Me.ManuButton.UseVisualStyleBackColor = False
        '
        'TMName
        '
        Me.TMName.BackColor = System.Drawing.SystemColors.Info
        Me.TMName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TMName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TMName.Location = New System.Drawing.Point(140, 64)
        Me.TMName.MaxLength = 30
        Me.TMName.Name = "TMName"
        Me.TMName.Size = New System.Drawing.Size(248, 23)
        Me.TMName.TabIndex = 150
        Me.TMName.Text = "123456789012345678901234567890"
        '
        'NCode
        '
        Me.NCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.NCode.Location = New System.Drawing.Point(140, 26)
        Me.NCode.MaxLength = 3
        Me.NCode.Name = "NCode"
        Me.NCode.Size = New System.Drawing.Size(30, 23)
        Me.NCode.TabIndex = 148
        Me.NCode.Text = "123"
        '
        'hpbutton
        '
        Me.hpbutton.BackColor = System.Drawing.Color.Aqua
        Me.hpbutton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.hpbutton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.hpbutton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hpbutton.ForeColor = System.Drawing.Color.Blue
        Me.hpbutton.Location = New System.Drawing.Point(521, 15)
        Me.hpbutton.Name = "hpbutton"
        Me.hpbutton.Size = New System.Drawing.Size(111, 22)
        Me.hpbutton.TabIndex = 147
        Me.hpbutton.Text = "FORMP01"
        Me.hpbutton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EndButton
        '
        Me.EndButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EndButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EndButton.Location = New System.Drawing.Point(452, 183)
        Me.EndButton.Name = "EndButton"
        Me.EndButton.Size = New System.Drawing.Size(182, 84)
        Me.EndButton.TabIndex = 153
        Me.EndButton.Text = "戻 る"
        Me.EndButton.UseVisualStyleBackColor = False
        '
        'PriButton
        '
        Me.PriButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PriButton.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PriButton.Location = New System.Drawing.Point(452, 93)
        Me.PriButton.Name = "PriButton"
        Me.PriButton.Size = New System.Drawing.Size(182, 84)
        Me.PriButton.TabIndex = 154
        Me.PriButton.Text = "印　刷"
        Me.PriButton.UseVisualStyleBackColor = False
        '
        'MIse_Chk
        '
        Me.MIse_Chk.BackColor = System.Drawing.Color.BurlyWood
        Me.MIse_Chk.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MIse_Chk.Location = New System.Drawing.Point(52, 28)
        Me.MIse_Chk.Name = "MIse_Chk"
        Me.MIse_Chk.Size = New System.Drawing.Size(67, 20)
        Me.MIse_Chk.TabIndex = 155
        Me.MIse_Chk.Text = "店No."
        Me.MIse_Chk.UseVisualStyleBackColor = False
        '
        'FormP01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 309)
        Me.Controls.Add(Me.MIse_Chk)
        Me.Controls.Add(Me.PriButton)
        Me.Controls.Add(Me.EndButton)
        Me.Controls.Add(Me.Mise_LIst)
        Me.Controls.Add(Me.ManuButton)
        Me.Controls.Add(Me.TMName)
        Me.Controls.Add(Me.NCode)
        Me.Controls.Add(Me.hpbutton)
        Me.Name = "FormP01"
        Me.Text = "従業員一覧"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Mise_LIst As System.Windows.Forms.ListBox
    Friend WithEvents ManuButton As System.Windows.Forms.Button
    Friend WithEvents TMName As System.Windows.Forms.TextBox
    Friend WithEvents NCode As System.Windows.Forms.TextBox
    Friend WithEvents hpbutton As System.Windows.Forms.Label
    Friend WithEvents EndButton As System.Windows.Forms.Button
    Friend WithEvents PriButton As System.Windows.Forms.Button
    Friend WithEvents MIse_Chk As System.Windows.Forms.CheckBox
End Class
