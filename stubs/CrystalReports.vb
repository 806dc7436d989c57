' Stand-in for Crystal Reports (CrystalDecisions), which is not to be had here.
' It does not read .rpt files: ReportDocument keeps the report's file name and the table handed
' to SetDataSource, and CrystalReportViewer shows that name and the table's rows in a grid.

Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Public FileName As String = ""
        Public DataSource As System.Data.DataTable

        Public Sub Load(ByVal file As String)
            FileName = file
        End Sub

        Public Sub SetDataSource(ByVal table As System.Data.DataTable)
            DataSource = table
        End Sub

        Public Sub Refresh()
        End Sub
    End Class
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Public ActiveViewIndex As Integer
        Public SelectionFormula As String = ""
        Public ViewTimeSelectionFormula As String = ""
        Private ReadOnly NameLabel As New System.Windows.Forms.Label
        Private ReadOnly Rows As New System.Windows.Forms.DataGridView
        Private mSource As Object

        Public Sub New()
            NameLabel.Dock = System.Windows.Forms.DockStyle.Top
            Rows.Dock = System.Windows.Forms.DockStyle.Fill
            Rows.ReadOnly = True
            Rows.AllowUserToAddRows = False
            Controls.Add(Rows)
            Controls.Add(NameLabel)
        End Sub

        Public Property ReportSource() As Object
            Get
                Return mSource
            End Get
            Set(ByVal value As Object)
                mSource = value
                If IsHandleCreated Then RefreshReport()
            End Set
        End Property

        Public Sub Zoom(ByVal percent As Integer)
            Rows.Font = New System.Drawing.Font(Font.FontFamily, Font.Size * percent / 100.0F)
        End Sub

        Public Sub RefreshReport()
            Dim doc As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(mSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If doc Is Nothing Then Return
            NameLabel.Text = doc.FileName
            Rows.DataSource = doc.DataSource
        End Sub
    End Class
End Namespace
