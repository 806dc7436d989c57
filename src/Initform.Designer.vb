<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Initform
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LBL0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LBVer As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Initform))
        Me.LBL0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LBVer = New System.Windows.Forms.Label
        Me.ProgBar = New System.Windows.Forms.ProgressBar
        Me.PicBox = New System.Windows.Forms.PictureBox
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBL0
        '
        Me.LBL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 26.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL0.Location = New System.Drawing.Point(277, 38)
        Me.LBL0.Name = "LBL0"
        Me.LBL0.Size = New System.Drawing.Size(326, 65)
        Me.LBL0.TabIndex = 1
        Me.LBL0.Text = "給与管理システム"
        Me.LBL0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(323, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 31)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "パート簡易給与処理"
        '
        'LBVer
        '
        Me.LBVer.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBVer.Location = New System.Drawing.Point(490, 194)
        Me.LBVer.Name = "LBVer"
        Me.LBVer.Size = New System.Drawing.Size(104, 31)
        Me.LBVer.TabIndex = 3
        Me.LBVer.Text = "Ver 1.00"
        Me.LBVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgBar
        '
        Me.ProgBar.Location = New System.Drawing.Point(16, 259)
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(578, 7)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgBar.TabIndex = 4
        '
        'PicBox
        '
        Me.PicBox.Image = CType(resources.GetObject("PicBox.Image"), System.Drawing.Image)
        Me.PicBox.Location = New System.Drawing.Point(16, 25)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(259, 213)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicBox.TabIndex = 0
        Me.PicBox.TabStop = False
        '
        'Initform
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.SeaShell
        Me.ClientSize = New System.Drawing.Size(627, 299)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.LBVer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LBL0)
        Me.Controls.Add(Me.PicBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Initform"
        Me.Opacity = 0.8
        Me.Text = "初期化中"
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PicBox As System.Windows.Forms.PictureBox
End Class
