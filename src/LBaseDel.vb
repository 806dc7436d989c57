''' <summary>
''' Deletes rows from four Access tables through OleDb, one function per table, each removing the
''' rows whose key columns match the fields of the record passed in. Every function follows the same
''' sequence: Access_JetSET fills MDB, a DELETE statement is built, a connection is opened on
''' MDB.MDB_DBConection, the command is run and the connection is closed. On success a function
''' returns 0 and leaves ER_String empty. On any exception it returns 1 and copies the exception
''' message into the record's ER_String, so callers must check the return value rather than expect
''' an exception.
''' </summary>
Module LBaseDel
    Public Function 和暦_GDEL(ByRef DA As 和暦_F) As Integer
        '********************************************************************************
        '   Access削除処理（和暦）
        '
        '   To   : テーブル（和暦）
        '   From : テーブル（和暦）内容
        '   Rtn  : G_ERR＝0で正常　G_ERR＝1異常の時　エラー内容ER_String
        '   Bikoo: none
        '********************************************************************************
        Dim MDB As MDBDB_F
        Dim TableName As String = "和暦マスタ"
        Dim OLECMD As OleDb.OleDbCommand
        Dim OLECON As OleDb.OleDbConnection
        Dim WORKSTR As String = ""
        Dim G_ERR As Integer = 0

        '   JETパラメータ設定
        Call Access_JetSET(MDB)

        '   初期化
        DA.ER_String = ""

        '   SQL文の設定
        WORKSTR = "DELETE "
        WORKSTR = WORKSTR & " FROM " & TableName
        ' The key is concatenated without quotes, so it is read as a numeric literal; for 年号NO = 3
        ' the text becomes "DELETE  FROM 和暦マスタ WHERE 年号NO =3", where the doubled space is
        ' harmless.
        WORKSTR = WORKSTR & " WHERE 年号NO =" & DA.年号NO

        ' Connection creation, Open and ExecuteNonQuery all fail into the Catch below, so no
        ' exception leaves this function.
        Try
            '   コネクションオブジェクトの設定
            OLECON = New OleDb.OleDbConnection(MDB.MDB_DBConection)

            '   コマンドオブジェクトの設定
            OLECMD = New OleDb.OleDbCommand(WORKSTR, OLECON)

            '   コマンドタイムアウトを無制限に設定
            OLECMD.CommandTimeout = 0

            OLECON.Open()
            OLECMD.CommandText = WORKSTR
            ' The affected-row count is discarded, so a key that matches no row still returns 0.
            OLECMD.ExecuteNonQuery()
            OLECON.Close()

            '   OLECMDの破棄
            With OLECMD
                ' Clearing these links before the reference is dropped leaves nothing on the
                ' command pointing at the closed connection.
                .Connection = Nothing
                .Transaction = Nothing
            End With
            OLECMD = Nothing

            G_ERR = 0
            DA.ER_String = ""

        Catch ER As Exception
            ' If the failure came after Open, this closes the connection; Close on an already
            ' closed connection does not throw.
            If OLECON IsNot Nothing Then OLECON.Close()
            DA.ER_String = ER.Message
            G_ERR = 1
        End Try

        ' 0 means the statement ran and 1 means it failed; the cause is in DA.ER_String.
        Return G_ERR

    End Function
    Public Function 店_GDEL(ByRef DA As 店_F) As Integer
        '********************************************************************************
        '   Access削除処理（店）
        '
        '   To   : テーブル（店）
        '   From : テーブル（店）内容
        '   Rtn  : G_ERR＝0で正常　G_ERR＝1異常の時　エラー内容ER_String
        '   Bikoo: none
        '********************************************************************************
        Dim MDB As MDBDB_F
        Dim TableName As String = "店マスタ"
        Dim OLECMD As OleDb.OleDbCommand
        Dim OLECON As OleDb.OleDbConnection
        Dim WORKSTR As String = ""
        Dim G_ERR As Integer = 0

        '   JETパラメータ設定
        Call Access_JetSET(MDB)

        '   初期化
        DA.ER_String = ""

        '   SQL文の設定
        WORKSTR = "DELETE "
        WORKSTR = WORKSTR & " FROM " & TableName
        ' Only 店NO is matched, so every row in 店マスタ with that store number is deleted.
        WORKSTR = WORKSTR & " WHERE 店NO =" & DA.店NO

        Try
            '   コネクションオブジェクトの設定
            OLECON = New OleDb.OleDbConnection(MDB.MDB_DBConection)

            '   コマンドオブジェクトの設定
            OLECMD = New OleDb.OleDbCommand(WORKSTR, OLECON)

            '   コマンドタイムアウトを無制限に設定
            OLECMD.CommandTimeout = 0

            OLECON.Open()
            OLECMD.CommandText = WORKSTR
            OLECMD.ExecuteNonQuery()
            OLECON.Close()

            '   OLECMDの破棄
            With OLECMD
                .Connection = Nothing
                .Transaction = Nothing
            End With
            OLECMD = Nothing

            G_ERR = 0
            DA.ER_String = ""

        Catch ER As Exception
            If OLECON IsNot Nothing Then OLECON.Close()
            DA.ER_String = ER.Message
            G_ERR = 1
        End Try

        Return G_ERR

    End Function
    Public Function 従業員_GDEL(ByVal DA As 従業員_F) As Integer
        '********************************************************************************
        '   Access削除処理（従業員）
        '
        '   To   : テーブル（従業員）
        '   From : テーブル（従業員）内容
        '   Rtn  : G_ERR＝0で正常　G_ERR＝1異常の時　エラー内容ER_String
        '   Bikoo: none
        '********************************************************************************
        Dim MDB As MDBDB_F
        Dim TableName As String = "従業員マスタ"
        Dim OLECMD As OleDb.OleDbCommand
        Dim OLECON As OleDb.OleDbConnection
        Dim WORKSTR As String = ""
        Dim G_ERR As Integer = 0

        '   JETパラメータ設定
        Call Access_JetSET(MDB)

        '   初期化
        DA.ER_String = ""

        ' G_ERR is already 0 from its declaration; the success and failure branches set it again
        ' anyway.
        G_ERR = 0

        '   SQL文の設定
        WORKSTR = "DELETE * FROM " & TableName
        ' 店NO and 従業員NO together form the key, so with 店NO = 1 and 従業員NO = 5 only that employee of
        ' that store is removed, and the same 従業員NO under other stores is kept.
        WORKSTR = WORKSTR & " WHERE 店NO =" & DA.店NO
        WORKSTR = WORKSTR & " AND 従業員NO =" & DA.従業員NO

        Try
            '   コネクションオブジェクトの設定
            OLECON = New OleDb.OleDbConnection(MDB.MDB_DBConection)

            '   コマンドオブジェクトの設定
            OLECMD = New OleDb.OleDbCommand(WORKSTR, OLECON)

            '   コマンドタイムアウトを無制限に設定
            OLECMD.CommandTimeout = 0

            OLECON.Open()
            OLECMD.CommandText = WORKSTR
            OLECMD.ExecuteNonQuery()
            OLECON.Close()

            '   OLECMDの破棄
            With OLECMD
                .Connection = Nothing
                .Transaction = Nothing
            End With
            OLECMD = Nothing

            ' ER_String is cleared again here so that a successful run always ends with an empty
            ' message.
            G_ERR = 0
            DA.ER_String = ""

        Catch ER As Exception
            If OLECON IsNot Nothing Then OLECON.Close()
            DA.ER_String = ER.Message
            G_ERR = 1
        End Try

        Return G_ERR

    End Function
    Public Function 明細_GDEL(ByRef DA As 明細_F) As Integer
        '********************************************************************************
        '   Access削除処理（明細）
        '
        '   To   : テーブル（明細）
        '   From : テーブル（明細）内容
        '   Rtn  : G_ERR＝0で正常　G_ERR＝1異常の時　エラー内容ER_String
        '   Bikoo: none
        '********************************************************************************
        Dim MDB As MDBDB_F
        Dim TableName As String = "明細マスタ"
        Dim OLECMD As OleDb.OleDbCommand
        Dim OLECON As OleDb.OleDbConnection
        Dim WORKSTR As String = ""
        Dim G_ERR As Integer = 0

        '   JETパラメータ設定
        Call Access_JetSET(MDB)

        '   初期化
        DA.ER_String = ""

        '   SQL文の設定
        WORKSTR = "DELETE "
        WORKSTR = WORKSTR & " FROM " & TableName
        ' Both numeric keys are inlined as literals, while 年月 goes through a parameter because it
        ' is handled as text.
        WORKSTR = WORKSTR & " WHERE 店NO =" & DA.店NO
        WORKSTR = WORKSTR & " AND 従業員NO =" & DA.従業員NO
        ' OleDb binds "?" placeholders by position, not by name, so this single placeholder takes
        ' the one parameter added below.
        WORKSTR = WORKSTR & " AND 年月 = ?"

        Try
            '   コネクションオブジェクトの設定
            OLECON = New OleDb.OleDbConnection(MDB.MDB_DBConection)

            '   コマンドオブジェクトの設定
            OLECMD = New OleDb.OleDbCommand(WORKSTR, OLECON)
            ' Trim strips leading and trailing spaces, so a padded value such as " ab " is
            ' compared as "ab". The parameter must be added before ExecuteNonQuery.
            OLECMD.Parameters.AddWithValue("年月", Trim(DA.年月))

            '   コマンドタイムアウトを無制限に設定
            OLECMD.CommandTimeout = 0

            OLECON.Open()
            OLECMD.CommandText = WORKSTR
            OLECMD.ExecuteNonQuery()
            OLECON.Close()

            '   OLECMDの破棄
            With OLECMD
                .Connection = Nothing
                .Transaction = Nothing
            End With
            ' Only the reference is dropped; the command is not disposed.
            OLECMD = Nothing

            G_ERR = 0
            DA.ER_String = ""

        Catch ER As Exception
            If OLECON IsNot Nothing Then OLECON.Close()
            DA.ER_String = ER.Message
            G_ERR = 1
        End Try

        Return G_ERR

    End Function

End Module
