' Each function builds one INSERT statement for a single table by joining strings from the fields
' of the record it is given, keeping the column list and the value list in the same order.
' DBBackUP_GINS, 円以下_GINS, 店_GINS and 和暦_GINS pass the text to FormSrv.OLEexSQL and return its
' result. 従業員_GINS and 明細_GINS open their own OleDb connection from KOBJ.MDB_DBConection, which is
' read after Access_JetSET(KOBJ) has been called, and return 0 or 1 with the error text in
' DA.ER_String. Text values are trimmed, dates are written as yyyy/MM/dd and times as HH:mm, and
' the audit columns get Now().
Option Strict Off
Option Explicit On
Module CallaNoIns

    '--------------------------------------------------------------------------------
    'テーブルの'DBBackUP'を追加(canins)
    '
    '　機能：テーブルの'DBBackUP'を追加(canins)
    '  返り：0=正常終了    1=エラー
    '--------------------------------------------------------------------------------
    Public Function DBBackUP_GINS(ByRef DA As DBBackUP_F) As Integer
        Dim SQLSTR As String
        Dim ERSTR As String


        DBBackUP_GINS = 0
        ERSTR = ""

        ' SQL作成
        SQLSTR = ""
        SQLSTR = "INSERT INTO BackUPFolder ("
        SQLSTR = SQLSTR & " 登録番号"
        SQLSTR = SQLSTR & ",元フォルダ"
        SQLSTR = SQLSTR & ",MHDB"
        SQLSTR = SQLSTR & ",先フォルダ"
        SQLSTR = SQLSTR & ") VALUES ("
        ' 登録番号 goes in unquoted through CStr, so the column must accept a bare numeric literal.
        SQLSTR = SQLSTR & "" & CStr(DA.登録番号)
        SQLSTR = SQLSTR & "," & es(Trim(DA.元フォルダ))
        SQLSTR = SQLSTR & "," & es(Trim(DA.MHDB))
        SQLSTR = SQLSTR & "," & es(Trim(DA.先フォルダ))
        SQLSTR = SQLSTR & ")"

        ' ERSTR is passed as OLEexSQL's error argument but is never read afterwards, so the caller
        ' gets only the return code and not the message.
        DBBackUP_GINS = FormSrv.OLEexSQL(SQLSTR, ERSTR)
    End Function

    Public Function 円以下_GINS(ByRef DA As 円以下_F) As Integer
        Dim SQLSTR As String
        Dim ERSTR As String


        円以下_GINS = 0
        ERSTR = ""

        ' SQL作成
        SQLSTR = ""
        SQLSTR = "INSERT INTO 円以下 ("
        SQLSTR = SQLSTR & " 登録番号"
        SQLSTR = SQLSTR & ",切上捨"
        SQLSTR = SQLSTR & ") VALUES ("
        SQLSTR = SQLSTR & "" & CStr(DA.登録番号)
        ' 切上捨 is also written as a bare number with no quotes.
        SQLSTR = SQLSTR & "," & CStr(DA.切上捨)
        SQLSTR = SQLSTR & ")"

        円以下_GINS = FormSrv.OLEexSQL(SQLSTR, ERSTR)
    End Function
    '--------------------------------------------------------------------------------
    'テーブルの'店'を追加(canins)
    '
    '　機能：テーブルの'店'を追加(canins)
    '  返り：0=正常終了    1=エラー
    '--------------------------------------------------------------------------------
    Public Function 店_GINS(ByRef DA As 店_F) As Integer
        Dim SQLSTR As String
        Dim ERSTR As String


        店_GINS = 0
        ERSTR = ""

        ' SQL作成
        SQLSTR = ""
        SQLSTR = "INSERT INTO 店マスタ ("
        SQLSTR = SQLSTR & " 店NO"
        SQLSTR = SQLSTR & ",店名"
        SQLSTR = SQLSTR & ",締日"
        SQLSTR = SQLSTR & ",最終更新日付"
        SQLSTR = SQLSTR & ",初回データ登録日"
        SQLSTR = SQLSTR & ") VALUES ("
        SQLSTR = SQLSTR & "" & CStr(DA.店NO)
        SQLSTR = SQLSTR & "," & es(Trim(DA.店名))
        ' Single quotes inside the value are doubled so it stays one SQL literal: a'b is written
        ' as 'a''b'.
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.締日), "'", "''") & "'"
        ' The last-update and first-registration columns are each filled from their own Now() call
        ' in yyyy/MM/dd HH:mm:ss form.
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ")"

        店_GINS = FormSrv.OLEexSQL(SQLSTR, ERSTR)
    End Function

    '--------------------------------------------------------------------------------
    'テーブルの'和暦'を追加(canins)(canupd)
    '
    '　機能：テーブルの'和暦'を追加(canins)(canupd)
    '  返り：0=正常終了    1=エラー
    '--------------------------------------------------------------------------------
    Public Function 和暦_GINS(ByVal DA As 和暦_F) As Integer
        Dim SQLSTR As String


        和暦_GINS = 0

        ' SQL作成
        SQLSTR = "INSERT INTO 和暦マスタ ("
        SQLSTR = SQLSTR & "年号NO"
        SQLSTR = SQLSTR & ",和暦名"
        SQLSTR = SQLSTR & ",開始西暦"
        SQLSTR = SQLSTR & ",終了西暦"
        SQLSTR = SQLSTR & ",西暦"
        SQLSTR = SQLSTR & ",予備"
        SQLSTR = SQLSTR & ",最終更新日付"
        SQLSTR = SQLSTR & ",初回データ登録日"
        SQLSTR = SQLSTR & ") VALUES ("
        SQLSTR = SQLSTR & "" & CStr(DA.年号NO)
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.和暦名), "'", "''") & "'"
        ' Only the date part is kept, so any time of day in 開始西暦 or 終了西暦 is dropped.
        SQLSTR = SQLSTR & ",'" & Format(DA.開始西暦, "yyyy/MM/dd") & "'"
        SQLSTR = SQLSTR & ",'" & Format(DA.終了西暦, "yyyy/MM/dd") & "'"
        SQLSTR = SQLSTR & "," & CStr(DA.西暦)
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.予備), "'", "''") & "'"
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ")"

        和暦_GINS = FormSrv.OLEexSQL(SQLSTR, DA.ER_String)
    End Function

    '--------------------------------------------------------------------------------
    'テーブルの'従業員'を追加(canins)(canupd)
    '
    '　機能：テーブルの'従業員'を追加(canins)(canupd)
    '  返り：0=正常終了    1=エラー
    '--------------------------------------------------------------------------------
    Public Function 従業員_GINS(ByRef DA As 従業員_F) As Integer
        Dim CN As OleDb.OleDbConnection
        Dim DA2b As OleDb.OleDbCommand
        Dim SQLSTR As String
        Dim TblName As String
        Dim KOBJ As FormSrv.MDBDB_F


        従業員_GINS = 1
        ' TblName is used both in the INSERT and in the caption of the error dialog, so changing
        ' it here changes both.
        TblName = "従業員マスタ"

        ' Access_JetSET is called with KOBJ before the Try, and KOBJ.MDB_DBConection is then read
        ' as the connection string when the connection is created.
        Access_JetSET(KOBJ)

        ' SQL作成
        SQLSTR = "INSERT INTO " & TblName
        SQLSTR = SQLSTR & " ( "
        SQLSTR = SQLSTR & "店NO"
        SQLSTR = SQLSTR & ",従業員NO"
        SQLSTR = SQLSTR & ",カナ名"
        SQLSTR = SQLSTR & ",従業員名"
        SQLSTR = SQLSTR & ",郵便番号"
        SQLSTR = SQLSTR & ",住所1"
        SQLSTR = SQLSTR & ",住所2"
        SQLSTR = SQLSTR & ",住所3"
        SQLSTR = SQLSTR & ",自宅電話"
        SQLSTR = SQLSTR & ",携帯電話"
        SQLSTR = SQLSTR & ",生年月日"
        SQLSTR = SQLSTR & ",時間給"
        SQLSTR = SQLSTR & ",残業給"
        SQLSTR = SQLSTR & ",基本出勤"
        SQLSTR = SQLSTR & ",基本退社"
        SQLSTR = SQLSTR & ",休憩FLG"
        SQLSTR = SQLSTR & ",休憩時間"
        SQLSTR = SQLSTR & ",最終更新日付"
        SQLSTR = SQLSTR & ",初回データ登録日"
        SQLSTR = SQLSTR & ") Values ("
        SQLSTR = SQLSTR & "" & CStr(DA.店NO)
        SQLSTR = SQLSTR & "," & CStr(DA.従業員NO)
        SQLSTR = SQLSTR & "," & es(Trim(DA.カナ名))
        SQLSTR = SQLSTR & "," & es(Trim(DA.従業員名))
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.郵便番号), "'", "''") & "'"
        SQLSTR = SQLSTR & "," & es(Trim(DA.住所1))
        SQLSTR = SQLSTR & "," & es(Trim(DA.住所2))
        SQLSTR = SQLSTR & "," & es(Trim(DA.住所3))
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.自宅電話), "'", "''") & "'"
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.携帯電話), "'", "''") & "'"
        ' 生年月日 keeps only its date part.
        SQLSTR = SQLSTR & ",'" & Format(DA.生年月日, "yyyy/MM/dd") & "'"
        SQLSTR = SQLSTR & "," & CStr(DA.時間給)
        SQLSTR = SQLSTR & "," & CStr(DA.残業給)
        ' Working times keep only hours and minutes in 24-hour form, so 17:30:45 is stored as
        ' '17:30'.
        SQLSTR = SQLSTR & ",'" & Format(DA.基本出勤, "HH:mm") & "'"
        SQLSTR = SQLSTR & ",'" & Format(DA.基本退社, "HH:mm") & "'"
        ' 休憩FLG is written as a bare number, not a quoted string.
        SQLSTR = SQLSTR & "," & CStr(DA.休憩FLG)
        SQLSTR = SQLSTR & ",'" & Format(DA.休憩時間, "HH:mm") & "'"
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ")"

        Try
            CN = New OleDb.OleDbConnection(KOBJ.MDB_DBConection)

            DA2b = New OleDb.OleDbCommand(SQLSTR, CN)
            ' A CommandTimeout of 0 makes the command wait with no time limit.
            DA2b.CommandTimeout = 0
            CN.Open()

            DA2b.ExecuteNonQuery()

            ' This close runs only on the success path; if Open or ExecuteNonQuery throws, the
            ' Catch block closes the connection instead.
            CN.Close()

            ' After the close, the command is detached from the connection and from any
            ' transaction.
            With DA2b
                .Connection = Nothing
                .Transaction = Nothing
            End With

            従業員_GINS = 0
            ' The return value starts at 1 and only becomes 0 here, after the insert has run
            ' without an exception.
            DA.ER_String = ""
        Catch iterror As Exception
            ' CN is still Nothing if the connection constructor threw, so the check keeps Close
            ' from being called on Nothing.
            If CN IsNot Nothing Then CN.Close()
            従業員_GINS = 1
            DA.ER_String = iterror.Message
            ' The caller gets a modal error dialog as well as the return value 1 and the message
            ' in DA.ER_String.
            MessageBox.Show(DA.ER_String & vbLf & "[" & TblName & "]エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '--------------------------------------------------------------------------------
    'テーブルの'明細'を追加(canins)(canupd)
    '
    '　機能：テーブルの'明細'を追加(canins)(canupd)
    '  返り：0=正常終了    1=エラー
    '--------------------------------------------------------------------------------
    Public Function 明細_GINS(ByRef DA As 明細_F) As Integer
        Dim CN As OleDb.OleDbConnection
        Dim DA2b As OleDb.OleDbCommand
        Dim SQLSTR As String
        Dim i As Integer
        Dim WTBL As String
        Dim RSTR As String
        Dim TblName As String
        Dim KOBJ As FormSrv.MDBDB_F


        明細_GINS = 0
        WTBL = ""
        RSTR = ""
        TblName = "明細マスタ"

        ' The connection string comes from the same Access_JetSET(KOBJ) call as in 従業員_GINS.
        Access_JetSET(KOBJ)

        ' SQL作成
        SQLSTR = "INSERT INTO " & TblName
        SQLSTR = SQLSTR & " ( "
        SQLSTR = SQLSTR & "店NO"
        SQLSTR = SQLSTR & ",従業員NO"
        SQLSTR = SQLSTR & ",年月"
        SQLSTR = SQLSTR & ",補助NO"
        SQLSTR = SQLSTR & ",締日"
        SQLSTR = SQLSTR & ",基本時間給"
        SQLSTR = SQLSTR & ",基本残業給"
        SQLSTR = SQLSTR & ",基本出勤"
        SQLSTR = SQLSTR & ",基本退社"

        ' Right(100 + i, 2) gives a two-digit day suffix: i=1 gives "101", so "01"; i=31 gives
        ' "31". Each day adds six columns, 日01 to 休憩31, which is 186 in all.
        For i = 1 To 31
            WTBL = Microsoft.VisualBasic.Right(100 + i, 2)

            RSTR = "日" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
            RSTR = "曜日" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
            RSTR = "色" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
            RSTR = "始業" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
            RSTR = "終業" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
            RSTR = "休憩" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
        Next i

        SQLSTR = SQLSTR & ",定時時"
        SQLSTR = SQLSTR & ",定時分"
        SQLSTR = SQLSTR & ",残業時"
        SQLSTR = SQLSTR & ",残業分"
        SQLSTR = SQLSTR & ",出勤日数"
        SQLSTR = SQLSTR & ",定時金額"
        SQLSTR = SQLSTR & ",残業金額"
        SQLSTR = SQLSTR & ",手当金額"
        SQLSTR = SQLSTR & ",支給金額"
        SQLSTR = SQLSTR & ",最終日"
        SQLSTR = SQLSTR & ",最終更新日付"
        SQLSTR = SQLSTR & ",初回データ登録日"
        SQLSTR = SQLSTR & ") Values ("
        SQLSTR = SQLSTR & "" & CStr(DA.店NO)
        SQLSTR = SQLSTR & "," & CStr(DA.従業員NO)
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.年月), "'", "''") & "'"
        ' 補助NO is stored here and also selects the 始業 and 終業 row inside the day loop below.
        SQLSTR = SQLSTR & "," & CStr(DA.補助NO)
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.締日), "'", "''") & "'"
        SQLSTR = SQLSTR & "," & CStr(DA.基本時間給)
        SQLSTR = SQLSTR & "," & CStr(DA.基本残業給)
        SQLSTR = SQLSTR & ",'" & Format(DA.基本出勤, "HH:mm") & "'"
        SQLSTR = SQLSTR & ",'" & Format(DA.基本退社, "HH:mm") & "'"

        ' This loop must add values in exactly the order the column loop above used, six per day,
        ' so both loops have to change together; 日, 曜日, 色 and 休憩 are read at indexes 1 to 31.
        For i = 1 To 31
            SQLSTR = SQLSTR & "," & CStr(DA.日(i))
            SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.曜日(i)), "'", "''") & "'"
            SQLSTR = SQLSTR & "," & CStr(DA.色(i))
            ' 始業 and 終業 are two-dimensional and are read at row DA.補助NO for day i, so 補助NO must be
            ' a valid first index for both.
            SQLSTR = SQLSTR & ",'" & Format(DA.始業(DA.補助NO, i), "HH:mm") & "'"
            SQLSTR = SQLSTR & ",'" & Format(DA.終業(DA.補助NO, i), "HH:mm") & "'"
            SQLSTR = SQLSTR & ",'" & Format(DA.休憩(i), "HH:mm") & "'"
        Next i

        SQLSTR = SQLSTR & "," & CStr(DA.定時時)
        SQLSTR = SQLSTR & "," & CStr(DA.定時分)
        SQLSTR = SQLSTR & "," & CStr(DA.残業時)
        SQLSTR = SQLSTR & "," & CStr(DA.残業分)
        SQLSTR = SQLSTR & "," & CStr(DA.出勤日数)
        SQLSTR = SQLSTR & "," & CStr(DA.定時金額)
        SQLSTR = SQLSTR & "," & CStr(DA.残業金額)
        SQLSTR = SQLSTR & "," & CStr(DA.手当金額)
        SQLSTR = SQLSTR & "," & CStr(DA.支給金額)
        ' 最終日 is written as a bare number.
        SQLSTR = SQLSTR & "," & CStr(DA.最終日)
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ",'" & Format(Now(), "yyyy/MM/dd HH:mm:ss") & "'"
        SQLSTR = SQLSTR & ")"

        Try
            CN = New OleDb.OleDbConnection(KOBJ.MDB_DBConection)

            DA2b = New OleDb.OleDbCommand(SQLSTR, CN)
            DA2b.CommandTimeout = 0
            CN.Open()

            DA2b.ExecuteNonQuery()

            CN.Close()

            With DA2b
                .Connection = Nothing
                .Transaction = Nothing
            End With

            明細_GINS = 0
            ' On success ER_String is cleared, so an earlier error message does not remain on the
            ' record.
            DA.ER_String = ""

        Catch iterror As Exception
            If CN IsNot Nothing Then CN.Close()
            明細_GINS = 1
            DA.ER_String = iterror.Message
            ' The dialog text names the table through TblName, here 明細マスタ.
            MessageBox.Show(DA.ER_String & vbLf & "[" & TblName & "]エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Module
