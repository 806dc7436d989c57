Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Builds and queries the Access tables of the main database through FormSrv helpers. Each _Open
''' function picks a default table name when none is given and asks FormSrv.Table_JChk whether the
''' table exists. If it does, the function returns 0, or drops the table when act is nonzero; if
''' not, it runs CREATE TABLE and CREATE INDEX through FormSrv.OLEexSQL, where 0 means success. The
''' MaxNo and Max functions fill a FormSrv.MDBDB_F with FormSrv.Access_JetSET, open their own
''' OleDbConnection on its MDB_DBConection, read one scalar and close the connection again, so no
''' connection is shared between calls. The UPDEL functions delete rows with a single OLEexSQL call.
''' </summary>
Module CallaNoDB00
#Region "Backupファイル"
    ''' <summary>
    ''' Creates the backup-folder table, named BackUPFolder unless a name is given. Returns 0 on
    ''' success, or when the table exists and act is zero.
    ''' </summary>
    Public Function KyuBack_OPen(ByVal TblName As String, ByVal act As Integer) As Integer
        Dim Fsel, tblname1, st As String
        st = "" : tblname1 = "" : Fsel = ""
        Dim lrecCNT As Long : lrecCNT = 0
        KyuBack_OPen = 0

        ' Only the test trims, so tblname1 keeps the caller's text unchanged and a name such as "
        ' X " is used with its spaces. Trim of Nothing gives an empty string, so Nothing also
        ' selects the default name.
        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "BackUPFolder"
        End If

        lrecCNT = FormSrv.Table_JChk(tblname1, Fsel)
        ' A nonzero Table_JChk result means the table is taken as present, so nothing is created
        ' and 0 is returned. With act nonzero the table is dropped and the function returns right
        ' after without recreating it, so a fresh table needs a second call with act zero.
        If lrecCNT <> 0 Then
            KyuBack_OPen = 0
            If act <> 0 Then
                ' Only DROP TABLE wraps the name in brackets; the CREATE TABLE and CREATE INDEX
                ' statements below insert it bare.
                st = "DROP TABLE [" & tblname1 & "];"
                ' The result becomes OLEexSQL's code for the drop, so a failed drop is returned
                ' without the message box that a failed create shows.
                KyuBack_OPen = FormSrv.OLEexSQL(st, Fsel)
            End If
            Exit Function
        End If

        ' Each clause after the first starts with its own comma, so a new column is added as one
        ' more line before the closing parenthesis.
        st = "CREATE TABLE " & tblname1 & " ("
        st = st & " 登録番号    SmallInt"
        st = st & ",元フォルダ  char(100)"
        st = st & ",MHDB  char(50)"
        st = st & ",先フォルダ  char(100)"
        st = st & ")"
        ' The code from CREATE TABLE becomes the result first; a nonzero code skips the index step
        ' and goes straight to the message box.
        KyuBack_OPen = FormSrv.OLEexSQL(st, Fsel)

        ' The index is attempted only if CREATE TABLE returned 0. If the index fails, the table
        ' stays without a primary key, and a later call sees it as existing and leaves it that
        ' way.
        If KyuBack_OPen = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (登録番号) WITH PRIMARY"
            KyuBack_OPen = FormSrv.OLEexSQL(st, Fsel)
        End If

        ' Reached with a nonzero code from either CREATE step. The message text comes from VB's
        ' Err object, not from that code, and the code itself is what the caller gets back.
        If KyuBack_OPen <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
#End Region
#Region "円以下"
    ' =========================================================================
    Public Function Enchk_OPen(ByVal TblName As String, ByVal act As Integer) As Integer
        ' Follows the same create-or-drop steps and return codes as KyuBack_OPen. The default
        ' table is 円以下, with 登録番号 as its primary key and one SmallInt column, 切上捨.
        Dim Fsel, tblname1, st As String
        st = "" : tblname1 = "" : Fsel = ""
        Dim lrecCNT As Long : lrecCNT = 0
        Enchk_OPen = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "円以下"
        End If

        lrecCNT = FormSrv.Table_JChk(tblname1, Fsel)
        If lrecCNT <> 0 Then
            Enchk_OPen = 0
            If act <> 0 Then
                st = "DROP TABLE [" & tblname1 & "];"
                Enchk_OPen = FormSrv.OLEexSQL(st, Fsel)
            End If
            Exit Function
        End If

        st = "CREATE TABLE " & tblname1 & " ("
        st = st & " 登録番号    SmallInt"
        st = st & ",切上捨    SmallInt"
        st = st & ")"
        Enchk_OPen = FormSrv.OLEexSQL(st, Fsel)

        If Enchk_OPen = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (登録番号) WITH PRIMARY"
            Enchk_OPen = FormSrv.OLEexSQL(st, Fsel)
        End If

        If Enchk_OPen <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
    ' =========================================================================
#End Region
#Region "店マスタ"
    ' =========================================================================
    Public Function KyuH001_MaxNo(ByVal TblName As String, ByVal Para As Integer) As Integer
        ' PDAT is filled by Access_JetSET below, and only its MDB_DBConection string and its
        ' ER_String are used here.
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim cm As OleDbCommand
        Dim wcn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim tblname1, st As String
        Dim I As Integer : I = 0

        FormSrv.Access_JetSET(PDAT)
        KyuH001_MaxNo = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "店マスタ"
        End If

        ' MAX over an empty table gives one row holding NULL, which the IsDBNull test turns into
        ' 0. For example, shops 1, 2 and 5 give 5, and with Para 1 the result is 6; an empty table
        ' gives just Para.
        st = "SELECT MAX(店NO) AS 最終番号"
        st = st & " FROM " & tblname1
        Try

            wcn = New OleDbConnection(PDAT.MDB_DBConection)
            cm = New OleDbCommand(st, wcn)
            ' Zero sets no time limit, so the call waits as long as the database takes.
            cm.CommandTimeout = 0

            wcn.Open()
            dr = cm.ExecuteReader()

            If dr.Read() Then
                If Not IsDBNull(dr("最終番号")) Then
                    I = CInt(dr("最終番号"))
                End If
            End If

            dr.Close()
            wcn.Close()

            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            PDAT.ER_String = ""
        Catch excText As Exception
            ' dr and wcn are still Nothing if the failure came before they were assigned, hence
            ' the checks before closing.
            If dr IsNot Nothing Then dr.Close()
            If wcn IsNot Nothing Then wcn.Close()
            '    処理コード
            PDAT.ER_String = excText.Message
            ' Both branches set -99. The only difference is that an error whose message contains
            ' 見つかりません skips the message box. With Para 1, either case returns -98.
            If InStr(PDAT.ER_String, "見つかりません") <> 0 Then
                I = -99
            Else
                I = -99
                MessageBox.Show(PDAT.ER_String & vbLf & " テーブル '" & tblname1 & " エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End Try
        ' Para is added on both the success path and the error path.
        KyuH001_MaxNo = I + Para
    End Function

    ' =========================================================================

    Public Function KyuH001_Open(ByVal TblName As String, ByVal act As Integer) As Integer
        ' Same create-or-drop steps as KyuBack_OPen, for the table 店マスタ keyed by 店NO, the column
        ' whose maximum KyuH001_MaxNo reads.
        Dim Fsel, tblname1, st As String
        st = "" : tblname1 = "" : Fsel = ""
        Dim lrecCNT As Long : lrecCNT = 0
        KyuH001_Open = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "店マスタ"
        End If

        lrecCNT = FormSrv.Table_JChk(tblname1, Fsel)
        If lrecCNT <> 0 Then
            KyuH001_Open = 0
            If act <> 0 Then
                st = "DROP TABLE [" & tblname1 & "];"
                KyuH001_Open = FormSrv.OLEexSQL(st, Fsel)
            End If
            Exit Function
        End If

        st = "CREATE TABLE " & tblname1 & " ("
        st = st & "店NO        SmallInt"
        st = st & ",店名       char(30) null"
        st = st & ",締日       char(2)  null"
        st = st & ",最終更新日付       DateTime"
        st = st & ",初回データ登録日    DateTime)"
        KyuH001_Open = FormSrv.OLEexSQL(st, Fsel)

        If KyuH001_Open = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (店NO) WITH PRIMARY"
            KyuH001_Open = FormSrv.OLEexSQL(st, Fsel)

        End If
        If KyuH001_Open <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
#End Region

#Region "給与マスタ"



    ' =========================================================================
    Public Function KyuD001_Open(ByVal TblName As String, ByVal act As Integer) As Integer
        ' i runs over the days 1 to 31 while the per-day column clauses are generated.
        Dim i As Integer
        Dim Fsel, tblname1, st, st1, case1 As String
        st = "" : tblname1 = "" : Fsel = "" : st1 = "" : case1 = ""
        Dim lrecCNT As Long : lrecCNT = 0
        KyuD001_Open = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "明細マスタ"
        End If

        lrecCNT = FormSrv.Table_JChk(tblname1, Fsel)
        If lrecCNT <> 0 Then
            KyuD001_Open = 0
            If act <> 0 Then
                st = "DROP TABLE [" & tblname1 & "];"
                KyuD001_Open = FormSrv.OLEexSQL(st, Fsel)
            End If
            Exit Function
        End If

        ' The per-day columns make this table wide: 9 leading columns, 186 for the 31 days and 12
        ' trailing, 207 in all. An Access table holds at most 255 fields, so only 48 more columns
        ' fit.
        st = "CREATE TABLE " & tblname1 & " ("
        st = st & "店NO          SmallInt"
        st = st & ",従業員NO     SmallInt"
        st = st & ",年月         char(6)"
        st = st & ",補助NO       SmallInt"
        st = st & ",締日         char(2)"
        st = st & ",基本時間給   Int null"    ' 追加　２００４．　１．２３
        st = st & ",基本残業給   Int null"    ' 追加　２００４．　１．２３
        st = st & ",基本出勤     DateTime null"     ' 追加　２００４．　４．２８
        st = st & ",基本退社     DateTime null"     ' 追加　２００４．　４．２８

        ' Right(CStr(100 + i), 2) makes a two-digit suffix. For example, i = 5 gives "105" and
        ' then "05", so day 5 gets 日05, 曜日05, 色05, 始業05, 終業05 and 休憩05. Code that reads these
        ' columns by name must use the padded form.
        For i = 1 To 31
            case1 = Right(CStr(100 + i), 2)
            st1 = "日" & case1
            st = st & "," & st1 & " SmallInt"
            st1 = "曜日" & case1
            st = st & "," & st1 & " char(2) null"
            st1 = "色" & case1
            st = st & "," & st1 & " Int null"
            st1 = "始業" & case1
            st = st & "," & st1 & " DateTime null"
            st1 = "終業" & case1
            st = st & "," & st1 & " DateTime null"
            st1 = "休憩" & case1
            st = st & "," & st1 & " DateTime null"

        Next

        st = st & ",定時時        Real null"
        st = st & ",定時分        Real null"
        st = st & ",残業時        Real null"
        st = st & ",残業分        Real null"

        st = st & ",出勤日数      SmallInt null"
        st = st & ",定時金額      Int null"
        st = st & ",残業金額      Int null"
        st = st & ",手当金額      Int null"
        st = st & ",支給金額      Int null"

        st = st & ",最終日        SmallInt null"     ' 削除可　２００３．１１．２０
        st = st & ",最終更新日付       DateTime"
        st = st & ",初回データ登録日    DateTime)"


        ' The whole 207-column statement is sent in one call, so an error in any single column
        ' clause leaves no table at all.
        KyuD001_Open = FormSrv.OLEexSQL(st, Fsel)

        If KyuD001_Open = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (店NO,従業員NO,年月,補助NO) WITH PRIMARY"
            ' The key spans 店NO, 従業員NO, 年月 and 補助NO, so the same shop, employee and 年月 can hold
            ' several rows as long as 補助NO differs.
            KyuD001_Open = FormSrv.OLEexSQL(st, Fsel)

        End If
        If KyuD001_Open <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
    ' =========================================================================
#End Region
#Region "汎用関数D00"
    ' =========================================================================
    Public Function KyuD000_Max(ByVal TblName As String) As Long
        ' Counts all rows of the named table in the main database. Unlike the MaxNo functions, it
        ' adds nothing to the result.
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim cm As OleDbCommand
        Dim wcn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim tblname1, st As String

        Dim retn As Integer : retn = 0

        FormSrv.Access_JetSET(PDAT)
        KyuD000_Max = 0

        ' This function has no default table. Without a name nothing is counted and 0 is returned.
        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            Exit Function
        End If

        ' Count(*) always returns one non-NULL row, so an empty table gives 0 through the normal
        ' path.
        st = "SELECT Count(*) AS 件数 FROM " & tblname1

        Try

            wcn = New OleDbConnection(PDAT.MDB_DBConection)

            cm = New OleDbCommand(st, wcn)
            cm.CommandTimeout = 0

            wcn.Open()
            dr = cm.ExecuteReader()

            If dr.Read() Then
                If Not IsDBNull(dr("件数")) Then
                    KyuD000_Max = CLng(dr("件数"))
                End If
            End If

            dr.Close()
            wcn.Close()

            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            PDAT.ER_String = ""
        Catch excText As Exception
            '    処理コード
            retn = -1
            PDAT.ER_String = excText.Message
            ' A missing table also yields 0, so callers cannot tell it from an empty one.
            If InStr(PDAT.ER_String, "見つかりません") <> 0 Then
                KyuD000_Max = 0
            Else
                ' Other errors show a message and also return 0, since the result was set to 0
                ' before the query.
                MessageBox.Show(PDAT.ER_String & vbLf & " テーブル '" & tblname1 & " エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End Try


    End Function

    ' =========================================================================
    Public Function KyuD000_UPDEL(ByVal TblName As String) As Integer
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim tblname1, st As String
        Dim I As Integer : I = 0
        FormSrv.Access_JetSET(PDAT)
        KyuD000_UPDEL = 0

        ' An empty name deletes nothing and returns 1 rather than the 0 that OLEexSQL gives on
        ' success. There is no default table here.
        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
            ' With no WHERE clause, every row of the named table is removed.
            st = "DELETE * FROM " & tblname1
            KyuD000_UPDEL = FormSrv.OLEexSQL(st, ER_Code)
        Else
            KyuD000_UPDEL = 1
        End If

    End Function
    ' =========================================================================
#End Region
#Region "従業員マスタ"
    ' =========================================================================
    Public Function KyuH002_MaxNo(ByVal TblName As String, ByVal DA As CallaNoType.従業員_F, ByVal Para As Integer) As Integer
        ' Of DA only 店NO is read; it selects the shop whose employee numbers are searched.
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim cm As OleDbCommand
        Dim wcn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim tblname1, st As String
        Dim I As Integer : I = 0

        FormSrv.Access_JetSET(PDAT)
        KyuH002_MaxNo = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "従業員マスタ"
        End If

        ' For example, if shop 3 holds employees 1, 4 and 9 and Para is 1, the result is 10. A
        ' shop with no employees gives one NULL row and so returns Para.
        st = "SELECT MAX(従業員NO) AS 最終番号"
        st = st & " FROM " & tblname1
        ' Employee numbers are unique only within a shop because the primary key is (店NO, 従業員NO),
        ' so the maximum is taken per shop. DA.店NO is joined into the SQL as text.
        st = st & " WHERE 店NO =" & CStr(DA.店NO)

        Try

            wcn = New OleDbConnection(PDAT.MDB_DBConection)
            cm = New OleDbCommand(st, wcn)
            cm.CommandTimeout = 0

            wcn.Open()
            dr = cm.ExecuteReader()

            If dr.Read() Then
                If Not IsDBNull(dr("最終番号")) Then
                    I = CInt(dr("最終番号"))
                End If
            End If

            dr.Close()
            wcn.Close()
            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            PDAT.ER_String = ""
        Catch excText As Exception
            If dr IsNot Nothing Then dr.Close()
            If wcn IsNot Nothing Then wcn.Close()
            '    処理コード
            PDAT.ER_String = excText.Message
            ' A missing table, or any other error, gives Para - 99, the same rule as KyuH001_MaxNo.
            If InStr(PDAT.ER_String, "見つかりません") <> 0 Then
                I = -99
            Else
                I = -99
                MessageBox.Show(PDAT.ER_String & vbLf & " テーブル '" & tblname1 & " エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End Try
        KyuH002_MaxNo = I + Para
    End Function
    ' =========================================================================
    Public Function KyuH002_Max(ByVal TblName As String, ByVal DA As CallaNoType.従業員_F) As Long
        ' Counts only the employees of shop DA.店NO and reads no other field of DA.
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim cm As OleDbCommand
        Dim wcn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim tblname1, st As String
        Dim I As Integer : I = 0

        FormSrv.Access_JetSET(PDAT)
        ' The count starts at -1, so both a missing table and any other error return -1. A
        ' successful count is 0 or more.
        KyuH002_Max = -1

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "従業員マスタ"
        End If

        st = "SELECT Count(*) AS 件数 FROM " & tblname1
        st = st & " WHERE 店NO =" & CStr(DA.店NO)
        Try

            wcn = New OleDbConnection(PDAT.MDB_DBConection)
            cm = New OleDbCommand(st, wcn)
            cm.CommandTimeout = 0

            wcn.Open()
            dr = cm.ExecuteReader()

            If dr.Read() Then
                If Not IsDBNull(dr("件数")) Then
                    KyuH002_Max = CLng(dr("件数"))
                End If
            End If

            dr.Close()
            wcn.Close()
            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            PDAT.ER_String = ""
        Catch excText As Exception
            If dr IsNot Nothing Then dr.Close()
            If wcn IsNot Nothing Then wcn.Close()
            '    処理コード
            PDAT.ER_String = excText.Message
            If InStr(PDAT.ER_String, "見つかりません") <> 0 Then
                KyuH002_Max = -1
            Else
                ' Errors other than a missing table show a message and return the -1 set at the
                ' start.
                MessageBox.Show(PDAT.ER_String & vbLf & " テーブル '" & tblname1 & " エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End Try

    End Function

    ' =========================================================================
    Public Function KyuH002_UPDEL(ByVal TblName As String, ByVal DA As CallaNoType.従業員_F) As Integer
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim tblname1, st As String
        Dim I As Integer : I = 0
        FormSrv.Access_JetSET(PDAT)
        KyuH002_UPDEL = 0

        ' Unlike KyuD000_UPDEL, a blank name falls back to 従業員マスタ, so this function always issues
        ' a DELETE.
        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "従業員マスタ"
        End If

        st = "DELETE * FROM " & tblname1
        ' Only rows of shop DA.店NO are deleted, so other shops keep their employees.
        st = st & " WHERE 店NO =" & CStr(DA.店NO)
        ' Returns OLEexSQL's code unchanged, with no message box on failure.
        KyuH002_UPDEL = FormSrv.OLEexSQL(st, ER_Code)

    End Function
    ' =========================================================================

    Public Function KyuH002_Open(ByVal TblName As String, ByVal act As Integer) As Integer
        ' Same create-or-drop steps as KyuBack_OPen, for the table 従業員マスタ, with a two-column
        ' primary key and two name indexes added below.
        Dim Fsel, tblname1, st As String
        st = "" : tblname1 = "" : Fsel = ""
        Dim lrecCNT As Long : lrecCNT = 0
        KyuH002_Open = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "従業員マスタ"
        End If

        lrecCNT = FormSrv.Table_JChk(tblname1, Fsel)
        If lrecCNT <> 0 Then
            KyuH002_Open = 0
            If act <> 0 Then
                st = "DROP TABLE [" & tblname1 & "];"
                KyuH002_Open = FormSrv.OLEexSQL(st, Fsel)
            End If
            Exit Function
        End If

        ' The key pair 店NO and 従業員NO is what KyuH002_MaxNo and KyuH002_Max filter on and search
        ' within, one shop at a time.
        st = "CREATE TABLE " & tblname1 & " ("
        st = st & "店NO           SmallInt"
        st = st & ",従業員NO      SmallInt"
        st = st & ",カナ名        char(20) null"
        st = st & ",従業員名      char(30) null"
        st = st & ",郵便番号      char(10) null"
        st = st & ",住所1         char(30) null"
        st = st & ",住所2         char(30) null"
        st = st & ",住所3         char(30) null"
        st = st & ",自宅電話      char(15) null"
        st = st & ",携帯電話      char(15) null"
        st = st & ",生年月日      DateTime null"
        st = st & ",時間給        Int null"
        st = st & ",残業給        Int null"
        st = st & ",基本出勤      DateTime null"
        st = st & ",基本退社      DateTime null"
        st = st & ",休憩FLG       SmallInt null"
        st = st & ",休憩時間      DateTime null"
        st = st & ",最終更新日付      DateTime"
        st = st & ",初回データ登録日  DateTime)"
        KyuH002_Open = FormSrv.OLEexSQL(st, Fsel)

        If KyuH002_Open = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (店NO,従業員NO) WITH PRIMARY"
            KyuH002_Open = FormSrv.OLEexSQL(st, Fsel)
        End If
        ' Each extra index runs only if every earlier step returned 0. A failure leaves the table
        ' with the indexes made so far, and calls with act zero will not add the missing ones.
        If KyuH002_Open = 0 Then
            ' These are non-unique indexes, so two employees may share a name or カナ名.
            st = "CREATE INDEX Index1 ON " & tblname1 & " (従業員名)"
            KyuH002_Open = FormSrv.OLEexSQL(st, Fsel)
        End If
        If KyuH002_Open = 0 Then
            st = "CREATE INDEX Index2 ON " & tblname1 & " (カナ名)"
            KyuH002_Open = FormSrv.OLEexSQL(st, Fsel)
        End If
        If KyuH002_Open <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
#End Region
    ' =========================================================================
#Region "和暦マスタ"
    ''' <summary>
    ''' The table name is fixed to 和暦マスタ, because this lookup has no TblName argument.
    ''' </summary>
    Public Function 和暦_MaxNO(ByVal Para As Long) As Long
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim tblname1, st As String

        Dim cm As OleDbCommand
        Dim wcn As OleDbConnection
        Dim dr As OleDbDataReader


        FormSrv.Access_JetSET(PDAT)
        和暦_MaxNO = 0

        tblname1 = "和暦マスタ"

        ' For example, with 年号NO values 1 to 5 and Para 1, the result is 6.
        st = "SELECT MAX(年号NO) AS 最終番号"
        st = st & " FROM " & tblname1
        Try

            wcn = New OleDbConnection(PDAT.MDB_DBConection)
            cm = New OleDbCommand(st, wcn)
            cm.CommandTimeout = 0

            wcn.Open()
            dr = cm.ExecuteReader()

            If dr.Read() Then
                ' A NULL maximum on an empty table leaves 0, so the first 年号NO handed out equals
                ' Para.
                If Not IsDBNull(dr("最終番号")) Then
                    和暦_MaxNO = CLng(dr("最終番号"))
                End If
            End If

            dr.Close()
            wcn.Close()
            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            ER_Code = ""
        Catch excText As Exception
            If dr IsNot Nothing Then dr.Close()
            If wcn IsNot Nothing Then wcn.Close()
            '    処理コード
            ER_Code = excText.Message
            ' A missing 和暦マスタ gives 0, so the result is Para, not the Para - 99 that KyuH001_MaxNo
            ' and KyuH002_MaxNo return.
            If InStr(ER_Code, "見つかりません") <> 0 Then
                和暦_MaxNO = 0
            Else
                ' Other errors show a message and leave the result at 0, so they too return Para.
                MessageBox.Show(ER_Code & vbLf & " テーブル '" & tblname1 & " エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        和暦_MaxNO = 和暦_MaxNO + Para
    End Function
    ' =========================================================================
    ' =========================================================================
    Public Function 和暦_Open(ByVal TblName As String, ByVal act As Integer) As Integer
        ' Same create-or-drop steps as KyuBack_OPen. When TblName is given, the table gets that
        ' name, but 和暦_MaxNO always reads 和暦マスタ, so it only sees a table made under the default
        ' name.
        Dim Fsel, tblname1, st As String
        st = "" : tblname1 = "" : Fsel = ""
        Dim lrecCNT As Long : lrecCNT = 0
        和暦_Open = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "和暦マスタ"
        End If

        lrecCNT = FormSrv.Table_JChk(tblname1, Fsel)
        If lrecCNT <> 0 Then
            和暦_Open = 0
            If act <> 0 Then
                st = "DROP TABLE [" & tblname1 & "];"
                和暦_Open = FormSrv.OLEexSQL(st, Fsel)
            End If
            Exit Function
        End If

        ' 年号NO becomes the primary key below, and it is the column whose maximum 和暦_MaxNO reads.
        st = "CREATE TABLE " & tblname1 & " ("
        st = st & "年号NO SmallInt"
        st = st & ",和暦名  char(10)"
        st = st & ",開始西暦 Datetime"
        st = st & ",終了西暦 Datetime"
        st = st & ",西暦 SmallInt"
        st = st & ",予備  char(10)"
        st = st & ",最終更新日付       DateTime"
        st = st & ",初回データ登録日   DateTime"
        st = st & ")"
        和暦_Open = FormSrv.OLEexSQL(st, Fsel)

        If 和暦_Open = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (年号NO) WITH PRIMARY"
            和暦_Open = FormSrv.OLEexSQL(st, Fsel)
        End If
        If 和暦_Open <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
#End Region

End Module
