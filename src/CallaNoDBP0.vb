Option Strict Off
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Manages tables in the work database, the one FormSrv reaches through MDB_WKDBConection,
''' Table_WChk and OLEWKexSQL, rather than the main database. KyuP00_Max counts rows, KyuP00_UPDEL
''' empties a table, and KyuP001_Open keeps, drops or creates 給与一覧 with the same return-code rules
''' as the main-database _Open functions, where 0 means success. Each function either opens and
''' closes its own connection or makes a single FormSrv call, so no state is kept between calls.
''' </summary>
Module CallaNoDBP0

#Region "給与計算、一覧"
    ' =========================================================================

    ' =========================================================================
    Public Function KyuP00_Max(ByVal TblName As String) As Long
        ' There is no default table here: a blank name returns 0 without any query.
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim cm As OleDbCommand
        Dim wcn As OleDbConnection
        Dim dr As OleDbDataReader
        Dim tblname1, st As String


        FormSrv.Access_JetSET(PDAT)
        KyuP00_Max = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            Exit Function
        End If

        st = "SELECT Count(*) AS 件数 FROM " & tblname1

        Try

            ' Counts rows in the work database (MDB_WKDBConection), not the main one that
            ' KyuD000_Max uses, so the same table name can give different counts.
            wcn = New OleDbConnection(PDAT.MDB_WKDBConection)
            cm = New OleDbCommand(st, wcn)
            cm.CommandTimeout = 0

            wcn.Open()
            dr = cm.ExecuteReader()

            If dr.Read() Then
                If Not IsDBNull(dr("件数")) Then
                    KyuP00_Max = CLng(dr("件数"))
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
            ' A missing table yields 0, the same as an empty one.
            If InStr(PDAT.ER_String, "見つかりません") <> 0 Then
                KyuP00_Max = 0
            Else
                ' Other errors show a message and still return the 0 set at the start.
                MessageBox.Show(PDAT.ER_String & vbLf & " テーブル '" & tblname1 & " エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try


    End Function

    ' =========================================================================
    Public Function KyuP00_UPDEL(ByVal TblName As String) As Integer
        Dim PDAT As FormSrv.MDBDB_F
        Dim ER_Code As String : ER_Code = ""
        Dim tblname1, st As String
        Dim I As Integer : I = 0
        FormSrv.Access_JetSET(PDAT)
        KyuP00_UPDEL = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
            st = "DELETE * FROM " & tblname1
            ' Deletes through OLEWKexSQL, so only the work database is touched. An empty name
            ' deletes nothing and returns 1.
            KyuP00_UPDEL = FormSrv.OLEWKexSQL(st, ER_Code)
        Else
            KyuP00_UPDEL = 1
        End If

    End Function
    ' =========================================================================
    Public Function KyuP001_Open(ByRef TblName As String, ByVal act As Integer) As Integer
        ' TblName is ByRef but is only read here, so the caller's variable is never changed.
        Dim i As Integer
        Dim Fsel, tblname1, st, st1, case1 As String
        st = "" : tblname1 = "" : Fsel = "" : st1 = ""
        Dim lrecCNT As Long : lrecCNT = 0
        KyuP001_Open = 0

        If Len(Trim(TblName)) > 0 Then
            tblname1 = TblName
        Else
            tblname1 = "給与一覧"
        End If

        ' Existence is checked in the work database with Table_WChk. With act nonzero the table is
        ' dropped there and not recreated in this call.
        lrecCNT = FormSrv.Table_WChk(tblname1, Fsel)
        If lrecCNT <> 0 Then
            KyuP001_Open = 0
            If act <> 0 Then
                st = "DROP TABLE [" & tblname1 & "];"
                KyuP001_Open = FormSrv.OLEWKexSQL(st, Fsel)
            End If
            Exit Function
        End If

        ' The layout repeats 店NO, 従業員NO, 年月 and the hour and amount fields of 明細マスタ, and adds 店名,
        ' 従業員名, 合計額 and nine 金種 columns.
        st = "CREATE TABLE " & tblname1 & " ("
        st = st & "店NO        SmallInt"
        st = st & ",店名       char(30) null"

        st = st & ",従業員NO   SmallInt"
        st = st & ",従業員名   char(30) null"
        st = st & ",年月       char(6)"

        st = st & ",合計額     Int"

        For i = 0 To 8
            ' Right(CStr(100 + i), 1) keeps the last digit, giving 金種0 through 金種8, nine columns
            ' in all.
            case1 = Right(CStr(100 + i), 1)
            st1 = "金種" & case1
            st = st & "," & st1 & "   Int"
        Next

        st = st & ",定時時        Real null"
        st = st & ",定時分        Real null"
        st = st & ",基本時間給    Int null"
        st = st & ",定時金額      Int null"

        st = st & ",残業時        Real null"
        st = st & ",残業分        Real null"
        st = st & ",基本残業給    Int null"
        st = st & ",残業金額      Int null"

        st = st & ",手当金額      Int null"
        st = st & ",支給金額      Int null"

        st = st & ",基本出勤     DateTime null"     ' 追加　２００４．　４．２８
        st = st & ",基本退社     DateTime null"     ' 追加　２００４．　４．２８

        st = st & ",出勤日数      SmallInt null"
        st = st & ")"

        ' The statement goes through OLEWKexSQL, so the table is created in the same work database
        ' where Table_WChk looked.
        KyuP001_Open = FormSrv.OLEWKexSQL(st, Fsel)

        If KyuP001_Open = 0 Then
            ' インデックス作成
            st = "CREATE UNIQUE INDEX theIndex ON " & tblname1 & " (店NO,従業員NO) WITH PRIMARY"
            ' The key is only 店NO and 従業員NO, not 年月, so each employee of a shop can appear once,
            ' and rows for two 年月 of the same employee cannot be stored together.
            KyuP001_Open = FormSrv.OLEWKexSQL(st, Fsel)

        End If
        If KyuP001_Open <> 0 Then
            MsgBox(Str(Err.Number) & ":" & Err.Description & vbCr & _
            "テーブル '" & tblname1 & "' を作成できませんでした。", MsgBoxStyle.Information)
            Exit Function
        End If

    End Function
#End Region


End Module
