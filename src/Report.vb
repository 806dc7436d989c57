' Produces reports in two ways. Report_Out copies one table of the work database into a DataSet
' over OLE DB, binds it to a Crystal Reports file and shows it maximized in RptForm. CrystalCall
' and CrystalCallXls instead set properties on a late-bound report object, sending output to a
' window or to an .xls file. Each returns 0 on success and 1 on failure.
Option Strict Off
Option Explicit On 

Module Report
	Public Function Report_Out(ByVal RptName As String, ByVal ZoomPar As Integer, ByVal PTblname As String) As Integer
		Dim MDBDB As FormSrv.MDBDB_F
		Dim db_cmd As System.Data.OleDb.OleDbDataAdapter
		Dim db_dataSet As DataSet
		Dim ErrMsg As String
		Dim cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
		Dim file_spec As String
		Dim db_connection As System.Data.OleDb.OleDbConnection
		Report_Out = 0
		ErrMsg = ""
		db_dataSet = New DataSet(PTblname)
		cryRpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument
		
		'レポートのフルパスを取得
		file_spec = UCase(G_PATH & reportDirectry) & RptName
		
		FormSrv.Access_JetSET(MDBDB)
		Try
			db_connection = New System.Data.OleDb.OleDbConnection(MDBDB.MDB_WKDBConection)
			db_connection.Open()
			Try
				' Brackets quote the table name, and any ] inside it is doubled, so a name with
				' spaces or ] still reads as one identifier.
				db_cmd = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM [" & Replace(PTblname, "]", "]]") & "]", db_connection)
				db_cmd.Fill(db_dataSet, PTblname)
				db_cmd = Nothing
				Report_Out = 0
			Catch ex As Exception
				Call MessageBox.Show(ex.Message, "エラー")
				Report_Out = 1
			End Try
			' Fill has already copied the rows into memory, so the connection can close before the
			' report binds.
			db_connection.Close()
			db_connection = Nothing
			
			If Report_Out = 0 Then
				Try
					With cryRpt
						.Load(file_spec)
						.SetDataSource(db_dataSet.Tables(PTblname))
						.Refresh()
					End With
					With My.Forms.RptForm
						.WindowState = Windows.Forms.FormWindowState.Maximized
						.CryRepViewer.ReportSource = cryRpt
						.CryRepViewer.Zoom(ZoomPar)
						.TopMost = True
						.Show()
					End With
				Catch ex As Exception
					ErrMsg = ex.Message
					MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "メッセージ")
					Report_Out = 1
				End Try
				db_dataSet = Nothing
			End If
			ErrMsg = ""
		Catch ex As Exception
			Report_Out = 1
			ErrMsg = ex.Message
		End Try
	End Function
	
	'データが空でも呼び出し
	Public Function CrystalCall(ByVal Fme As System.Windows.Forms.Form, ByVal CrystalReport As Object, ByVal dbname As String, ByVal repName As String, ByVal Wp As Integer) As Integer
		Dim ERR_MSG As String
		Dim myGraphics As System.Drawing.Graphics
		Dim DpiX As Single
		Dim DpiY As Single
		
		ERR_MSG = ""
		
		myGraphics = Fme.CreateGraphics
		' The factor is twips per pixel. At 96 DPI it is 15, so a 1920-pixel screen gives a width
		' of 1920 / 15 - 32 = 96.
		DpiX = 1440 / myGraphics.DpiX
		DpiY = 1440 / myGraphics.DpiY
		myGraphics.Dispose()
		
		CrystalCall = 0
		Try
			' CrystalReport is Object, so these members bind at run time under Option Strict Off.
			' A missing member throws and yields 1.
			With CrystalReport
				.WindowLeft = 16 '左端位置
				.WindowTop = 16 '上端位置
				.WindowWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / DpiX - 32 '幅
				.WindowHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / DpiY - 64 '高さ
				.Destination = Wp
				.DataFiles(0) = dbname
				.ReportFileName = repName
				.Action = 1
			End With
			ERR_MSG = ""
		Catch ex As Exception
			CrystalCall = 1
			ERR_MSG = ex.Message
		End Try
		
		If CrystalCall <> 0 Then
			
			MsgBox(ERR_MSG & vbLf & "エラー", MsgBoxStyle.Exclamation, "メッセージ")
			
		End If
		
	End Function
	
	Public Function CrystalCallXls(ByVal CrystalReport As Object, ByVal dbname As String, ByVal repName As String, ByVal XlsName As String) As Integer
		Dim ERR_MSG As String
		
		
		ERR_MSG = ""
		
		CrystalCallXls = 0
		
		Try
			With CrystalReport
				.ReportFileName = repName
				.Destination = 2
				' The .xls extension is appended here, so XlsName should carry none. Failures
				' return 1 without any message.
				.PrintFileName = XlsName & ".xls"
				.DataFiles(0) = dbname
				.PrintFileType = 21
				.action = 1
			End With
			
			ERR_MSG = ""
		Catch ex As Exception
			CrystalCallXls = 1
			ERR_MSG = ex.Message
			
		End Try
		
	End Function
	
End Module
