<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RptForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して修正できます。  
    'コード エディタを使って修正しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CryRepViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'CryRepViewer
        '
        Me.CryRepViewer.ActiveViewIndex = -1
        Me.CryRepViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CryRepViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CryRepViewer.Location = New System.Drawing.Point(0, 0)
        Me.CryRepViewer.Name = "CryRepViewer"
        Me.CryRepViewer.SelectionFormula = ""
        Me.CryRepViewer.Size = New System.Drawing.Size(688, 577)
        Me.CryRepViewer.TabIndex = 0
        Me.CryRepViewer.ViewTimeSelectionFormula = ""
        '
        'RptForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 577)
        Me.Controls.Add(Me.CryRepViewer)
        Me.Name = "RptForm"
        Me.Text = "RptForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CryRepViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer

End Class
