''' <summary>
''' Hosts CryRepViewer; on load it applies Form_Set with 2.0 and refreshes the ReportSource that
''' Report_Out assigned before Show.
''' </summary>
Public Class RptForm

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows Form デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub RptForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub RptForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Form_Set(Me, 2.0!) 'Formの初期設定

        CryRepViewer.RefreshReport()
    End Sub
End Class
