''' <summary>
''' Builds and runs one SQL UPDATE per table, copying a record's fields from the passed structure
''' into SET clauses and selecting the row with a WHERE on its key columns. Values are joined
''' straight into the SQL text: strings pass through es or go in single quotes with embedded quotes
''' doubled, numbers through CStr, and dates and times through Format. DBBackUP_GUPD, 円以下_GUPD and
''' 店_GUPD hand the text to OLEexSQL and return its result. 和暦_GUPD, 明細_GUPD and 従業員_GUPD open their
''' own OleDb connection from Access_JetSET and return 0 on success or 1 on failure; on failure they
''' store the exception message in DA.ER_String and show a message box.
''' </summary>
Module CallaNoUPD
    '***********************************************************
    ' RECORD UPD
    '***********************************************************
    Function DBBackUP_GUPD(ByVal DA As DBBackUP_F) As Integer
        ' pErr is passed to OLEexSQL and never read afterwards, so the caller gets only OLEexSQL's
        ' return value.
        Dim pErr As String = ""
        Dim UPDBfr As String

        UPDBfr = "UPDATE BackUPFolder "
        UPDBfr = UPDBfr + " SET "
        UPDBfr = UPDBfr + "元フォルダ =" + es(Trim(DA.元フォルダ))
        UPDBfr = UPDBfr + ",MHDB =" + es(Trim(DA.MHDB))
        UPDBfr = UPDBfr + ",先フォルダ =" + es(Trim(DA.先フォルダ))
        ' The key goes in as an unquoted number, e.g. 登録番号 5 gives "WHERE 登録番号 =5".
        UPDBfr = UPDBfr + " WHERE 登録番号 =" + CStr(DA.登録番号)
        DBBackUP_GUPD = OLEexSQL(UPDBfr, pErr)
    End Function
    Function 円以下_GUPD(ByRef DA As 円以下_F) As Integer
        Dim pErr As String = ""
        Dim UPDBfr As String

        UPDBfr = "UPDATE 円以下 "
        UPDBfr = UPDBfr + " SET "
        ' 切上捨 is written as a bare number, not quoted text.
        UPDBfr = UPDBfr + " 切上捨 =" + CStr(DA.切上捨)
        UPDBfr = UPDBfr + " WHERE 登録番号 =" + CStr(DA.登録番号)
        円以下_GUPD = OLEexSQL(UPDBfr, pErr)
    End Function
    Function 和暦_GUPD(ByRef DA As 和暦_F) As Integer
        Dim db As MDBDB_F
        Dim sSQL, TBLNAME As String
        Dim MyOleDbCon As System.Data.OleDb.OleDbConnection
        Dim MyOleDBcmd As System.Data.OleDb.OleDbCommand
        Dim Err_FLG As Integer

        TBLNAME = "和暦マスタ"
        Err_FLG = 0

        ' Access_JetSET must fill db before the Try, because db.MDB_DBConection becomes the
        ' connection string.
        Access_JetSET(db)
        ' Cleared up front so a message from an earlier call does not survive a successful update.
        DA.ER_String = ""

        If VALMEDEX_SV = 0 Then   ' ｱｸｾｽ?
            ' Jet reads #...# as a date literal, e.g. #yyyy/MM/dd#. With VALMEDEX_SV not 0, the same
            ' text is sent in single quotes instead.
            DA.O_YMD = "#"
        Else
            DA.O_YMD = "'"
        End If
        sSQL = "UPDATE " + TBLNAME
        sSQL = sSQL + " SET "
        ' Doubling apostrophes keeps the literal closed, e.g. O'Neil is sent as 'O''Neil'.
        sSQL = sSQL + "和暦名 ='" & Replace(Trim(DA.和暦名), "'", "''") & "'"
        sSQL = sSQL + ",開始西暦 =" & DA.O_YMD & Format(DA.開始西暦, "yyyy/MM/dd") & DA.O_YMD
        sSQL = sSQL + ",終了西暦 =" & DA.O_YMD & Format(DA.終了西暦, "yyyy/MM/dd") & DA.O_YMD
        sSQL = sSQL + ",西暦 =" & CStr(DA.西暦)
        sSQL = sSQL + ",予備 ='" & Replace(Trim(DA.予備), "'", "''") & "'"
        ' The stamp is the local clock at call time, to the second, wrapped in the same delimiter
        ' as the two dates above.
        sSQL = sSQL + ",最終更新日付=" & DA.O_YMD & Format(Now, "yyyy/MM/dd HH:mm:ss") & DA.O_YMD

        ' If no row has this 年号NO, ExecuteNonQuery raises no error and the function still returns
        ' 0; the affected-row count is not checked.
        sSQL = sSQL + " WHERE 年号NO =" & CStr(DA.年号NO)
        Try
            MyOleDbCon = New OleDb.OleDbConnection(db.MDB_DBConection)
            MyOleDBcmd = New OleDb.OleDbCommand(sSQL, MyOleDbCon)
            ' A timeout of 0 makes the command wait with no time limit.
            MyOleDBcmd.CommandTimeout = 0
            MyOleDbCon.Open()
            MyOleDBcmd.CommandText = sSQL
            MyOleDBcmd.ExecuteNonQuery()
            MyOleDbCon.Close()
            With MyOleDBcmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            Err_FLG = 0
            DA.ER_String = ""
        Catch ex As Exception
            ' The connection is Nothing if its constructor threw, hence the check before closing.
            If MyOleDbCon IsNot Nothing Then MyOleDbCon.Close()
            DA.ER_String = ex.Message
            Err_FLG = 1
            DA.ER_String = ex.Message
            ' The modal box blocks until dismissed, and 1 is still returned to the caller
            ' afterwards.
            MessageBox.Show(DA.ER_String & vbLf & "[" & TBLNAME & "]更新エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        和暦_GUPD = Err_FLG
    End Function
    Function 店_GUPD(ByVal DA As 店_F) As Integer
        Dim UPDBfr As String

        UPDBfr = "UPDATE 店マスタ "
        UPDBfr = UPDBfr + " SET "
        UPDBfr = UPDBfr + "店名 =" + es(Trim(DA.店名))
        UPDBfr = UPDBfr + ",締日 ='" + Replace(Trim(DA.締日), "'", "''") + "'"
        ' The stamp is always single-quoted here, whatever VALMEDEX_SV holds.
        UPDBfr = UPDBfr + ",最終更新日付='" + Format(Now, "yyyy/MM/dd HH:mm:ss") + "'"
        UPDBfr = UPDBfr + " WHERE 店NO =" + CStr(DA.店NO)
        店_GUPD = OLEexSQL(UPDBfr, DA.ER_String)
    End Function
    Function 明細_GUPD(ByRef DA As 明細_F, ByVal pSno As Integer) As Integer
        Dim db As MDBDB_F
        Dim TBLNAME, sNo, sName As String
        Dim MyOleDbCon As System.Data.OleDb.OleDbConnection
        Dim MyOleDBcmd As System.Data.OleDb.OleDbCommand
        Dim Err_FLG As Integer
        Dim UPDBfr As String = ""
        Dim ii As Integer

        sNo = ""
        sName = ""
        TBLNAME = "明細マスタ"
        Err_FLG = 0
        ii = 0

        Access_JetSET(db)
        DA.ER_String = ""
        DA.O_YMD = "#"
        UPDBfr = "UPDATE " + TBLNAME
        UPDBfr = UPDBfr + " SET "
        ' pSno picks the column group. 0 writes the header fields and days 1–15; 1 writes the
        ' totals and days 16–31; 2 writes only the allowance and payment amounts. Any other value
        ' adds no column, so SET is followed directly by the comma of the 最終更新日付 clause.
        Select Case pSno
            Case 0
                UPDBfr = UPDBfr + "締日 = '" + Replace(Trim(DA.締日), "'", "''") + "'"
                UPDBfr = UPDBfr + ",基本時間給 =" + CStr(DA.基本時間給)
                UPDBfr = UPDBfr + ",基本残業給 =" + CStr(DA.基本残業給)
                UPDBfr = UPDBfr + ",基本出勤 ='" + Format(DA.基本出勤, "HH:mm") & "'"
                UPDBfr = UPDBfr + ",基本退社 ='" + Format(DA.基本退社, "HH:mm") & "'"
                For ii = 1 To 15
                    ' Right of 100+ii gives a two-digit suffix: ii=7 gives 107, then "07", so the
                    ' columns are 日07, 曜日07 and so on. ii=15 gives "15".
                    sNo = Right(100 + ii, 2)
                    sName = "日" + sNo
                    UPDBfr = UPDBfr + "," & sName & "=" & CStr(DA.日(ii))
                    sName = "曜日" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Replace(Trim(DA.曜日(ii)), "'", "''") & "'"
                    sName = "色" & sNo
                    UPDBfr = UPDBfr + "," & sName & "=" & CStr(DA.色(ii))
                    sName = "始業" & sNo
                    ' 始業 and 終業 are indexed by 補助NO and by day, so only this record's 補助NO row is
                    ' written. 日, 曜日, 色 and 休憩 are indexed by day alone.
                    UPDBfr = UPDBfr + "," & sName & "='" & Format(DA.始業(DA.補助NO, ii), "HH:mm") & "'"
                    sName = "終業" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Format(DA.終業(DA.補助NO, ii), "HH:mm") & "'"
                    sName = "休憩" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Format(DA.休憩(ii), "HH:mm") & "'"
                Next
            Case 1
                UPDBfr = UPDBfr + "定時時 =" + CStr(DA.定時時)
                UPDBfr = UPDBfr + ",定時分 =" + CStr(DA.定時分)
                UPDBfr = UPDBfr + ",残業時 =" + CStr(DA.残業時)
                UPDBfr = UPDBfr + ",残業分 =" + CStr(DA.残業分)
                UPDBfr = UPDBfr + ",出勤日数 =" + CStr(DA.出勤日数)
                UPDBfr = UPDBfr + ",定時金額 =" + CStr(DA.定時金額)
                UPDBfr = UPDBfr + ",残業金額 =" + CStr(DA.残業金額)
                UPDBfr = UPDBfr + ",手当金額 =" + CStr(DA.手当金額)
                UPDBfr = UPDBfr + ",支給金額 =" + CStr(DA.支給金額)
                UPDBfr = UPDBfr + ",最終日 =" + CStr(DA.最終日)

                ' All sixteen columns 日16 to 日31 are written from the arrays whatever the month's
                ' length.
                For ii = 16 To 31
                    sNo = Right(100 + ii, 2)
                    sName = "日" + sNo
                    UPDBfr = UPDBfr + "," & sName & "=" & CStr(DA.日(ii))
                    sName = "曜日" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Replace(Trim(DA.曜日(ii)), "'", "''") & "'"
                    sName = "色" & sNo
                    UPDBfr = UPDBfr + "," & sName & "=" & CStr(DA.色(ii))
                    sName = "始業" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Format(DA.始業(DA.補助NO, ii), "HH:mm") & "'"
                    sName = "終業" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Format(DA.終業(DA.補助NO, ii), "HH:mm") & "'"
                    sName = "休憩" & sNo
                    UPDBfr = UPDBfr + "," & sName & "='" & Format(DA.休憩(ii), "HH:mm") & "'"
                Next
            Case 2
                UPDBfr = UPDBfr + "手当金額 =" + CStr(DA.手当金額)
                UPDBfr = UPDBfr + ",支給金額 =" + CStr(DA.支給金額)
        End Select
        ' This clause opens with a comma, so it depends on the chosen branch having already added
        ' at least one column.
        UPDBfr = UPDBfr + ",最終更新日付='" + Format(Now, "yyyy/MM/dd HH:mm:ss") + "'"
        ' The row is found by four keys: 店NO, 従業員NO, the text 年月 and 補助NO. All four must match.
        UPDBfr = UPDBfr + " WHERE 店NO =" + CStr(DA.店NO)
        UPDBfr = UPDBfr + " AND 従業員NO =" + CStr(DA.従業員NO)
        UPDBfr = UPDBfr + " AND 年月 ='" + Replace(Trim(DA.年月), "'", "''") + "'"

        UPDBfr = UPDBfr + " AND 補助NO =" + CStr(DA.補助NO)

        Try
            MyOleDbCon = New OleDb.OleDbConnection(db.MDB_DBConection)
            MyOleDBcmd = New OleDb.OleDbCommand(UPDBfr, MyOleDbCon)
            MyOleDBcmd.CommandTimeout = 0
            MyOleDbCon.Open()
            MyOleDBcmd.CommandText = UPDBfr
            MyOleDBcmd.ExecuteNonQuery()
            MyOleDbCon.Close()
            With MyOleDBcmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            Err_FLG = 0
            DA.ER_String = ""
        Catch ex As Exception
            If MyOleDbCon IsNot Nothing Then MyOleDbCon.Close()
            DA.ER_String = ex.Message
            Err_FLG = 1
            DA.ER_String = ex.Message
            MessageBox.Show(DA.ER_String & vbLf & "[" & TBLNAME & "]更新エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        明細_GUPD = Err_FLG

    End Function
    Function 従業員_GUPD(ByRef DA As 従業員_F) As Integer
        Dim db As MDBDB_F
        Dim sSQL, TBLNAME As String
        Dim MyOleDbCon As System.Data.OleDb.OleDbConnection
        Dim MyOleDBcmd As System.Data.OleDb.OleDbCommand
        Dim Err_FLG As Integer

        TBLNAME = "従業員マスタ"
        Err_FLG = 0

        Access_JetSET(db)
        DA.ER_String = ""
        ' "#" is used only for 最終更新日付 below. 生年月日 is sent in single quotes.
        DA.O_YMD = "#"
        sSQL = "UPDATE " + TBLNAME
        sSQL = sSQL + " SET "
        sSQL = sSQL + "カナ名 =" + es(Trim(DA.カナ名))
        sSQL = sSQL + ",従業員名 =" + es(Trim(DA.従業員名))
        sSQL = sSQL + ",郵便番号 ='" & Replace(Trim(DA.郵便番号), "'", "''") & "'"
        sSQL = sSQL + ",住所1 =" + es(Trim(DA.住所1))
        sSQL = sSQL + ",住所2 =" + es(Trim(DA.住所2))
        sSQL = sSQL + ",住所3 =" + es(Trim(DA.住所3))
        sSQL = sSQL + ",自宅電話 ='" & Replace(Trim(DA.自宅電話), "'", "''") & "'"
        sSQL = sSQL + ",携帯電話 ='" & Replace(Trim(DA.携帯電話), "'", "''") & "'"
        ' 生年月日 is sent as 'yyyy/MM/dd' text, while the time fields below use 'HH:mm'.
        sSQL = sSQL + ",生年月日 ='" & Format(DA.生年月日, "yyyy/MM/dd") & "'"
        sSQL = sSQL + ",時間給 =" & CStr(DA.時間給)
        sSQL = sSQL + ",残業給 =" & CStr(DA.残業給)
        sSQL = sSQL + ",基本出勤 ='" & Format(DA.基本出勤, "HH:mm") & "'"
        sSQL = sSQL + ",基本退社 ='" & Format(DA.基本退社, "HH:mm") & "'"
        ' 休憩FLG is written as a number, separate from the 休憩時間 text that follows.
        sSQL = sSQL + ",休憩FLG =" & CStr(DA.休憩FLG)
        sSQL = sSQL + ",休憩時間 ='" & Format(DA.休憩時間, "HH:mm") & "'"

        sSQL = sSQL + ",最終更新日付=" & DA.O_YMD & Format(Now, "yyyy/MM/dd HH:mm:ss") & DA.O_YMD
        sSQL = sSQL + " WHERE 店NO =" & CStr(DA.店NO)
        sSQL = sSQL + " AND 従業員NO =" & CStr(DA.従業員NO)

        Try
            MyOleDbCon = New OleDb.OleDbConnection(db.MDB_DBConection)
            MyOleDBcmd = New OleDb.OleDbCommand(sSQL, MyOleDbCon)
            MyOleDBcmd.CommandTimeout = 0
            MyOleDbCon.Open()
            MyOleDBcmd.CommandText = sSQL
            MyOleDBcmd.ExecuteNonQuery()
            MyOleDbCon.Close()
            With MyOleDBcmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            Err_FLG = 0
            DA.ER_String = ""
        Catch ex As Exception
            If MyOleDbCon IsNot Nothing Then MyOleDbCon.Close()
            DA.ER_String = ex.Message
            Err_FLG = 1
            DA.ER_String = ex.Message
            MessageBox.Show(DA.ER_String & vbLf & "[" & TBLNAME & "]更新エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        従業員_GUPD = Err_FLG
    End Function

End Module
