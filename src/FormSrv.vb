' Sets up the folders and Jet database files that the program works in, and holds the shared
' paths, file names and flags used to reach them. InitApplication creates the folders under the
' executable's directory, creates the main and work .mdb files through ADOX, and runs Table_Set
' after each creation. Each database routine fills a fresh MDBDB_F with Access_JetSET to get its
' connection strings, so G_PATH and the constants here are the only shared location data. Results
' come back as integer codes where 0 means success, with error text returned through a ByRef
' string or shown in a message box.
Option Strict Off
Option Explicit On

Imports System
Imports System.Windows.Forms

Module FormSrv
    Public Const GLicense As String = "XXXX-XXXX-XXXX-XXXX-XXXX"
    Public Const GKEYNENAME As String = "pakyuyovb"
    Public Const GKEY As String = "GKEY"
    Public Const GMISEKAI As String = "GKEYMISE"
    Public Const GJYUKAI As String = "GKEYJYU"

    ''' <summary>
    ''' These folder values are fragments with a leading backslash; callers join them to G_PATH and
    ''' upper-case the result before use. PicDirectry and BMPDirectry name the same folder.
    ''' </summary>
    Public Const jetDBDirectry As String = "\Kyuyo"
    Public Const reportDirectry As String = "\Kyuyo\RPT"
    Public Const BMPDirectry As String = "\Kyuyo\PIC"
    Public Const CsvDirectry As String = "\Kyuyo\CSV"
    Public Const XlsDirectry As String = "\Kyuyo\XLS"
    Public Const PicDirectry As String = "\Kyuyo\PIC"
    Public Const HelpDirectry As String = "\Kyuyo\HELP"
    Public Const REPODirectry As String = "\CryRepo"

    ''' <summary>
    ''' These are bare file names; Access_JetSET joins each one to the \Kyuyo folder to form a Data
    ''' Source.
    ''' </summary>
    Public Const jetDBPathname As String = "給与管理.mdb"
    Public Const tempDBPathname As String = "給与一時.mdb"

    ''' <summary>
    ''' HELP_END is 1 while HelpBas considers the manual open; HelpBas sets it back to 0 when the
    ''' process exits or fails to start.
    ''' </summary>
    Public HELP_END As Integer
    Public VALMEDEX_END As Integer
    Public VALMEDEX_KEY As Integer
    Public OGATAMAXMISE As Long = 0
    Public OGATAMAXJYU As Long = 0
    Public VALMEDEX_KEYSTR As String
    Public VALMEDEX_SV As Integer
    Public VALMEDEX_PSW As String
    ''' <summary>
    ''' O_LIKE and O_YMD stay unset until InitApplication stores the LIKE wildcard and the
    ''' date-literal delimiter for query text.
    ''' </summary>
    Public O_LIKE As String = ""
    Public O_YMD As String
    Public VALMEDEX_PHAN As Integer
    Public VALMEDEX_OVER As Integer
    ''' <summary>
    ''' Set when the module is first used, to the directory of the executing assembly. Every folder
    ''' and database path in both files is built from it.
    ''' </summary>
    Public G_PATH As String = GetAppPath()

    ''' <summary>
    ''' Carries connection details ByRef between routines. Access_JetSET fills the directory, both
    ''' file names and both connection strings, and Make_JETDB and Make_JETDBWORK write their error
    ''' text into ER_String.
    ''' </summary>
    Public Structure MDBDB_F
        Dim VALMEDEX_MSVNAME As String
        Dim VALMEDEX_MDBName As String
        Dim VALMEDEX_MSQLPSW As String
        Dim OLEDBMSourceName As String
        Dim ER_String As String
        '/*  Rec */
        Dim DBPATH As String
        Dim MSourceName As String
        Dim WKMSourceName As String
        Dim MDB_DBConection As String
        Dim MDB_WKDBConection As String

    End Structure
    '
    Public Function 和暦基本_Set() As Integer
        ' Seeds five era records, numbered 0 to 4, through CallaNoInp.和暦_Ginput and
        ' CallaNoIns.和暦_GINS. A record is built and inserted only when 和暦_Ginput returns non-zero
        ' for that number. The loop stops at the first insert that returns non-zero, so the result
        ' is 0 unless an insert failed, and in that case it is that insert's code.
        Dim buf As CallaNoType.和暦_F
        Dim LC As Integer = 0
        Dim wagengono As Integer = 0
        Dim wstart As Date
        Dim wfin As Date

        wagengono = 0
        Do Until wagengono > 4
            Call CallaNoClear.和暦_Clear(buf)

            buf.年号NO = wagengono
            LC = CallaNoInp.和暦_Ginput(buf)
            If LC <> 0 Then

                ' Each case fills the name, a Gregorian date range and 西暦. wfin holds the start of
                ' the range and wstart holds its end, so 開始西暦 gets the earlier date. 西暦 is one
                ' less than the first year of its range: 1925 for the range starting 1926/12/25,
                ' and 0 for record 0.
                Select Case wagengono
                    Case 0
                        buf.年号NO = wagengono
                        buf.和暦名 = "　"
                        wfin = "1500/10/22"
                        wstart = "1868/10/22"
                        ' The string literals become Dates by implicit conversion under Option
                        ' Strict Off. Each Date is then formatted as yyyy/MM/dd and parsed back
                        ' with CDate, and both conversions follow the current culture.
                        buf.開始西暦 = CDate(Format$(wfin, "yyyy/MM/dd"))
                        buf.終了西暦 = CDate(Format$(wstart, "yyyy/MM/dd"))
                        buf.西暦 = 0
                    Case 1
                        buf.年号NO = wagengono
                        buf.和暦名 = "明治"
                        wfin = "1868/10/23"
                        wstart = "1912/07/29"
                        buf.開始西暦 = CDate(Format$(wfin, "yyyy/MM/dd"))
                        buf.終了西暦 = CDate(Format$(wstart, "yyyy/MM/dd"))
                        buf.西暦 = 1867
                    Case 2
                        buf.年号NO = wagengono
                        buf.和暦名 = "大正"
                        wfin = "1912/07/30"
                        wstart = "1926/12/24"
                        buf.開始西暦 = CDate(Format$(wfin, "yyyy/MM/dd"))
                        buf.終了西暦 = CDate(Format$(wstart, "yyyy/MM/dd"))
                        buf.西暦 = 1911
                    Case 3
                        buf.年号NO = wagengono
                        buf.和暦名 = "昭和"
                        wfin = "1926/12/25"
                        wstart = "1989/01/07"
                        buf.開始西暦 = CDate(Format$(wfin, "yyyy/MM/dd"))
                        buf.終了西暦 = CDate(Format$(wstart, "yyyy/MM/dd"))
                        buf.西暦 = 1925
                    Case 4
                        buf.年号NO = wagengono
                        buf.和暦名 = "平成"
                        wfin = "1989/01/08"
                        ' Record 4's range ends at 2100/12/31, the latest end date in the table.
                        wstart = "2100/12/31"

                        buf.開始西暦 = CDate(Format$(wfin, "yyyy/MM/dd"))
                        buf.終了西暦 = CDate(Format$(wstart, "yyyy/MM/dd"))
                        buf.西暦 = 1988
                End Select
                ' The insert runs for whichever case was filled. A non-zero result ends the loop
                ' and becomes the return value.
                LC = CallaNoIns.和暦_GINS(buf)

                If LC <> 0 Then
                    Exit Do
                End If

            End If
            wagengono = wagengono + 1
        Loop

        和暦基本_Set = LC
    End Function
    '
    '###########################################################################################
    Public Function Kihon_Dir() As Integer
        ' Creates each of the six folders under G_PATH that is missing, including CryRepo, which
        ' InitApplication does not create. Returns 0 when all folders exist or were made. Any
        ' runtime error shows its description and returns 1, and both paths restore the default
        ' cursor at EXIT_P.
        Dim DirName1 As String
        Dim DirName2 As String
        On Error GoTo Err_CHK
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        DirName1 = UCase(G_PATH & jetDBDirectry)
        DirName2 = ""

        ' With FileAttribute.Directory, Dir returns the folder's name when it exists and an empty
        ' string when it does not, so MkDir runs only for missing folders.
        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & PicDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & reportDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & XlsDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & HelpDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & REPODirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If


EXIT_P:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Function
Err_CHK:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "メッセージ")
        On Error GoTo 0
        Kihon_Dir = 1
        Resume EXIT_P
    End Function

    '###########################################################################################
    Public Function Table_WChk(ByVal TblName As String, ByRef E_String As String) As Long
        ' Tests whether a table can be read in the work database (給与一時.mdb). It returns -1 for a
        ' blank name, 1 when the SELECT runs, 0 when it fails with a message containing 見つかりません,
        ' and 99 for any other failure. E_String is cleared on success and set to the exception
        ' text on failure.
        Dim DA As FormSrv.MDBDB_F
        Dim DBPATH As String
        Dim Command As System.Data.OleDb.OleDbCommand
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim ORDReader As System.Data.OleDb.OleDbDataReader
        Dim CMDSTR As String
        Dim RecordCount As Long = 0
        CMDSTR = ""
        DBPATH = ""
        Access_JetSET(DA)
        RecordCount = -1
        If Len(Trim$(TblName)) > 0 Then
            DBPATH = Trim$(TblName)
        Else
            Return RecordCount
        End If
        RecordCount = 99
        ' The trimmed name is appended to the statement as it stands, so it must be a bare table
        ' name that Jet accepts.
        CMDSTR = "SELECT * FROM " & DBPATH
        Try
            MyConnection = New System.Data.OleDb.OleDbConnection(DA.MDB_WKDBConection)
            Command = New System.Data.OleDb.OleDbCommand(CMDSTR, MyConnection)
            ' A CommandTimeout of 0 makes the command wait with no time limit.
            Command.CommandTimeout = 0
            MyConnection.Open()
            ORDReader = Command.ExecuteReader()

            ' Together the two Read checks give 1 whatever the row count. If rows exist, the first
            ' check sets 1. With no rows, the first Read is false and so is the second. With one
            ' row, the first Read succeeds and the second finds no further row.
            If ORDReader.Read Then
                RecordCount = 1
            End If
            If Not ORDReader.Read Then
                RecordCount = 1
            End If
            ORDReader.Close()
            MyConnection.Close()
            With Command
                .Connection = Nothing
                .Transaction = Nothing
            End With
            E_String = ""
        Catch oExcept As Exception
            If ORDReader IsNot Nothing Then ORDReader.Close()
            If MyConnection IsNot Nothing Then MyConnection.Close()
            E_String = oExcept.Message
            If InStr(E_String, "見つかりません") <> 0 Then
                RecordCount = 0
            End If
        End Try
        Table_WChk = RecordCount
    End Function

    '###########################################################################################
    Public Function Table_JChk(ByVal TblName As String, ByRef E_String As String) As Long
        ' Runs the same check with the same return codes as Table_WChk, but against the main
        ' database (給与管理.mdb).
        Dim DA As FormSrv.MDBDB_F
        Dim DBPATH As String
        Dim Command As System.Data.OleDb.OleDbCommand
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim ORDReader As System.Data.OleDb.OleDbDataReader
        Dim CMDSTR As String
        Dim RecordCount As Long = 0
        CMDSTR = ""
        DBPATH = ""
        Access_JetSET(DA)
        RecordCount = -1
        If Len(Trim$(TblName)) > 0 Then
            DBPATH = Trim$(TblName)
        Else
            Return RecordCount
        End If
        RecordCount = 99
        CMDSTR = "SELECT * FROM " & DBPATH
        Try
            MyConnection = New System.Data.OleDb.OleDbConnection(DA.MDB_DBConection)
            Command = New System.Data.OleDb.OleDbCommand(CMDSTR, MyConnection)
            Command.CommandTimeout = 0
            MyConnection.Open()
            ORDReader = Command.ExecuteReader()

            If ORDReader.Read Then
                RecordCount = 1
            End If
            If Not ORDReader.Read Then
                RecordCount = 1
            End If
            ORDReader.Close()
            MyConnection.Close()
            With Command
                .Connection = Nothing
                .Transaction = Nothing
            End With
            E_String = ""
        Catch oExcept As Exception
            If ORDReader IsNot Nothing Then ORDReader.Close()
            If MyConnection IsNot Nothing Then MyConnection.Close()
            E_String = oExcept.Message
            If InStr(E_String, "見つかりません") <> 0 Then
                RecordCount = 0
            End If
        End Try
        Table_JChk = RecordCount
    End Function

    '###########################################################################################
    Public Function Table_Set() As Integer
        ' Calls the six CallaNoDB00 open routines in order 0 to 5, each with 0 as its second
        ' argument, and stops at the first one that returns non-zero. That code is returned, or 0
        ' when all succeed. KyuBack_OPen runs twice, as step 3 and as step 5.
        Dim LC As Integer
        Dim LD As Integer
        Dim LCNT As Integer
        Dim ER_String As String
        ER_String = ""
        LCNT = 0
        LC = 0
        Do While LC <= 5
            LD = 0
            ER_String = ""
            Select Case LC
                Case 0
                    LCNT = CallaNoDB00.KyuD001_Open(ER_String, 0)
                Case 1
                    LCNT = CallaNoDB00.KyuH001_Open(ER_String, 0)
                Case 2
                    LCNT = CallaNoDB00.KyuH002_Open(ER_String, 0)
                Case 3
                    LCNT = CallaNoDB00.KyuBack_OPen(ER_String, 0)
                Case 4
                    LCNT = CallaNoDB00.Enchk_OPen(ER_String, 0)
                Case 5
                    LCNT = CallaNoDB00.KyuBack_OPen(ER_String, 0)
                Case Else
                    LD = 1
            End Select

            If LCNT <> 0 Then
                Exit Do
            End If
            LC = LC + 1
        Loop
        Table_Set = LCNT
    End Function


    '###########################################################################################

    Public Function InitApplication() As Integer

        ' Runs the startup sequence: it sets the query syntax markers, creates five folders, fills
        ' DA, then creates both database files, running table setup after each. It returns 0 on
        ' full success. It returns 1 when a creation or Table_Set returns non-zero, and also when
        ' a runtime error is raised, in which case a message box is shown as well.
        Dim LCNT As Integer
        Dim LC As Integer
        Dim LD As Integer
        Dim LE As Integer
        Dim DirName1 As String
        Dim DirName2 As String
        Dim DA As FormSrv.MDBDB_F
        On Error GoTo Err_CHK
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        VALMEDEX_SV = 0

        ' VALMEDEX_SV is always 0 here, so queries use Jet syntax: # around date literals and * as
        ' the LIKE wildcard. The other branch gives ' and %.
        If VALMEDEX_SV = 0 Then
            O_YMD = "#"
            O_LIKE = "*"
        Else
            O_YMD = "'"
            O_LIKE = "%"
        End If
        ' This is the same missing-folder check as in Kihon_Dir. \Kyuyo is handled first, before
        ' the folders beneath it.
        DirName1 = UCase(G_PATH & jetDBDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & PicDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & reportDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        DirName1 = UCase(G_PATH & HelpDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If


        DirName1 = UCase(G_PATH & XlsDirectry)
        DirName2 = ""

        DirName2 = Dir(DirName1, FileAttribute.Directory)
        If Len(DirName2) = 0 Then
            MkDir(DirName1)
        End If

        Call Access_JetSET(DA)

        ' Run 0 creates the main database, run 1 the work database. Table_Set runs after each
        ' creation that returns 0, and a non-zero result of either ends the loop.
        LD = 0
        LCNT = 0
        ' When both creations and both Table_Set calls return 0, the loop runs twice. The six open
        ' calls then happen once after the main file is created and again after the work file is
        ' created.
        Do While LCNT <= 1

            Select Case LCNT
                Case 0
                    LE = Make_JETDB(DA)

                Case 1
                    LE = Make_JETDBWORK(DA)

            End Select
            If LE = 0 Then
                LD = Table_Set()
            End If

            If LD <> 0 Or LE <> 0 Then
                Exit Do
            End If
            LCNT = LCNT + 1
        Loop

        ' LC starts at 0 and becomes 1 only here or in Err_CHK, so it carries the result of the
        ' whole function.
        If (LD = 0) And (LE = 0) Then

        Else
            LC = 1
        End If


EXIT_P:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        InitApplication = LC
        Exit Function
Err_CHK:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "メッセージ")
        On Error GoTo 0
        LC = 1
        Resume EXIT_P
    End Function
    '給与管理.mdb 作成モジュール-----------------------------------------S
    Public Function Make_JETDB(ByRef DA As FormSrv.MDBDB_F) As Integer

        ' Creates the main .mdb by passing its full connection string to ADOX.Catalog.Create
        ' through late binding, so DA must already be filled by Access_JetSET. A failure whose
        ' message contains 存在 still returns 0, with no dialog. Any other failure shows the file
        ' name with the message and returns 1. Because DA is ByRef, the caller sees the text in
        ' DA.ER_String.
        Dim JETdb As Object
        Dim LCNT As Integer = 0

        Dim FILEN As String
        FILEN = DA.MDB_DBConection

        Try
            JETdb = CreateObject("ADOX.Catalog")
            JETdb.Create(FILEN)
        Catch Exception As Exception
            LCNT = 1
            DA.ER_String = Exception.Message
            If InStr(DA.ER_String, "存在") = 0 Then
                MsgBox("[" & DA.MSourceName & "]" & Space(1) & DA.ER_String, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "メッセージ")
            Else
                LCNT = 0
            End If
        End Try
        ' Dropping the reference lets the COM catalog object be released.
        JETdb = Nothing
        Make_JETDB = LCNT
    End Function
    '#######################################################################################################
    '給与一時.mdb 作成モジュール-----------------------------------------S
    Public Function Make_JETDBWORK(ByRef DA As FormSrv.MDBDB_F) As Integer
        ' Works the same as Make_JETDB for the work database, using MDB_WKDBConection and naming
        ' WKMSourceName in the dialog.
        Dim JETdb As Object
        Dim LCNT As Integer = 0
        Dim FILEN As String
        FILEN = DA.MDB_WKDBConection

        Try
            JETdb = CreateObject("ADOX.Catalog")
            JETdb.Create(FILEN)
        Catch Exception As Exception
            LCNT = 1
            DA.ER_String = Exception.Message
            If InStr(DA.ER_String, "存在") = 0 Then
                MsgBox("[" & DA.WKMSourceName & "]" & Space(1) & DA.ER_String, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "メッセージ")
            Else
                LCNT = 0
            End If
        End Try
        JETdb = Nothing
        Make_JETDBWORK = LCNT
    End Function

    '###########################################################################################
    Public Sub Access_JetSET(ByRef DA As FormSrv.MDBDB_F)
        ' Both strings use the Jet 4.0 OLE DB provider with a Data Source of the form
        ' G_PATH\KYUYO\file. For example, a G_PATH of C:\App gives C:\APP\KYUYO\給与管理.mdb, because
        ' only the directory part is upper-cased. Fields not assigned here keep whatever the
        ' caller's DA held.
        DA.DBPATH = UCase(G_PATH & jetDBDirectry)
        DA.MSourceName = jetDBPathname
        DA.WKMSourceName = tempDBPathname
        DA.MDB_DBConection = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Trim(DA.DBPATH) & "\" & Trim(DA.MSourceName) & ";"
        DA.MDB_WKDBConection = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Trim(DA.DBPATH) & "\" & Trim(DA.WKMSourceName) & ";"
    End Sub

    '############################################################################
    Public Function GetAppPath() As String
        ' Location is the full path of the assembly file, and GetDirectoryName removes the file
        ' name from it.
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    '#############################################################################################
    'ACCESS(JET)  接続
    '#############################################################################################
    Public Function OLEWKexSQL(ByVal SQL As String, ByRef ER_String As String) As Integer
        'Command 
        Dim Command As System.Data.OleDb.OleDbCommand
        ' Runs one non-query statement against the work database on a connection opened and closed
        ' within this call. It returns 0 with an empty ER_String on success, or 1 with the
        ' exception message. The SQL text is sent exactly as given.
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DA As MDBDB_F
        Dim LC As Integer = 0

        Access_JetSET(DA)
        ER_String = ""
        Try
            MyConnection = New System.Data.OleDb.OleDbConnection(DA.MDB_WKDBConection)
            Command = New System.Data.OleDb.OleDbCommand(SQL, MyConnection)
            Command.CommandTimeout = 0
            MyConnection.Open()
            Command.CommandText = SQL
            Command.ExecuteNonQuery()
            MyConnection.Close()
            With Command
                .Connection = Nothing
                .Transaction = Nothing
            End With
            LC = 0
            ER_String = ""
        Catch oExcept As Exception
            ' Closing here also covers a statement that fails after Open, so no connection stays
            ' open when the function returns 1.
            If MyConnection IsNot Nothing Then MyConnection.Close()
            LC = 1
            ER_String = oExcept.Message

        End Try
        OLEWKexSQL = LC
    End Function

    '#############################################################################################
    'ACCESS(JET)  接続
    '#############################################################################################
    Public Function OLEexSQL(ByVal SQL As String, ByRef ER_String As String) As Integer
        'Command 
        Dim Command As System.Data.OleDb.OleDbCommand
        ' Works the same as OLEWKexSQL, but against the main database connection.
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DA As MDBDB_F
        Dim LC As Integer = 0

        Access_JetSET(DA)
        ER_String = ""
        Try
            MyConnection = New System.Data.OleDb.OleDbConnection(DA.MDB_DBConection)
            Command = New System.Data.OleDb.OleDbCommand(SQL, MyConnection)
            Command.CommandTimeout = 0
            MyConnection.Open()
            Command.CommandText = SQL
            Command.ExecuteNonQuery()
            MyConnection.Close()
            With Command
                .Connection = Nothing
                .Transaction = Nothing
            End With
            LC = 0
            ER_String = ""
        Catch oExcept As Exception
            If MyConnection IsNot Nothing Then MyConnection.Close()
            LC = 1
            ER_String = oExcept.Message

        End Try
        OLEexSQL = LC
    End Function

End Module
