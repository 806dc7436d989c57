' Looks up single rows or lists from the Access tables 店マスタ, 従業員マスタ, 明細マスタ, BackUPFolder, 円以下 and
' 和暦マスタ through OLE DB, and converts dates between the Gregorian calendar and Japanese era years
' using the start and end dates in 和暦マスタ. Each routine gets its connection string from
' FormSrv.Access_JetSET, opens its own connection, reads with a data reader and closes everything
' before returning, so no connection is shared between calls. Single-row lookups pass the key in
' through the ByRef record and, when a row is found, fill that same record through the matching
' CallaNoCopy routine. Most lookups return 0 for a hit, 1 for no row or a zero key, and -1 when an
' exception was caught. Errors are shown in a message box unless the message contains 見つかりません.
Imports System.Data.OleDb
Module CallaNoInp
    Public Function 店_Ginput(ByRef DA As CallaNoType.店_F) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DBTableName As String = "店マスタ"
        Dim DAB As CallaNoType.店_F
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Call FormSrv.Access_JetSET(MDBDBA)
        ' The status starts at 1 and the one-pass loop drops it to 0 only for a nonzero 店NO, so a
        ' zero store number returns 1 without opening the database.
        Sts = 1
        For jj = 0 To 0
            Select Case jj
                Case 0
                    If DA.店NO <> 0 Then
                        Sts = 0
                    End If
            End Select
        Next
        If Sts <> 0 Then
            Return Sts
        End If
        Call CallaNoClear.店_Clear(DAB)
        DAB = DA
        Ssql = "Select * FROM " & DBTableName
        ' The numeric key is concatenated straight into the SQL text rather than passed as a
        ' parameter.
        Ssql = Ssql & " WHERE 店NO =" & DA.店NO
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            ' A CommandTimeout of 0 lets the OLE DB command wait with no time limit.
            cmd.CommandTimeout = 0
            Myconnection.Open()
            Myreader = cmd.ExecuteReader()
            ' Only the first matching row is read. Its columns overwrite the caller's DA through
            ' 店_Copy. When there is no row, DA keeps the key values it came in with.
            If Myreader.Read() Then
                Sts = 0
                Call CallaNoCopy.店_Copy(DA, Myreader)
            Else
                Sts = 1
            End If
            Myreader.Close()
            Myconnection.Close()
            ' The command is detached from its connection after the connection has been closed.
            ' The same teardown appears in every routine below.
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            MDBDBA.ER_String = ""
        Catch ex As Exception
            If Myreader IsNot Nothing Then Myreader.Close()
            If Myconnection IsNot Nothing Then Myconnection.Close()
            Sts = -1
            MDBDBA.ER_String = ex.Message
            ' When the message contains 見つかりません, the dialog is not shown but the routine still
            ' returns -1, so callers cannot tell that case from other failures by the return
            ' value.
            If InStr(MDBDBA.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(MDBDBA.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        ' The result is 0 when a row was copied into DA, 1 when no row matched or the key was
        ' zero, and -1 after an exception.
        Return Sts
    End Function
    Public Function 従業員_Ginput(ByRef DA As CallaNoType.従業員_F) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DBTableName As String = "従業員マスタ"
        Dim DAB As CallaNoType.従業員_F
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Call FormSrv.Access_JetSET(MDBDBA)
        Sts = 1
        ' Case 0 only sets 1, which the status already holds, so the outcome rests on case 1. For
        ' example, 店NO = 0 with 従業員NO = 5 still gives 0, and the query runs with 店NO =0. A zero
        ' 従業員NO always returns 1 without a query.
        For jj = 0 To 1
            Select Case jj
                Case 0
                    If DA.店NO <> 0 Then
                        Sts = 1
                    End If
                Case 1
                    If DA.従業員NO <> 0 Then
                        Sts = 0
                    End If
            End Select
        Next
        If Sts <> 0 Then
            Return Sts
        End If
        Call CallaNoClear.従業員_Clear(DAB)
        DAB = DA
        Ssql = "Select * FROM " & DBTableName
        Ssql = Ssql & " WHERE 店NO =" & DA.店NO
        ' Rows are matched on the store and employee number together, so the same employee number
        ' under another store is not returned.
        Ssql = Ssql & " AND 従業員NO =" & DA.従業員NO
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            cmd.CommandTimeout = 0
            Myconnection.Open()
            Myreader = cmd.ExecuteReader()
            If Myreader.Read() Then
                Sts = 0
                Call CallaNoCopy.従業員_Copy(DA, Myreader)
            Else
                Sts = 1
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            MDBDBA.ER_String = ""
        Catch ex As Exception
            If Myreader IsNot Nothing Then Myreader.Close()
            If Myconnection IsNot Nothing Then Myconnection.Close()
            Sts = -1
            MDBDBA.ER_String = ex.Message
            If InStr(MDBDBA.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(MDBDBA.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return Sts
    End Function
    ''' <summary>
    ''' Looks up one detail row by store, employee, 年月 and 補助NO without first checking the key
    ''' values. It returns 0 on a hit, 1 when no row matches, and -1 on an exception.
    ''' </summary>
    Public Function 明細_Ginput(ByRef DA As CallaNoType.明細_F) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DBTableName As String = "明細マスタ"
        Dim DAB As CallaNoType.明細_F
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Call FormSrv.Access_JetSET(MDBDBA)
        Sts = 1
        Call CallaNoClear.明細_Clear(DAB, 0)
        DAB = DA
        Ssql = "Select * FROM " & DBTableName
        Ssql = Ssql & " WHERE 店NO =" & DA.店NO
        Ssql = Ssql & " AND 従業員NO =" & DA.従業員NO
        ' 年月 is the only value sent as a parameter. OLE DB binds "?" placeholders by position, not
        ' by the "@年月" name, so this must stay the only "?" in the text. The other keys are
        ' concatenated.
        Ssql = Ssql & " AND 年月 = ?"
        Ssql = Ssql & " AND 補助NO =" & DA.補助NO
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            ' The 年月 value is trimmed before binding, so padding spaces in DA.年月 do not stop a
            ' match.
            cmd.Parameters.AddWithValue("@年月", Trim(DA.年月))
            cmd.CommandTimeout = 0
            Myconnection.Open()
            Myreader = cmd.ExecuteReader()
            ' There is no Else branch here. The status stays at the 1 it was given before the Try
            ' when no row is found.
            If Myreader.Read() Then
                Sts = 0
                Call CallaNoCopy.明細_Copy(DA, Myreader)
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            MDBDBA.ER_String = ""
        Catch ex As Exception
            If Myreader IsNot Nothing Then Myreader.Close()
            If Myconnection IsNot Nothing Then Myconnection.Close()
            Sts = -1
            MDBDBA.ER_String = ex.Message
            If InStr(MDBDBA.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(MDBDBA.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return Sts
    End Function
    ''' <summary>
    ''' Reads one BackUPFolder row by 登録番号. The status starts at 0 and is set to 1 only when the
    ''' query returns no row.
    ''' </summary>
    Public Function DBBackUP_Ginput(ByRef DA As CallaNoType.DBBackUP_F) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DAB As CallaNoType.DBBackUP_F
        Dim DBTableName As String = "BackUPFolder"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Sts = 0
        Call FormSrv.Access_JetSET(MDBDBA)
        DAB = DA
        Ssql = "Select * FROM " & DBTableName
        ' The key is taken from DAB, which was assigned from DA just above, while the found row is
        ' copied into DA itself.
        Ssql = Ssql & " WHERE 登録番号 =" & DAB.登録番号
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            cmd.CommandTimeout = 0
            Myconnection.Open()
            'データリーダー作成
            Myreader = cmd.ExecuteReader()
            If Myreader.Read() Then
                Sts = 0
                Call CallaNoCopy.DBBackUP_Copy(DA, Myreader)
            Else
                Sts = 1
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            DAB.ER_String = ""
        Catch ex As Exception
            If Myreader IsNot Nothing Then Myreader.Close()
            If Myconnection IsNot Nothing Then Myconnection.Close()
            Sts = -1
            DAB.ER_String = ex.Message
            If InStr(DAB.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(DAB.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return Sts
    End Function
    ''' <summary>
    ''' Same shape as DBBackUP_Ginput but against the 円以下 table, keyed by 登録番号. It returns 0 for a
    ''' hit, 1 for no row and -1 after an exception.
    ''' </summary>
    Public Function 円以下_Ginput(ByRef DA As CallaNoType.円以下_F) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DAB As CallaNoType.円以下_F
        Dim DBTableName As String = "円以下"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Sts = 0
        Call FormSrv.Access_JetSET(MDBDBA)
        DAB = DA
        Ssql = "Select * FROM " & DBTableName
        Ssql = Ssql & " WHERE 登録番号 =" & DAB.登録番号
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            cmd.CommandTimeout = 0
            Myconnection.Open()
            'データリーダー作成
            Myreader = cmd.ExecuteReader()
            If Myreader.Read() Then
                Sts = 0
                Call CallaNoCopy.円以下_Copy(DA, Myreader)
            Else
                Sts = 1
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            DAB.ER_String = ""
        Catch ex As Exception
            Sts = -1
            DAB.ER_String = ex.Message
            If InStr(DAB.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(DAB.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return Sts
    End Function
    ''' <summary>
    ''' Fills the given ComboBox with every 和暦名 from 和暦マスタ in 年号NO order. It returns 0 if at least
    ''' one row was read, 1 for an empty table and -1 after an exception.
    ''' </summary>
    Public Function 和暦_GRead(ByRef WG As System.Windows.Forms.ComboBox) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DA As CallaNoType.和暦_F
        Dim DBTableName As String = "和暦マスタ"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Call FormSrv.Access_JetSET(MDBDBA)
        Call CallaNoClear.和暦_Clear(DA)
        Sts = 1
        With WG
            ' Existing items are removed first, so calling this again replaces the list instead of
            ' appending duplicates.
            .Items.Clear()
            Ssql = " SELECT *"
            Ssql = Ssql & " FROM " & DBTableName
            Ssql = Ssql & " ORDER BY 年号NO "
            Try
                Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
                cmd = New OleDbCommand(Ssql, Myconnection)
                cmd.CommandTimeout = 0
                Myconnection.Open()
                Myreader = cmd.ExecuteReader()
                ' One record, DA, is reused for every row. Only its 和暦名 is pushed into the list on
                ' each pass, so the item order follows ascending 年号NO.
                Do While Myreader.Read()
                    Sts = 0
                    Call CallaNoCopy.和暦_Copy(DA, Myreader)
                    .Items.Add(DA.和暦名)
                Loop
                Myreader.Close()
                Myconnection.Close()
                With cmd
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                DA.ER_String = ""
                If .Items.Count > 0 Then
                    ' Setting -1 before 4 makes the ComboBox see an index change even if item 4
                    ' was already selected, so its selection-changed handling runs on each reload.
                    ' Item 4 is the fifth era in 年号NO order.
                    .SelectedIndex = -1
                    .SelectedIndex = 4
                End If
            Catch ex As Exception
                If Myreader IsNot Nothing Then Myreader.Close()
                If Myconnection IsNot Nothing Then Myconnection.Close()
                Sts = -1
                DA.ER_String = ex.Message
                If InStr(DA.ER_String, "見つかりません") = 0 Then
                    MessageBox.Show(DA.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
        End With
        Return Sts
    End Function
    ''' <summary>
    ''' Looks up one era row by DA.年号NO into the scratch record DAB and copies it back to DA only on
    ''' success.
    ''' </summary>
    Public Function 和暦_Ginput(ByRef DA As CallaNoType.和暦_F) As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DAB As CallaNoType.和暦_F
        Dim DBTableName As String = "和暦マスタ"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim Sts As Integer
        Call FormSrv.Access_JetSET(MDBDBA)
        Call CallaNoClear.和暦_Clear(DAB)
        Sts = 1
        Ssql = " SELECT *"
        Ssql = Ssql & " FROM " & DBTableName
        Ssql = Ssql & " WHERE 年号NO =" & DA.年号NO
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            cmd.CommandTimeout = 0
            Myconnection.Open()
            Myreader = cmd.ExecuteReader()
            If Myreader.Read() Then
                Sts = 0
                ' Reading into DAB instead of DA means a miss or an exception leaves the caller's
                ' record exactly as passed in.
                Call CallaNoCopy.和暦_Copy(DAB, Myreader)
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            DAB.ER_String = ""
        Catch ex As Exception
            Sts = -1
            DAB.ER_String = ex.Message
            If InStr(DAB.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(DAB.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        ' DA is replaced as a whole, so every field comes from the database row and none from the
        ' caller.
        If Sts = 0 Then
            DA = DAB
        End If
        Return Sts
    End Function
    '指定された年月日から和暦を返す
    '西暦：引数(Val( ))
    '年号no、年月日の和暦：戻り値
    Public Function 和暦_Retdb(ByVal symd As Date, _
                          ByRef Rymd As String, ByVal Sno As Integer) As Integer
        'Sno= 1:"MM月dd日"  0:"MM/dd" 
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DAB As CallaNoType.和暦_F
        Dim DBTableName As String = "和暦マスタ"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim SSQL As String
        Dim iy As Integer
        Dim im As Integer
        Dim id As Integer
        Dim NGNO As Integer
        Call FormSrv.Access_JetSET(MDBDBA)
        Call CallaNoClear.和暦_Clear(DAB)
        NGNO = 0
        Rymd = ""
        ' Years before 1900 are refused with -1 before any query, and Rymd is left as "".
        If Val(Format$(symd, "yyyy")) < 1900 Then
            Return -1
        End If
        iy = Val(Format(symd, "yyyy"))
        im = Val(Format(symd, "MM"))
        id = Val(Format(symd, "dd"))
        SSQL = "SELECT * FROM " & "[" & DBTableName & "] "
        ' Access date literals are written between # signs. The era row chosen is the one whose
        ' 開始西暦 to 終了西暦 range, ends included, contains the date. If ranges overlapped, only the
        ' first row read would count.
        SSQL = SSQL & " WHERE [開始西暦] <=#" & Format(symd, "yyyy/MM/dd") & "#"
        SSQL = SSQL & " AND [終了西暦] >=#" & Format(symd, "yyyy/MM/dd") & "#"
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(SSQL, Myconnection)
            cmd.CommandTimeout = 0
            Myconnection.Open()
            Myreader = cmd.ExecuteReader()
            If Myreader.Read Then
                Call CallaNoClear.和暦_Clear(DAB)
                '西暦
                If IsDBNull(Myreader.Item("開始西暦")) = False Then
                    ' The era year counts the start year as year 1. For example, a date in 2020
                    ' with an era starting in 2019 gives 2020 - 2019 + 1 = 2. Only the year of
                    ' 開始西暦 matters here, not its month or day.
                    iy = iy - Val(Format(Myreader.Item("開始西暦"), "yyyy")) + 1
                    Select Case Sno
                        Case Is = 0
                            ' Adding 10000 and keeping the right two characters zero-pads the era
                            ' year. Year 2 becomes "10002" and then "02", so Sno 0 gives
                            ' "02/05/01" for May 1 and Sno 1 gives "02年05月01日". An era year of 100
                            ' or more keeps only its last two digits.
                            Rymd = Microsoft.VisualBasic.Right(CStr(10000 + iy), 2) & "/" & Format(symd, "MM/dd")
                        Case Is = 1
                            Rymd = Microsoft.VisualBasic.Right(CStr(10000 + iy), 2) & "年" & Format(symd, "MM月dd日")
                    End Select
                End If
                ' The era number is taken from the matched row even when 開始西暦 is null, in which
                ' case Rymd stays "".
                If IsDBNull(Myreader.Item("年号NO")) = False Then
                    NGNO = Myreader.Item("年号NO")
                End If
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            DAB.ER_String = ""
        Catch ex As Exception
            DAB.ER_String = ex.Message
            If InStr(DAB.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(DAB.ER_String & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        ' The result is the era number. It is 0 when no era covers the date, the row has
        ' no 年号NO, or the query fails, and -1 only for years before 1900. Rymd stays "" unless a
        ' row with 開始西暦 is found and Sno is 0 or 1.
        Return NGNO
    End Function
    '和号を返す
    '年号no：引数
    '和号：戻り値
    Public Function 和号_Ret(ByVal wanen As Integer) As String
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DBTableName As String = "和暦マスタ"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim Ssql As String
        Dim wagou As String
        Dim WSTS As String = ""
        wagou = ""
        Call FormSrv.Access_JetSET(MDBDBA)
        Ssql = " SELECT *"
        Ssql = Ssql & " FROM [" & DBTableName & "]"
        ' Looks up the era name for the given 年号NO and returns it. The result is "" when no row
        ' matches, when 和暦名 is null, or when the query fails, because wagou is never set on those
        ' paths.
        Ssql = Ssql & " WHERE [年号NO] = " & wanen
        Try
            Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
            cmd = New OleDbCommand(Ssql, Myconnection)
            cmd.CommandTimeout = 0
            Myconnection.Open()
            Myreader = cmd.ExecuteReader()
            If Myreader.Read Then
                If IsDBNull(Myreader.Item("和暦名")) = False Then
                    wagou = Myreader.Item("和暦名")
                End If
            End If
            Myreader.Close()
            Myconnection.Close()
            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            WSTS = ""
        Catch ex As Exception
            WSTS = ex.Message
            If InStr(WSTS, "見つかりません") = 0 Then
                MessageBox.Show(WSTS & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        ' Callers get only the name. The error text kept in WSTS is not passed back, so a failed
        ' query and a missing era look the same.
        Return wagou
    End Function
    '西暦で開始された和暦の西暦値を和暦（年号）をもとに返す
    '→西暦に変換
    '開始西暦の和暦表示 → 10/8 ＝ 15年
    '元号で表示           →  年＝ 1年
    '結果　18/8 ＝ 15年→ 33年
    'UDT：和暦変換モジュール
    '西暦：ByRef symd
    '元号：引数　元号変換
    '西暦：戻り値
    Public Function 西暦_Retdb(ByRef symd As String, ByVal nengo As Integer) As Date
        Dim wx As Integer
        Dim MDBDBA As FormSrv.MDBDB_F
        Dim DBTableName As String = "和暦マスタ"
        Dim cmd As OleDbCommand
        Dim Myconnection As OleDbConnection
        Dim Myreader As OleDbDataReader
        Dim yy As Integer
        Dim mm As Integer
        Dim dd As Integer
        Dim wS As String
        Dim wDate As Date
        Dim str As String
        Dim WSTS As String = ""
        Call FormSrv.Access_JetSET(MDBDBA)
        ' This time-only value is the failure result. It is returned for empty, non-numeric or
        ' wrong-length input, for an era with no 開始西暦, and when no era row matches.
        wDate = CDate("00:00:00")
        西暦_Retdb = wDate
        wS = ""
        ' Slashes are stripped so that "02/05/01" and "020501" both become "020501" before the
        ' length check.
        If InStr(1, symd, "/") <> 0 Then
            For wx = 1 To Len(Trim(symd))
                If Mid(Trim(symd), wx, 1) <> "/" Then
                    wS = wS & Mid(Trim(symd), wx, 1)
                End If
            Next
        Else
            wS = symd
        End If
        ' This exit returns the failure date but leaves symd unchanged, unlike the non-numeric and
        ' wrong-length paths below, which clear it.
        If Len(Trim(wS)) = 0 Then
            Exit Function
        End If
        ' Non-numeric text is blanked so it fails the length test and ends with symd = "".
        If Not IsNumeric(wS) Then
            wS = ""
        End If
        'MMDD
        If Len(wS) = 6 Then
            ' Exactly six digits are read as a two-digit era year, month and day. For example,
            ' "020501" gives yy 2, mm 5 and dd 1.
            yy = Val(Microsoft.VisualBasic.Left(wS, 2))
            mm = Val(Microsoft.VisualBasic.Mid(wS, 3, 2))
            dd = Val(Microsoft.VisualBasic.Right(wS, 2))
            ' symd is rewritten to the normalized "YY/MM/DD" form, here "02/05/01", so the
            ' caller's text box gets slashes even if the user typed none.
            symd = Microsoft.VisualBasic.Right(CStr(100 + yy), 2)
            symd = symd & "/" & Microsoft.VisualBasic.Right(CStr(100 + mm), 2)
            symd = symd & "/" & Microsoft.VisualBasic.Right(CStr(100 + dd), 2)
            str = "SELECT * FROM [和暦マスタ] "
            ' The era is chosen by the nengo argument, not by the date, so the digits are always
            ' read as years of that era.
            str = str & "WHERE [年号NO] = " & nengo
            Try
                Myconnection = New OleDbConnection(MDBDBA.MDB_DBConection)
                cmd = New OleDbCommand(str, Myconnection)
                cmd.CommandTimeout = 0
                Myconnection.Open()
                Myreader = cmd.ExecuteReader()
                ' The Gregorian year is the era's start year plus the era year minus 1. For
                ' example, an era starting in 2019 with yy 2 gives 2020 and the result 2020/05/01.
                ' DateSerial rolls out-of-range values forward, so month 13 becomes January of the
                ' next year instead of raising an error.
                If Myreader.Read Then
                    '和暦
                    If IsDBNull(Myreader.Item("開始西暦")) = False Then
                        '西暦変換
                        yy = Val(Format(Myreader.Item("開始西暦"), "yyyy")) + yy - 1
                        西暦_Retdb = CDate(Format((DateSerial(yy, mm, dd)), "yyyy/MM/dd"))
                    Else
                        西暦_Retdb = wDate
                    End If
                End If
                Myreader.Close()
                Myconnection.Close()
                With cmd
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                WSTS = ""
            Catch ex As Exception
                WSTS = ex.Message
                If InStr(WSTS, "見つかりません") = 0 Then
                    MessageBox.Show(WSTS & vbLf & " テーブル '" & DBTableName & " エラー", "エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' On a database error the caller's text is cleared, and the function result stays
                ' the failure date set at the start.
                symd = ""
            End Try
        Else
            ' Any length other than six, such as "2/5/1", which becomes "251", clears symd and
            ' returns the failure date.
            symd = ""
            西暦_Retdb = wDate
        End If
        ' When no era row matches nengo, the failure date is returned and symd keeps its
        ' normalized "YY/MM/DD" text.
        Return 西暦_Retdb
    End Function
End Module
