' Stand-in for ADOX.Catalog (ADO Extensions for Jet), which is not to be had here: Create makes the
' empty database file that the OleDb stand-in opens with SQLite.
Namespace Global.ADOX
    <System.Runtime.InteropServices.ProgId("ADOX.Catalog")>
    Public Class Catalog
        Public Sub Create(ByVal connectionString As String)
            Dim file As String = System.Data.OleDb.JetSql.DataSource(connectionString)
            If IO.File.Exists(file) Then
                Throw New InvalidOperationException("データベース '" & file & "' は既に存在します。")
            End If
            IO.File.Create(file).Close()
        End Sub
    End Class
End Namespace
