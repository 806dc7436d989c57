' Drives a monthly timesheet screen. The user picks a month, a store and an employee, then edits
' up to three start/end pairs and a break per day in the grid meidat, and the form derives regular
' and overtime time, pay and days worked from them. Form001_Shown opens the rounding setting and
' the store and employee tables through File_Open; after that, month, store and employee entry
' each hand focus to the next step, and loading ends in 従業員_Input, Inp_MChk and 明細_Disp, in that
' order. A month is kept as three 明細マスタ records keyed by 補助NO 0, 1 and 2, one per start/end pair,
' with the per-day break and the totals only on record 0. Grid edits, the calculate button, OK and
' Delete all re-read the header through Inp_MChk first; Data_Keisan recomputes every total from
' the grid, and Data_Act and Data_DEL write or remove the records.
Imports System.Data.OleDb
Public Class Form001
    ''' <summary>
    ''' Gate flags for the two pick lists. Index 0 is set when the store list gets focus or a mouse
    ''' press, and index 1 likewise for the employee list. Each list's Click handler acts only while
    ''' its flag is 1, and LostFocus or the end of the click sets it back to 0. Form001_Load zeroes
    ''' all six entries, and only indexes 0 and 1 are read in this class.
    ''' </summary>
    Dim setting(5) As Integer           ' コントロールの動作フラグ用
    ''' <summary>
    ''' Row index of the last grid cell whose edit ended, stored by meidat_CellEndEdit.
    ''' </summary>
    Dim CuRow As Integer = 0            ' Grid表Index

    ''' <summary>
    ''' Number of day rows 明細_Disp built for the month, i.e. the last day index it added; reset to 0
    ''' at the start of each load.
    ''' </summary>
    Dim LMAXROW As Integer = 0    ' 
    ''' <summary>
    ''' Count of stores read by 店_Aditm, restarted on every fill. When it is exactly 1, that store
    ''' is shown without a lookup, and Enter in the month box jumps straight to the employee code.
    ''' </summary>
    Dim MIse_One As Integer = 0
    ''' <summary>
    ''' Rounding setting loaded by File_Open and changed by EnCheck_Click. Data_Keisan reads 切上捨: 0
    ''' truncates the pay for leftover minutes, and any other value rounds a fractional amount up.
    ''' </summary>
    Dim LEN_S As CallaNoType.円以下_F    '円以下設定用

    ''' <summary>
    ''' Press position inside a pick list, in the list's own coordinates. The store and employee
    ''' list drag handlers share it, and each MouseDown overwrites it.
    ''' </summary>
    Private startX As Integer = 0
    Private StartY As Integer = 0

    ' 入力内容を明細構造体へ設定
    Private Sub Data_Copy(ByRef DA As CallaNoType.明細_F,
                          ByVal Hno As Integer)
        ' Fills DA for one record of the month, and Hno selects which grid columns are copied: 0
        ' takes the break, 出1 and 退1 from columns 2–4, 1 takes columns 5–6, and 2 takes columns
        ' 7–8. Header values come from the text boxes. Only record 0 also carries days worked,
        ' hours, minutes and amounts, and these are taken as they are displayed, not recomputed.
        ' Data_Act calls this once per 補助NO, after it has looked that record up.
        Dim sno As Integer = 0
        Dim ErCode As Integer
        Dim buf As String
        ' 初期処理
        ErCode = 0
        buf = ""
        ' 構造体クリア
        CallaNoClear.明細_Clear(DA, 0)
        ' DA is cleared first, and Data_Act passes the same BW for all three records. Fields
        ' written only for record 0, such as the totals and the per-day break, would otherwise
        ' still hold record 0's values when records 1 and 2 are saved.
        DA.補助NO = Hno

        With NCode
            If IsNumeric(.Text) Then
                DA.店NO = Val(.Text)
            End If
        End With

        With Tcode
            If IsNumeric(.Text) Then
                DA.従業員NO = Val(.Text)
            End If
        End With

        With TSthi
            If Len(Trim(.Text)) > 0 Then
                ' 締日 has to be set before 開始末日_Get below, which takes it as an argument.
                DA.締日 = Shime_Input(Trim(.Text))
            End If
        End With

        With ActTuki
            buf = Sura_NUki(Trim(.Text))
            ' 開始末日_Get derives the period's first date from the month text and the closing day,
            ' and it returns the period's last date through 終了Date.
            DA.開始Date = 開始末日_Get(Trim(buf), DA.締日, DA.終了Date, ErCode)
            If Len(Trim(.Text)) > 0 Then
                ' 年月 is named after the period's last date, not its first. A period that crosses a
                ' month boundary is therefore stored under the month in which it ends.
                DA.年月 = Format(DA.終了Date, "yyyyMM")
            End If
            ' 終了日 is the day number of the last date, e.g. 25 when 終了Date falls on the 25th.
            DA.終了日 = Val(Format(DA.終了Date, "dd"))
        End With

        With TJikyu
            If IsNumeric(.Text) Then
                ' The rate box was written with kanma by Jyu_Disp, and kanmanukiL reads it back as
                ' a number. A non-numeric box leaves the cleared value.
                DA.基本時間給 = kanmanukiL(.Text)
            End If
        End With

        With TZankyu
            If IsNumeric(.Text) Then
                DA.基本残業給 = kanmanukiL(.Text)
            End If
        End With

        With TInTime
            If IsDate(.Text) Then
                ' Times are stored as HH:mm text, so an entry of 9:05 is kept as 09:05.
                DA.基本出勤 = Format(CDate(.Text), "HH:mm")
            End If
        End With

        With TOutTime
            If IsDate(.Text) Then
                DA.基本退社 = Format(CDate(.Text), "HH:mm")
            End If
        End With

        Dim ckbox As CheckBox
        ckbox = Kyu_chk
        ' Besides reading the flag, this rewrites the checkbox caption on every call to match the
        ' box's state.
        ckbox.Text = "休憩無"
        DA.休憩FLG = 0
        If ckbox.Checked = True Then
            DA.休憩FLG = 1
            ckbox.Text = "休憩有"

        End If
        ckbox = Nothing

        With TKyu
            If IsDate(.Text) Then
                DA.休憩時間 = Format(CDate(.Text), "HH:mm")
            End If
        End With
        ' Only record 0 stores the displayed days-worked, hour, minute and amount totals; records
        ' 1 and 2 leave them as cleared.
        If DA.補助NO = 0 Then
            With TWorkDay
                If IsNumeric(.Text) Then
                    DA.出勤日数 = kanmanukiL(.Text)
                End If
            End With

            With TSyuHH
                If IsNumeric(.Text) Then
                    DA.定時時 = kanmanukiSng(.Text)
                End If
            End With

            With TSyuMM
                If IsNumeric(.Text) Then
                    DA.定時分 = kanmanukiSng(.Text)
                End If
            End With
            With TZanHH
                If IsNumeric(.Text) Then
                    DA.残業時 = kanmanukiSng(.Text)
                End If
            End With
            With TZanMM
                If IsNumeric(.Text) Then
                    DA.残業分 = kanmanukiSng(.Text)
                End If
            End With
            With TKyuyoTeiji
                If IsNumeric(.Text) Then
                    DA.定時金額 = kanmanukiL(.Text)
                End If
            End With
            With TKyuZan
                If IsNumeric(.Text) Then
                    DA.残業金額 = kanmanukiL(.Text)
                End If
            End With

            With TEate
                If IsNumeric(.Text) Then
                    DA.手当金額 = kanmanukiL(.Text)
                End If
            End With
            ' 支給金額 is the sum of the three displayed amounts, e.g. 8,333 regular + 1,250 overtime
            ' + 500 allowance = 10,083.
            DA.支給金額 = DA.定時金額 + DA.残業金額 + DA.手当金額

        End If

        With meidat
            ' One grid row per day of the period: row i goes to index i+1 of the day arrays, so
            ' those arrays are used from index 1 upward.
            For i = 0 To .RowCount - 1
                sno = i + 1
                ' DATA SET
                DA.日(sno) = Val(.Item(0, i).Value)
                DA.曜日(sno) = Trim(.Item(1, i).Value)
                ' 該当補助
                Select Case DA.補助NO
                    ' The first dimension of 始業 and 終業 is the 補助NO, so each record fills only its
                    ' own slot, and the per-day break is kept only on record 0.
                    Case 0
                        ' A blank or non-time cell is stored as 00:00, which counts as no entry,
                        ' as in Data_Keisan.
                        DA.休憩(sno) = CDate(Format(CDate(IIf(IsDate(.Item(2, i).Value), .Item(2, i).Value, "00:00")), "HH:mm"))
                        DA.始業(DA.補助NO, sno) = CDate(Format(CDate(IIf(IsDate(.Item(3, i).Value), .Item(3, i).Value, "00:00")), "HH:mm"))
                        DA.終業(DA.補助NO, sno) = CDate(Format(CDate(IIf(IsDate(.Item(4, i).Value), .Item(4, i).Value, "00:00")), "HH:mm"))
                    Case 1
                        DA.始業(DA.補助NO, sno) = CDate(Format(CDate(IIf(IsDate(.Item(5, i).Value), .Item(5, i).Value, "00:00")), "HH:mm"))
                        DA.終業(DA.補助NO, sno) = CDate(Format(CDate(IIf(IsDate(.Item(6, i).Value), .Item(6, i).Value, "00:00")), "HH:mm"))
                    Case 2
                        DA.始業(DA.補助NO, sno) = CDate(Format(CDate(IIf(IsDate(.Item(7, i).Value), .Item(7, i).Value, "00:00")), "HH:mm"))
                        DA.終業(DA.補助NO, sno) = CDate(Format(CDate(IIf(IsDate(.Item(8, i).Value), .Item(8, i).Value, "00:00")), "HH:mm"))
                End Select
            Next
        End With

    End Sub
    ''' <summary>
    ''' Deletes the month's records through LBaseDel.明細_GDEL, using the key fields that Inp_MChk put
    ''' in DA. It returns that call's status, and DelButton_Click treats 0 as success.
    ''' </summary>
    Private Function Data_DEL(ByRef DA As CallaNoType.明細_F) As Integer
        ' 各項目初期化 
        Dim BC As CallaNoType.明細_F
        Dim ErCode As Integer
        ' 初期処理
        ErCode = 0
        ' 構造体クリア
        CallaNoClear.明細_Clear(BC, 0)
        BC = DA

        ' データ操作()　実行
        ErCode = LBaseDel.明細_GDEL(BC)

        ' 関数Return
        Data_DEL = ErCode
    End Function
    ''' <summary>
    ''' Saves the shown month as three records, 補助NO 0 to 2, and stops at the first non-zero status,
    ''' which it then returns. For each record, 明細_Ginput is asked about the key in BC. A result of
    ''' 0 is taken as an existing record and leads to 明細_GUPD with modes 0 and 1; any other result
    ''' leads to 明細_GINS. The values written always come from Data_Copy reading the screen; DA
    ''' supplies only the lookup key.
    ''' </summary>
    Private Function Data_Act(ByRef DA As CallaNoType.明細_F) As Integer
        Dim BC As CallaNoType.明細_F
        Dim RecvCount, ErCode, Sno As Integer
        ' 初期処理
        RecvCount = 0
        ErCode = 0
        Sno = 0

        Dim BW As CallaNoType.明細_F
        Do
            ' 構造体クリア
            CallaNoClear.明細_Clear(BC, 0)
            ' BC starts from DA on each pass, so the lookup uses the header key from Inp_MChk with
            ' only 補助NO changed.
            BC = DA
            ' データ操作()　実行
            BC.補助NO = Sno
            RecvCount = CallaNoInp.明細_Ginput(BC)
            ' DATA SET
            Data_Copy(BW, Sno)
            BW.補助NO = Sno
            If RecvCount = 0 Then
                ' Both update modes run for an existing record, and ErCode keeps the status of the
                ' mode-1 call.
                ErCode = 明細_GUPD(BW, 0)
                ErCode = 明細_GUPD(BW, 1)
            Else
                ErCode = 明細_GINS(BW)
            End If
            ' Stopping early leaves later records untouched. For example, a failure on record 1
            ' keeps record 0 as just written and record 2 as it was.
            If ErCode <> 0 Then Exit Do
            Sno = Sno + 1
        Loop Until Sno > 2
        ' 関数Return
        Data_Act = ErCode
    End Function
    ''' <summary>
    ''' Validates the header in four ordered steps (store code, employee code and name, closing day,
    ''' month) and fills DA with the key fields the other methods need. It stops at the first
    ''' failing step, shows a message, moves focus to the box to fix and returns 1; 0 means every
    ''' step passed. DA is cleared first, so callers get only what this method sets.
    ''' </summary>
    Private Function Inp_MChk(ByRef DA As CallaNoType.明細_F) As Integer
        Dim ErCode, Sno, HENSUU, Len_Cnt As Integer
        Dim buf As String
        ' 初期処理
        Len_Cnt = 0
        ErCode = 0
        HENSUU = 0
        ' 構造体クリア
        CallaNoClear.明細_Clear(DA, 0)
        ' データ操作()　実行
        Sno = 0
        Do
            Select Case Sno
                Case 0
                    With NCode
                        If Not (IsNumeric(.Text)) Then
                            MsgBox("店NOを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            ErCode = 1
                            .Focus()
                        Else
                            DA.店NO = Val(.Text)
                        End If
                    End With
                Case 1
                    With Tcode
                        If Not (IsNumeric(.Text)) Then
                            MsgBox("従業員コードを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            ErCode = 1
                            .Focus()
                        Else
                            DA.従業員NO = Val(.Text)
                        End If
                    End With
                    ' The employee name is taken only when the code was valid, and it is read as
                    ' plain text even when blank.
                    If ErCode = 0 Then
                        With TrName
                            DA.従業員名 = Trim(.Text)
                        End With
                    End If
                Case 2
                    With TSthi
                        If Len(Trim(.Text)) > 0 Then
                            DA.締日 = Shime_Input(Trim(.Text))
                        End If
                        ' TSthi is read-only and is filled only from the store record, so an empty
                        ' closing day means no store is loaded. Focus goes to EndButton because
                        ' the closing-day box cannot be edited.
                        If Len(Trim(DA.締日)) = 0 Then
                            MsgBox("店マスタの[締日]を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            ErCode = 1
                            EndButton.Focus()
                        End If
                    End With
                Case 3
                    With ActTuki
                        ' A blank month box passes this step without error and leaves the dates
                        ' and 年月 unset.
                        If Len(Trim(.Text)) > 0 Then
                            buf = Sura_NUki(Trim(.Text))
                            DA.開始Date = 開始末日_Get(Trim(buf), DA.締日, DA.終了Date, Len_Cnt)
                            ' 年月 is set only when 開始末日_Get reports 0 in Len_Cnt. Otherwise it
                            ' stays empty, and the year test below fails.
                            If Len_Cnt = 0 Then
                                DA.年月 = Format(DA.終了Date, "yyyyMM")
                            End If
                            ' The year is the first four characters of 年月, so 202405 gives 2024.
                            ' An empty 年月 gives 0, which is below 1950 and rejected.
                            HENSUU = Val(Microsoft.VisualBasic.Left(DA.年月, 4))
                            If HENSUU < 1950 Then
                                MsgBox("処理 年月を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                                ErCode = 1
                                .Focus()
                            Else
                                DA.終了日 = Val(Format(DA.終了Date, "dd"))
                            End If
                        End If
                    End With
            End Select
            If ErCode <> 0 Then Exit Do
            Sno = Sno + 1
        Loop Until Sno > 3
        ' 関数Return
        Inp_MChk = ErCode
    End Function

    ''' <summary>
    ''' Rebuilds the grid for the month in DA and fills it from the three stored records. Pass 0
    ''' creates one row per calendar day from 開始Date to 終了Date, with day, weekday colour, record 0's
    ''' break and first pair, and sets the allowance box. Passes 1 and 2 then write their pairs into
    ''' columns 5–6 and 7–8 of the rows already created. A month with no stored records still gets
    ''' its day rows. It ends with Data_Keisan, so the totals match the grid.
    ''' </summary>
    Private Function 明細_Disp(DA As CallaNoType.明細_F) As Integer
        ' DBアクセス 構造体
        Dim OLDB As FormSrv.MDBDB_F      ' DBアクセス
        Dim BC As CallaNoType.明細_F        ' 明細マスタ
        Dim SJyu As CallaNoType.従業員_F  ' 従業員マスタ 
        Dim ErCode, Sno, LNo, DNo, DayCnt, c_RecvCount As Integer
        Dim CMDB_Selstr, CMDB_From As String
        Dim sCmd As OleDbCommand
        Dim sCon As OleDbConnection
        Dim sDR As OleDbDataReader
        ' Stime is first the 00:00 fallback for the employee's break time and, in pass 0, the date
        ' being walked.
        Dim Stime As Date = "00:00:00"

        ' 初期処理
        Sno = 0
        ' Lno_i, LRecvCount and c_RecvCount hold the year, month and day of the walked date in
        ' pass 0.
        Dim Lno_i As Integer = 0
        Dim LRecvCount As Integer = 0
        ErCode = 0
        LNo = 0
        DNo = 0
        DayCnt = 0
        c_RecvCount = 0
        Stime = "00:00:00"
        ' 構造体クリア
        Call FormSrv.Access_JetSET(OLDB)
        ' Grid_Set empties the grid and redefines its columns, so rows are added only after it has
        ' run.
        Call Grid_Set()

        CallaNoClear.明細_Clear(BC, 0)
        ' 行数 クリア
        LMAXROW = 0

        ' データ操作 実行　読込み
        For Sno = 0 To 2
            ' BC is reset to DA at the start of each pass; when a record is missing, BC stays
            ' equal to DA for that pass.
            BC = DA
            With BC
                CMDB_From = "明細マスタ"
                ' SELECT
                CMDB_Selstr = "SELECT MEI.* "
                CMDB_Selstr = CMDB_Selstr & ",JYU.休憩FLG"
                CMDB_Selstr = CMDB_Selstr & ",JYU.休憩時間"
                ' From
                CMDB_Selstr = CMDB_Selstr & " FROM " & CMDB_From & " AS MEI"
                ' The LEFT JOIN keeps the 明細マスタ row even when no 従業員マスタ row matches. The employee
                ' break columns then read as DBNull and fall back to 0 and 00:00 below.
                CMDB_Selstr = CMDB_Selstr & " LEFT JOIN 従業員マスタ AS JYU"
                CMDB_Selstr = CMDB_Selstr & " ON MEI.店NO = JYU.店NO"
                CMDB_Selstr = CMDB_Selstr & " AND MEI.従業員NO = JYU.従業員NO"
                ' WHERE
                CMDB_Selstr = CMDB_Selstr & " WHERE MEI.店NO = " & BC.店NO
                ' Keys are concatenated into the SQL text: store and employee numbers as numbers,
                ' 年月 as a quoted string, and the pass number as 補助NO.
                CMDB_Selstr = CMDB_Selstr & " AND MEI.従業員NO = " & BC.従業員NO
                CMDB_Selstr = CMDB_Selstr & " AND MEI.年月 = '" & Trim(BC.年月) & "'"
                CMDB_Selstr = CMDB_Selstr & " AND MEI.補助NO = " & Sno
            End With

            Try
                sCon = New OleDbConnection(OLDB.MDB_DBConection)
                sCmd = New OleDbCommand(CMDB_Selstr, sCon)
                '-----------
                ' TimeOut 0
                '-----------
                sCmd.CommandTimeout = 0
                sCon.Open()

                ' DataRead 読込
                sDR = sCmd.ExecuteReader
                If sDR.Read Then
                    ' 該当データのみ 
                    '-----------
                    ' 構造体格納
                    ' 初期 0(クリア) 
                    '-----------
                    Call 明細_Copy(BC, sDR)
                    ' The employee's break setting comes from the joined columns. Its 休憩時間
                    ' replaces the record's break time only when the employee has breaks on and
                    ' the record holds 00:00; a stored 00:00 with the employee's 01:00 therefore
                    ' shows 01:00.
                    SJyu.休憩FLG = 0
                    SJyu.休憩時間 = Stime
                    If IsDBNull(sDR.Item("休憩FLG")) = False Then
                        SJyu.休憩FLG = sDR.Item("休憩FLG")
                    End If
                    If IsDBNull(sDR.Item("休憩時間")) = False Then
                        SJyu.休憩時間 = Format(sDR.Item("休憩時間"), "HH:mm")
                    End If
                    If SJyu.休憩FLG <> 0 Then
                        If Format(BC.休憩時間, "HHmm") = "0000" Then
                            BC.休憩時間 = SJyu.休憩時間
                        End If
                    End If
                    ' 0 - OK
                    ErCode = 0
                Else
                    ' データなし OK
                    ' 
                    If Sno = 0 Then
                        ' Only a missing record 0 clears BC, so the day rows below are built from
                        ' a cleared struct; passes 1 and 2 keep BC = DA.
                        CallaNoClear.明細_Clear(BC, 0)
                    End If
                End If

                ' 該当補助NO GRID SET
                LNo = 0                        ' GRID CNT
                ' DNo is the 1-based day index that matches grid row LNo, so row 0 uses index 1.
                DNo = LNo + 1                  ' データCNT
                Select Case Sno
                    Case 0
                        ' 手当金額
                        With TEate
                            ' Only record 0 carries the allowance, and it is shown in TEate for
                            ' Data_Keisan to read back.
                            .Text = kanma(BC.手当金額, .MaxLength, 0)
                        End With
                        ' 開始日付
                        Stime = DA.開始Date
                        ' 年月日 get
                        Lno_i = Val(Format(Stime, "yyyy"))
                        ' The walked date is held as separate year, month and day parts so the
                        ' next day can be built with DateSerial.
                        LRecvCount = Val(Format(Stime, "MM"))
                        c_RecvCount = Val(Format(Stime, "dd"))
                        ' Dates are compared as yyyy/MM/dd strings, which sort like the dates
                        ' themselves because every part is zero-padded.
                        Do While Format(Stime, "yyyy/MM/dd") <= Format(DA.終了Date, "yyyy/MM/dd")
                            ' 対象データ 
                            BC.日(DNo) = c_RecvCount
                            ' 曜日 subget
                            BC.曜日(DNo) = Youbi_Ret(Stime, BC.色(DNo))
                            '--------
                            ' ADD
                            '--------
                            Call Grid_ADD(BC, DNo)
                            ' The hidden colour value of each day, converted by Color_Get, sets
                            ' the text colour of the day and weekday cells.
                            With meidat
                                .Item(0, LNo).Style.ForeColor = Color_Get(BC.色(DNo))
                                .Item(1, LNo).Style.ForeColor = Color_Get(BC.色(DNo))
                            End With
                            ' 最終row
                            DayCnt = DNo
                            ' SET
                            LNo = LNo + 1
                            DNo = LNo + 1
                            c_RecvCount = c_RecvCount + 1
                            ' DateSerial normalises an overflowing day, e.g. DateSerial(2024, 1,
                            ' 32) is 2024/02/01, so the walk crosses month and year ends. The
                            ' three parts are then re-read from the new date.
                            Stime = Format(DateSerial(Lno_i, LRecvCount, c_RecvCount), "yyyy/MM/dd")
                            Lno_i = Val(Format(Stime, "yyyy"))
                            LRecvCount = Val(Format(Stime, "MM"))
                            c_RecvCount = Val(Format(Stime, "dd"))
                        Loop
                        ' 最終row SET
                        LMAXROW = DayCnt

                    ' Passes 1 and 2 only fill rows that pass 0 created, up to DayCnt.
                    Case 1
                        With meidat
                            For LNo = 0 To .RowCount - 1
                                DNo = LNo + 1
                                ' The limit is the day count from pass 0, not the length of the
                                ' stored record.
                                If DayCnt < DNo Then Exit For
                                .Item(5, LNo).Value = Format(BC.始業(1, DNo), "HH:mm")
                                .Item(6, LNo).Value = Format(BC.終業(1, DNo), "HH:mm")
                            Next
                        End With

                    Case 2
                        With meidat
                            For LNo = 0 To .RowCount - 1
                                DNo = LNo + 1
                                If DayCnt < DNo Then Exit For
                                .Item(7, LNo).Value = Format(BC.始業(2, DNo), "HH:mm")
                                .Item(8, LNo).Value = Format(BC.終業(2, DNo), "HH:mm")
                            Next
                        End With
                End Select
                ' The connection is closed on every pass, and the next 補助NO opens a new one.
                sDR.Close()
                sCon.Close()
                With sCmd
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                ' A later successful pass empties ER_String again.
                DA.ER_String = ""

            Catch ex As Exception
                ' On an exception, the reader and connection are closed, ErCode becomes 1 and the
                ' message is kept in DA.ER_String. The loop continues with the next record, and a
                ' later pass that reads a row sets ErCode back to 0.
                If sDR IsNot Nothing Then sDR.Close()
                If sCon IsNot Nothing Then sCon.Close()
                ' 異常 1
                ErCode = 1
                DA.ER_String = ex.Message
            End Try
        Next

        ' BC is the last pass's copy. Data_Keisan takes its times from the grid and its settings
        ' from the boxes, so this brings the totals boxes in line with the rows just loaded.
        Call Data_Keisan(BC)
        meidat.Visible = True

        ' 関数Return
        明細_Disp = ErCode
    End Function
    ''' <summary>
    ''' Looks up the store numbered in DA.店NO and shows it. Before the lookup, it empties the store,
    ''' employee and totals boxes and rebuilds an empty grid, so a failed lookup leaves the screen
    ''' blank. It returns 0 when the store was found, with DA then holding the record. It returns 1
    ''' for a zero number, an unknown store (with a message) or an exception.
    ''' </summary>
    Private Function 店_Input(ByRef DA As CallaNoType.店_F) As Integer
        Dim OLDB As FormSrv.MDBDB_F
        Dim ErCode As Integer
        Dim CMDB_Selstr, CMDB_From As String
        Dim sCmd As OleDbCommand
        Dim sCon As OleDbConnection
        Dim sDR As OleDbDataReader
        Dim CGDA As CallaNoType.店_F                ' GRID表用構造体

        ' 初期処理
        Call FormSrv.Access_JetSET(OLDB)
        ' ErCode starts at 1, so only a row that is read turns it into 0.
        ErCode = 1
        ' 構造体クリア
        CallaNoClear.店_Clear(CGDA)
        ' 代入
        CGDA = DA
        ' Mise_Clear empties NCode, which fires Tcode_TextChanged; the store number is already in
        ' CGDA, so clearing the box does not lose it.
        Call Mise_Clear()
        Call Jyu_Clear()
        Call Text_Clear()
        '-------
        ' GRID CLEAR
        '-------
        Call Grid_Set()

        ' A zero store number returns 1 without a query or a message.
        If CGDA.店NO = 0 Then
            店_Input = ErCode
            Exit Function
        End If
        With CGDA
            CMDB_From = "店マスタ"
            ' SELECT
            CMDB_Selstr = " SELECT * "
            ' From
            CMDB_Selstr = CMDB_Selstr & " FROM " & CMDB_From
            ' Where
            CMDB_Selstr = CMDB_Selstr & " WHERE 店NO = " & CGDA.店NO
        End With

        Try
            sCon = New OleDbConnection(OLDB.MDB_DBConection)
            sCmd = New OleDbCommand(CMDB_Selstr, sCon)
            '-----------
            ' TimeOut 0
            '-----------
            sCmd.CommandTimeout = 0
            sCon.Open()

            ' DataRead 読込
            sDR = sCmd.ExecuteReader
            ' 店_Copy fills the caller's DA, which is ByRef, so the caller receives the store
            ' record as well as the display.
            If sDR.Read Then
                ' 該当データのみ 
                '-----------
                ' 構造体格納
                ' 初期 0(クリア) 
                '-----------
                Call 店_Copy(DA, sDR)
                '-------------
                ' 表示
                '-------------
                Call Mise_Disp(DA)
                ' 0 - OK
                ErCode = 0
            Else
                ' データなし
                ' 
                MsgBox("店NO未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
            End If
            sDR.Close()
            sCon.Close()
            With sCmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            DA.ER_String = ""

        Catch ex As Exception
            ' 異常 1
            ErCode = 1
            DA.ER_String = ex.Message
        End Try

        ' 関数Return
        店_Input = ErCode
    End Function

    ''' <summary>
    ''' Looks up the employee given by DA.店NO and DA.従業員NO and shows it in the employee boxes, after
    ''' first clearing those boxes and the totals. It returns 0 when found, 1 for a zero employee
    ''' number, 999 when the pair is not on file (with a message) and -1 if the query throws.
    ''' Jyu_Clear empties Tcode and Jyu_Disp writes it back, so Tcode_TextChanged can rebuild an
    ''' empty grid. For that reason 明細_Disp has to come after this call.
    ''' </summary>
    Private Function 従業員_Input(ByRef DA As CallaNoType.従業員_F) As Integer
        ' 構造体宣言
        Dim CGDA As CallaNoType.従業員_F           ' GRID表用構造体
        Dim OLDB As FormSrv.MDBDB_F             ' DBアクセス
        Dim ErCode As Integer
        Dim CMDB_Selstr, CMDB_From As String
        Dim sCmd As OleDbCommand
        Dim sCon As OleDbConnection
        Dim sDR As OleDbDataReader
        ' 初期処理

        '-------
        ' ACCESS 初期処理
        '-------
        Call FormSrv.Access_JetSET(OLDB)
        ' ErCode starts at 1, so a zero employee number returns 1 without a query or a message.
        ErCode = 1
        ' 従業員 clear
        Call Jyu_Clear()
        '-------
        ' 集計項目 CLEAR
        '-------
        Call Text_Clear()
        '-------
        ' 構造体クリア
        '-------
        CallaNoClear.従業員_Clear(CGDA)
        ' 代入
        CGDA = DA
        If CGDA.従業員NO = 0 Then
            従業員_Input = ErCode
            Exit Function
        End If

        With CGDA
            CMDB_From = "従業員マスタ"
            ' SELECT
            CMDB_Selstr = " SELECT * "
            ' From
            CMDB_Selstr = CMDB_Selstr & " FROM " & CMDB_From
            ' Where
            CMDB_Selstr = CMDB_Selstr & " WHERE 店NO = " & CGDA.店NO
            CMDB_Selstr = CMDB_Selstr & " AND 従業員NO = " & CGDA.従業員NO
        End With

        Try
            sCon = New OleDbConnection(OLDB.MDB_DBConection)
            sCmd = New OleDbCommand(CMDB_Selstr, sCon)
            '-----------
            ' TimeOut 0
            '-----------
            sCmd.CommandTimeout = 0
            sCon.Open()

            ' DataRead 読込
            sDR = sCmd.ExecuteReader
            If sDR.Read Then
                ' 該当データのみ 
                ErCode = 0
                '-----------
                ' 構造体格納
                ' 初期 0(クリア) 
                '-----------
                Call 従業員_Copy(DA, sDR)
                '-------------
                ' 表示
                '-------------
                Call Jyu_Disp(DA)
                ' 0 - OK
                ErCode = 0
            Else
                ' データなし
                ' 
                MsgBox("従業員未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
                ' 999 keeps "not registered" apart from the -1 of an exception, but every caller
                ' shown only tests for non-zero.
                ErCode = 999
            End If
            sDR.Close()
            sCon.Close()
            With sCmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            CGDA.ER_String = ""

        Catch ex As Exception
            If sDR IsNot Nothing Then sDR.Close()
            If sCon IsNot Nothing Then sCon.Close()
            ' 異常 -1
            ErCode = -1
            CGDA.ER_String = ex.Message
            ' A message containing 見つかりません is not shown; any other exception is reported together
            ' with the table name.
            If InStr(CGDA.ER_String, "見つかりません") = 0 Then
                MessageBox.Show(CGDA.ER_String & vbLf _
                                & " テーブル '" & CMDB_From & " エラー",
                                "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

        ' 関数Return
        従業員_Input = ErCode
    End Function
    ''' <summary>
    ''' Checks the store code and, when SMax is 1 or more, the employee code, putting the numbers
    ''' into the cleared DA. It stops at the first bad code with a message, focus on that box and a
    ''' return of 1. Every caller in this form passes 0, so only the store code is checked and
    ''' DA.従業員NO stays as cleared.
    ''' </summary>
    Private Function Inp_Chk(ByRef DA As CallaNoType.従業員_F,
                             SMax As Integer) As Integer
        ' 初期処理
        Dim Sno, ErCode As Integer
        ErCode = 0
        ' 構造体クリア
        CallaNoClear.従業員_Clear(DA)

        For Sno = 0 To SMax
            Select Case Sno
                Case 0
                    With NCode
                        If Not (IsNumeric(.Text)) Then
                            MsgBox("店NOを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            ErCode = 1
                            .Focus()
                        Else
                            DA.店NO = Val(.Text)
                        End If
                    End With
                Case 1
                    With Tcode
                        If Not (IsNumeric(.Text)) Then
                            MsgBox("従業員コードを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            ErCode = 1
                            .Focus()
                        Else
                            DA.従業員NO = Val(.Text)
                        End If
                    End With
            End Select
            If ErCode <> 0 Then Exit For

        Next
        ' 関数Return
        Inp_Chk = ErCode
    End Function

    ''' <summary>
    ''' Enables or disables the two list labels and the OK and End buttons together. The save and
    ''' delete handlers turn them off while they write.
    ''' </summary>
    Private Sub Button_VB(mode As Boolean)
        ' LBLA
        LBLA.Enabled = mode
        ' LBLB
        LBLB.Enabled = mode
        ' OKButton
        OKButton.Enabled = mode
        ' EndButton
        EndButton.Enabled = mode

    End Sub

    Private Sub ManuButton_Click(sender As Object, e As EventArgs) Handles ManuButton.Click
        HELP_Read(Me)
    End Sub

    ''' <summary>
    ''' Recomputes the month's totals from the grid and shows them. Header values are read from the
    ''' text boxes into DA. Every row is then read, and each of its three start/end pairs is split
    ''' against the standard hours 基本出勤–基本退社 into regular time (就業) and overtime (残業); these go to
    ''' 就業_ADD and 残業_ADD, and breaks go to 休憩_ADD. Pay is hours times rate plus minutes times
    ''' rate/60, with the minute part truncated or rounded up according to LEN_S. Finally the grid
    ''' cursor returns to the edited row.
    ''' </summary>
    Private Sub Data_Keisan(ByRef DA As CallaNoType.明細_F)
        Dim GCnt, ROW, LFNo As Integer
        Dim tmp As Single

        Dim Stime As Date = "00:00"
        Dim buf As String

        ' 初期処理
        Dim CHKCol As Integer = 2
        Dim ErCode As Integer
        ' 初期処理
        ErCode = 0
        tmp = 0
        ErCode = 0

        ' CHKCol is the first editable time column: 2 (break) when breaks are on, otherwise 3
        ' (出1). This matches the read-only columns that Grid_Set makes.
        With Kyu_chk
            If (.Checked) = False Then
                CHKCol = 3
            End If
        End With

        '------------
        ' ROW NO
        '------------
        With meidat
            ' The current row is saved before anything else so the cursor can return there at the
            ' end.
            ROW = .CurrentRow.Index
        End With

        ' 店No
        With NCode
            If IsNumeric(.Text) Then
                DA.店NO = kanmanukiL(.Text)
            End If
        End With
        ' 従業員No
        With Tcode
            If IsNumeric(.Text) Then
                DA.従業員NO = kanmanukiL(.Text)
            End If
        End With
        ' 締め日
        With TSthi
            If Len(Trim(.Text)) > 0 Then
                DA.締日 = Shime_Input(Trim(.Text))
            End If
        End With

        With ActTuki
            If Len(Trim(.Text)) > 0 Then
                buf = Sura_NUki(Trim(.Text))
                DA.開始Date = 開始末日_Get(Trim(buf), DA.締日, DA.終了Date, ErCode)
                If ErCode = 0 Then
                    DA.年月 = Format(DA.終了Date, "yyyyMM")
                End If
            End If
        End With

        With TInTime
            If IsDate(.Text) Then
                DA.基本出勤 = Format(CDate(.Text), "HH:mm")
            End If
        End With

        With TOutTime
            If IsDate(.Text) Then
                DA.基本退社 = Format(CDate(.Text), "HH:mm")
            End If

        End With

        Dim ckbox As CheckBox
        ckbox = Kyu_chk
        DA.休憩FLG = 0
        If ckbox.Checked = True Then
            DA.休憩FLG = 1
        End If
        ' The break time box is read only when breaks are on.
        If DA.休憩FLG <> 0 Then
            With TKyu
                If IsDate(.Text) Then
                    DA.休憩時間 = Format(CDate(.Text), "HH:mm")
                End If
            End With

        End If

        With TJikyu
            If IsNumeric(.Text) Then
                DA.基本時間給 = kanmanukiL(.Text)
            End If
        End With
        With TZankyu
            If IsNumeric(.Text) Then
                DA.基本残業給 = kanmanukiL(.Text)
            End If
        End With

        ' Hours, minutes, days and amounts start at zero. Between here and the pay step, only the
        ' _ADD calls receive DA, so the hours and minutes the pay step reads are what those calls
        ' leave in it.
        DA.定時時 = 0
        DA.定時分 = 0
        DA.残業時 = 0
        DA.残業分 = 0

        DA.出勤日数 = 0
        DA.定時金額 = 0
        DA.残業金額 = 0
        DA.手当金額 = 0
        ' 有無初期化
        DA.D_有無(0, 0) = 0
        DA.D_有無(0, 1) = 0

        '----------------
        ' Grid Read 
        '----------------
        With meidat
            ' 就業(LFNo) and 残業(LFNo) are overwritten by each pair, so after a row they hold the
            ' last values assigned to them. Each assignment is followed by an _ADD call, which is
            ' what feeds the month's totals.
            For i = 0 To .RowCount - 1
                '------------
                ' 変数初期
                '------------
                DA.D_有無(0, 0) = 0
                ' D_有無(k, 0) and D_有無(k, 1) flag a non-zero start and a non-zero end for pair k,
                ' and they are reset for every row.
                DA.D_有無(0, 1) = 0
                DA.D_有無(1, 0) = 0
                DA.D_有無(1, 1) = 0
                DA.D_有無(2, 0) = 0
                DA.D_有無(2, 1) = 0
                LFNo = i + 1
                '--------------
                ' 1 始業時間
                '--------------
                If IsDate(.Item(3, i).Value) Then
                    ' A blank or unreadable cell counts as 00:00, which is treated as no entry.
                    DA.始業(0, LFNo) = CDate(Format(CDate(.Item(3, i).Value), "HH:mm"))
                Else
                    DA.始業(0, LFNo) = CDate("00:00")
                End If
                If Format(DA.始業(0, LFNo), "HHmm") <> "0000" Then
                    DA.D_有無(0, 0) = 1
                End If

                '--------------
                ' 1 終業時間
                '--------------
                If IsDate(.Item(4, i).Value) Then
                    DA.終業(0, LFNo) = CDate(Format(CDate(.Item(4, i).Value), "HH:mm"))
                Else
                    DA.終業(0, LFNo) = CDate("00:00")
                End If
                If Format(DA.終業(0, LFNo), "HHmm") <> "0000" Then
                    DA.D_有無(0, 1) = 1
                End If
                '変数[就業][残業]クリア
                DA.就業(LFNo) = 0
                ' Both per-day values are reset before the first pair. The If below skips a pair
                ' whose two times are both 00:00, but a pair with only one time set is still
                ' split.
                DA.残業(LFNo) = 0

                ' 1 始業時間　1
                If DA.D_有無(0, 0) = 0 And DA.D_有無(0, 1) = 0 Then
                Else
                    ' Times are compared as HH:mm strings, which order correctly because both
                    ' parts are zero-padded. Example with standard 09:00–18:00 and a pair
                    ' 08:00–19:00: 08:00–09:00 is overtime here, then 09:00–18:00 is regular and
                    ' 18:00–19:00 is overtime below.
                    If Format(DA.基本出勤, "HH:mm") > Format(DA.始業(0, LFNo), "HH:mm") Then
                        ' If the pair ends at or before 基本出勤, the whole pair is overtime;
                        ' otherwise only the part up to 基本出勤 is overtime.
                        If Format(DA.基本出勤, "HH:mm") < Format(DA.終業(0, LFNo), "HH:mm") Then
                            DA.残業(LFNo) = Time_Keisan(Format(DA.始業(0, LFNo), "HH:mm"),
                                            Format(DA.基本出勤, "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        Else
                            DA.残業(LFNo) = Time_Keisan(Format(DA.始業(0, LFNo), "HH:mm"),
                                            Format(DA.終業(0, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        End If
                    End If
                    ' For a pair ending after 基本退社: a pair that also starts after it is overtime
                    ' throughout, e.g. 19:00–21:00 with 18:00. Otherwise, regular time runs from
                    ' the later of 基本出勤 and the start up to 基本退社, and the rest up to the end is
                    ' overtime.
                    If Format(DA.終業(0, LFNo), "HH:mm") > Format(DA.基本退社, "HH:mm") Then
                        '残業.    1
                        If Format(DA.始業(0, LFNo), "HH:mm") > Format(DA.基本退社, "HH:mm") Then
                            DA.残業(LFNo) = Time_Keisan(Format(DA.始業(0, LFNo), "HH:mm"),
                                             Format(DA.終業(0, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        Else
                            '就業・残業.    1
                            DA.就業(LFNo) = Time_Keisan(IIf(Format(DA.基本出勤, "HH:mm") > Format(DA.始業(0, LFNo), "HH:mm"),
                                            Format(DA.基本出勤, "HH:mm"), Format(DA.始業(0, LFNo), "HH:mm")),
                                             Format(DA.基本退社, "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))
                            DA.残業(LFNo) = Time_Keisan(Format(DA.基本退社, "HH:mm"),
                                            Format(DA.終業(0, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        End If
                    Else
                        ' For a pair ending by 基本退社, regular time runs from the start, moved up to
                        ' 基本出勤 when it is earlier, to the end. A pair that ends before 基本出勤 adds
                        ' no regular time, because its whole span went to overtime above.
                        If Format(DA.基本出勤, "HH:mm") > Format(DA.始業(0, LFNo), "HH:mm") Then
                            If Format(DA.基本出勤, "HH:mm") < Format(DA.終業(0, LFNo), "HH:mm") Then
                                '就業.    1
                                DA.就業(LFNo) = Time_Keisan(Format(DA.基本出勤, "HH:mm"),
                            Format(DA.終業(0, LFNo), "HH:mm"))
                                Call 就業_ADD(DA, DA.就業(LFNo))
                            End If
                        Else
                            DA.就業(LFNo) = Time_Keisan(Format(DA.始業(0, LFNo), "HH:mm"),
                                            Format(DA.終業(0, LFNo), "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))
                        End If
                    End If
                End If

                '--------------
                ' 2 始業時間
                '--------------
                If IsDate(.Item(5, i).Value) Then
                    DA.始業(1, LFNo) = CDate(Format(CDate(.Item(5, i).Value), "HH:mm"))
                Else
                    DA.始業(1, LFNo) = CDate("00:00")
                End If
                If Format(DA.始業(1, LFNo), "HHmm") <> "0000" Then
                    DA.D_有無(1, 0) = 1
                End If
                '--------------
                ' 2 終業時間
                '--------------
                If IsDate(.Item(6, i).Value) Then
                    DA.終業(1, LFNo) = CDate(Format(CDate(.Item(6, i).Value), "HH:mm"))
                Else
                    DA.終業(1, LFNo) = CDate("00:00")
                End If
                If Format(DA.終業(1, LFNo), "HHmm") <> "0000" Then
                    DA.D_有無(1, 1) = 1
                End If

                If DA.D_有無(1, 0) = 0 And DA.D_有無(1, 1) = 0 Then
                Else
                    ' For the second and third pairs, a start before 基本出勤 always books the span
                    ' from the start to 基本出勤 as overtime.
                    If Format(DA.基本出勤, "HH:mm") > Format(DA.始業(1, LFNo), "HH:mm") Then
                        '残業.
                        DA.残業(LFNo) = Time_Keisan(Format(DA.始業(1, LFNo), "HH:mm"),
                                        Format(DA.基本出勤, "HH:mm"))
                        Call 残業_ADD(DA, DA.残業(LFNo))
                    End If
                    If Format(DA.終業(1, LFNo), "HH:mm") > Format(DA.基本退社, "HH:mm") Then
                        If Format(DA.始業(1, LFNo), "HH:mm") > Format(DA.基本退社, "HH:mm") Then
                            '残業. 
                            DA.残業(LFNo) = Time_Keisan(Format(DA.始業(1, LFNo), "HH:mm"),
                                            Format(DA.終業(1, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        Else
                            ' 2
                            DA.就業(LFNo) = Time_Keisan(IIf(Format(DA.基本出勤, "HH:mm") > Format(DA.始業(1, LFNo), "HH:mm"),
                                            Format(DA.基本出勤, "HH:mm"), Format(DA.始業(1, LFNo), "HH:mm")),
                                            Format(DA.基本退社, "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))
                            '残業. 
                            DA.残業(LFNo) = Time_Keisan(Format(DA.基本退社, "HH:mm"),
                                                  Format(DA.終業(1, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        End If
                    Else
                        '就業.
                        If Format(DA.基本出勤, "HH:mm") > Format(DA.始業(1, LFNo), "HH:mm") Then
                            If Format(DA.基本出勤, "HH:mm") < Format(DA.終業(1, LFNo), "HH:mm") Then
                            DA.就業(LFNo) = Time_Keisan(Format(DA.基本出勤, "HH:mm"),
                                                Format(DA.終業(1, LFNo), "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))

                            Else
                            End If
                        Else
                            DA.就業(LFNo) = Time_Keisan(Format(DA.始業(1, LFNo), "HH:mm"),
                                            Format(DA.終業(1, LFNo), "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))
                        End If
                    End If
                End If

                '--------------
                ' 3 始業時間
                '--------------
                If IsDate(.Item(7, i).Value) Then
                    DA.始業(2, LFNo) = CDate(Format(CDate(.Item(7, i).Value), "HH:mm"))
                Else
                    DA.始業(2, LFNo) = CDate("00:00")
                End If
                If Format(DA.始業(2, LFNo), "HHmm") <> "0000" Then
                    DA.D_有無(2, 0) = 1
                End If
                '--------------
                ' 3 終業時間
                '--------------
                If IsDate(.Item(8, i).Value) Then
                    DA.終業(2, LFNo) = CDate(Format(CDate(.Item(8, i).Value), "HH:mm"))
                Else
                    DA.終業(2, LFNo) = CDate("00:00")
                End If
                If Format(DA.終業(2, LFNo), "HHmm") <> "0000" Then
                    DA.D_有無(2, 1) = 1
                End If

                If DA.D_有無(2, 0) = 0 And DA.D_有無(2, 1) = 0 Then
                Else
                    If Format(DA.基本出勤, "HH:mm") > Format(DA.始業(2, LFNo), "HH:mm") Then
                        '残業.
                        DA.残業(LFNo) = Time_Keisan(Format(DA.始業(2, LFNo), "HH:mm"),
                                        Format(DA.基本出勤, "HH:mm"))
                        Call 残業_ADD(DA, DA.残業(LFNo))
                    End If
                    If Format(DA.終業(2, LFNo), "HH:mm") > Format(DA.基本退社, "HH:mm") Then
                        '残業. 
                        If Format(DA.始業(2, LFNo), "HH:mm") > Format(DA.基本退社, "HH:mm") Then
                            DA.残業(LFNo) = Time_Keisan(Format(DA.始業(2, LFNo), "HH:mm"),
                                            Format(DA.終業(2, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        Else
                            '就業2.
                            DA.就業(LFNo) = Time_Keisan(IIf(Format(DA.基本出勤, "HH:mm") > Format(DA.始業(2, LFNo), "HH:mm"),
                                            Format(DA.基本出勤, "HH:mm"), Format(DA.始業(2, LFNo), "HH:mm")),
                                            Format(DA.基本退社, "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))
                            '残業.
                            DA.残業(LFNo) = Time_Keisan(Format(DA.基本退社, "HH:mm"),
                            Format(DA.終業(2, LFNo), "HH:mm"))
                            Call 残業_ADD(DA, DA.残業(LFNo))
                        End If
                    Else
                        '就業.
                        If Format(DA.基本出勤, "HH:mm") > Format(DA.始業(2, LFNo), "HH:mm") Then
                            If Format(DA.基本出勤, "HH:mm") < Format(DA.終業(2, LFNo), "HH:mm") Then
                                '就業            
                                DA.就業(LFNo) = Time_Keisan(Format(DA.基本出勤, "HH:mm"),
                                                Format(DA.終業(2, LFNo), "HH:mm"))
                                Call 就業_ADD(DA, DA.就業(LFNo))
                            End If
                        Else
                            DA.就業(LFNo) = Time_Keisan(Format(DA.始業(2, LFNo), "HH:mm"),
                                            Format(DA.終業(2, LFNo), "HH:mm"))
                            Call 就業_ADD(DA, DA.就業(LFNo))
                        End If
                    End If
                End If

                '休憩項目
                If IsDate(.Item(2, i).Value) = True And DA.休憩FLG <> 0 Then
                    ' A break counts only when breaks are on and the cell holds a time. Its length
                    ' is the span from 00:00 to that time, so 01:00 means one hour, and a zero
                    ' span is not added.
                    DA.休憩(LFNo) = CDate(Format(CDate(.Item(2, i).Value), "HH:mm"))
                    Stime = CDate("00:00")
                    If Format(DA.休憩(LFNo), "HHmm") <> "0000" Then
                        DA.休憩TIme(LFNo) = Time_Keisan(Format(Stime, "HH:mm"),
                                             Format(DA.休憩(LFNo), "HH:mm"))
                        If DA.休憩TIme(LFNo) <> 0 Then
                            Call 休憩_ADD(DA, DA.休憩TIme(LFNo))
                        End If
                    End If
                Else
                    ' Without breaks on, or with a non-time cell, the day's break becomes 00:00.
                    DA.休憩(LFNo) = CDate("00:00")

                End If
                ' GCnt marks a row with any non-zero end time. Either that or regular time adds
                ' one to 出勤日数, so a row holding only 退1 20:00 still counts as a day worked.
                GCnt = 0
                If Format(DA.終業(0, LFNo), "HH:mm") <> "00:00" Then
                    GCnt = 1
                End If
                If Format(DA.終業(1, LFNo), "HH:mm") <> "00:00" Then
                    GCnt = 1
                End If
                If Format(DA.終業(2, LFNo), "HH:mm") <> "00:00" Then
                    GCnt = 1
                End If
                If DA.就業(LFNo) <> 0 Or GCnt <> 0 Then
                    DA.出勤日数 = DA.出勤日数 + 1
                End If
            Next
        End With
        ' Teiji
        DA.定時金額 = CLng(DA.定時時 * DA.基本時間給)

        ' The hours part has gone through CLng, which rounds a fractional product to the nearest
        ' whole number, halves going to the even one. Minutes add rate/60 each: 20 minutes at
        ' 1,000 is 333.33…, so setting 0 truncates to 333 and any other setting rounds up to 334.
        ' 8 h 20 min therefore gives 8,333 or 8,334.
        If DA.定時分 <> 0 Then

            If LEN_S.切上捨 = 0 Then
                ' 分計算
                DA.定時金額 = DA.定時金額 + Fix(DA.定時分 * DA.基本時間給 / 60)
            Else
                tmp = DA.定時分 * (DA.基本時間給 / 60)
                ' Only a non-zero fraction is bumped up, so an exact amount such as 30 minutes at
                ' 1,000 (500) stays as it is.
                If tmp - Math.Floor(tmp) <> 0 Then
                    tmp = Fix(DA.定時分 * (DA.基本時間給 / 60) + 1)
                End If
                DA.定時金額 = DA.定時金額 + tmp
            End If
        End If

        ' Zangyou
        DA.残業金額 = CLng(DA.残業時 * DA.基本残業給)

        ' Overtime pay follows the same rule with the overtime rate. For example, 1 h 15 min at
        ' 1,000 gives 1,000 + 250 under either setting, because 15×1000/60 is whole.
        If DA.残業分 <> 0 Then
            If LEN_S.切上捨 = 0 Then
                DA.残業金額 = DA.残業金額 + Fix(DA.残業分 * DA.基本残業給 / 60)
            Else
                tmp = DA.残業分 * (DA.基本残業給 / 60)
                If tmp - Math.Floor(tmp) <> 0 Then
                    tmp = Fix(DA.残業分 * (DA.基本残業給 / 60) + 1)
                End If
                DA.残業金額 = DA.残業金額 + tmp
            End If
        End If

        With TWorkDay
            .Text = skanma(DA.出勤日数, .MaxLength, 0)
        End With
        With TSyuHH
            .Text = skanma(DA.定時時, .MaxLength, 0)
        End With
        With TSyuMM
            .Text = skanma(DA.定時分, .MaxLength, 0)
        End With
        With TZanHH
            .Text = skanma(DA.残業時, .MaxLength, 0)
        End With
        With TZanMM
            .Text = skanma(DA.残業分, .MaxLength, 0)
        End With

        ' Int drops any fraction left in the amounts before they are shown and totalled.
        DA.定時金額 = Int(DA.定時金額)
        DA.残業金額 = Int(DA.残業金額)
        ' 定時給与
        With TKyuyoTeiji
            .Text = kanma(DA.定時金額, .MaxLength, 0)
        End With
        ' 残業給与
        With TKyuZan
            .Text = kanma(DA.残業金額, .MaxLength, 0)
        End With
        ' The allowance is not derived from the grid; it is whatever TEate holds, which 明細_Disp
        ' fills from record 0.
        With TEate
            If IsNumeric(.Text) Then
                DA.手当金額 = kanmanukiL(.Text)
            End If
        End With

        With TKyuTotal
            ' 合計給与
            .Text = kanma(DA.定時金額 + DA.残業金額 + DA.手当金額, .MaxLength, 0)
        End With
        With meidat
            ' The cursor returns to CHKCol of the saved row; this is skipped when that row is the
            ' last one.
            If ROW < .RowCount - 1 Then .CurrentCell = .Item(CHKCol, ROW)
        End With

    End Sub
    ''' <summary>
    ''' Fills the store pick list with every 店マスタ row in store-number order, as number:name entries,
    ''' and counts them in MIse_One. It returns 0 when at least one store was read, and 1 when none
    ''' were or when the query threw (the exception is shown in a message). With exactly one store,
    ''' that store is shown straight away in the store boxes.
    ''' </summary>
    Private Function 店_Aditm() As Integer
        Dim OLDB As FormSrv.MDBDB_F
        Dim ErCode As Integer
        Dim CMDB_Selstr, CMDB_From As String
        Dim sCmd As OleDbCommand
        Dim sCon As OleDbConnection
        Dim sDR As OleDbDataReader
        Dim CGDA As CallaNoType.店_F                ' GRID表用構造体

        ' 初期処理
        ErCode = 0
        '-------
        ' ACCESS 初期処理
        '-------
        Call FormSrv.Access_JetSET(OLDB)
        '-------------
        ' 変数クリア
        '-------------
        Me.Cursor = Cursors.WaitCursor
        ' The store count restarts on every fill.
        MIse_One = 0
        '基本mise_LIst
        With Mise_LIst
            .Items.Clear()
            CMDB_From = "店マスタ"
            ' SELECT
            CMDB_Selstr = " SELECT * "
            ' From
            CMDB_Selstr = CMDB_Selstr & " FROM " & CMDB_From
            ' Order
            CMDB_Selstr = CMDB_Selstr & " ORDER BY 店NO "
            Try
                sCon = New OleDbConnection(OLDB.MDB_DBConection)
                sCmd = New OleDbCommand(CMDB_Selstr, sCon)
                '-----------
                ' TimeOut 0
                '-----------
                sCmd.CommandTimeout = 0
                sCon.Open()

                ' DataRead 読込/構造体
                sDR = sCmd.ExecuteReader
                ' ErCode becomes 0 only when at least one row is read. An empty store table
                ' therefore returns 1, which stops File_Open and closes the form.
                ErCode = 1
                Do While sDR.Read
                    ' 0 - OK
                    ErCode = 0
                    '-----------
                    ' 構造体格納
                    ' 初期 0 
                    '-----------
                    Call 店_Copy(CGDA, sDR)
                    MIse_One = MIse_One + 1
                    ' Entries are the padded number, a colon and the name; the click handler
                    ' splits on ":" and reads the number from the first part.
                    .Items.Add(skanma(CGDA.店NO, NCode.MaxLength, 0) & ":" & Trim(CGDA.店名))
                Loop
                sDR.Close()
                sCon.Close()
                With sCmd
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                If .Items.Count > 0 Then
                    ' Setting -1 first makes the assignment of 0 an actual change even when item 0
                    ' was already selected.
                    .SelectedIndex = -1
                    .SelectedIndex = 0
                End If
                CGDA.ER_String = ""

            Catch ex As Exception
                ' 異常 1
                ErCode = 1
                CGDA.ER_String = ex.Message
                MessageBox.Show(CGDA.ER_String, "メッセージ")
            End Try

        End With
        Me.Cursor = Cursors.Default

        ' CGDA still holds the last row read, which is the only one when MIse_One is 1.
        If MIse_One = 1 Then
            Call Mise_Disp(CGDA)
        End If
        ' 関数Return
        店_Aditm = ErCode
    End Function

    ''' <summary>
    ''' Fills the employee pick list with the employees of DA.店NO in number order, as number:name
    ''' entries. It returns 0 even when the store has no employees, and -1 if the query throws; the
    ''' exception message is suppressed when it contains 見つかりません.
    ''' </summary>
    Private Function 従業員_Aditm(DA As CallaNoType.従業員_F) As Integer
        ' 構造体宣言
        Dim CGDA As CallaNoType.従業員_F           ' GRID表用構造体
        Dim OLDB As FormSrv.MDBDB_F             ' DBアクセス
        Dim ErCode As Integer
        Dim CMDB_Selstr, CMDB_From As String
        Dim sCmd As OleDbCommand
        Dim sCon As OleDbConnection
        Dim sDR As OleDbDataReader

        ' 初期処理
        ErCode = 0
        '-------
        ' ACCESS 初期処理
        '-------
        Call FormSrv.Access_JetSET(OLDB)
        ' The wait cursor is set through Cursor.Current here and reset through Me.Cursor at the
        ' end.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        With Jyu_List
            '-----------------
            ' OBJECT CLEAR
            '-----------------
            .Items.Clear()
            CMDB_From = "従業員マスタ"
            ' SELECT
            CMDB_Selstr = " SELECT * "
            ' From
            CMDB_Selstr = CMDB_Selstr & " FROM " & CMDB_From
            ' where
            CMDB_Selstr = CMDB_Selstr & " WHERE 店NO =" & DA.店NO
            ' Order
            CMDB_Selstr = CMDB_Selstr & " ORDER BY 従業員NO "
            Try
                sCon = New OleDbConnection(OLDB.MDB_DBConection)
                sCmd = New OleDbCommand(CMDB_Selstr, sCon)
                '-----------
                ' TimeOut 0
                '-----------
                sCmd.CommandTimeout = 0
                sCon.Open()

                ' DataRead 読込/構造体
                sDR = sCmd.ExecuteReader
                Do While sDR.Read
                    ' 0 - OK
                    ErCode = 0
                    '-----------
                    ' 構造体格納
                    ' 初期 0 
                    '-----------
                    Call 従業員_Copy(CGDA, sDR)
                    .Items.Add(skanma(CGDA.従業員NO, Tcode.MaxLength, 0) & ":" & Trim(CGDA.従業員名))
                Loop
                sDR.Close()
                sCon.Close()
                With sCmd
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                CGDA.ER_String = ""

            Catch ex As Exception
                ' 異常 -1
                ErCode = -1
                CGDA.ER_String = ex.Message
                If InStr(CGDA.ER_String, "見つかりません") = 0 Then
                    MessageBox.Show(CGDA.ER_String, "メッセージ")
                End If
            End Try
        End With
        Me.Cursor = Cursors.Default

        ' 関数Return
        従業員_Aditm = ErCode
    End Function

    ''' <summary>
    ''' Opens the data the form needs, in order, and stops at the first non-zero status, which it
    ''' returns; Form001_Shown closes the form on failure. Step 0 opens the rounding table, loads
    ''' setting record 1 and sets EnCheck to match. Step 1 opens the store table and fills the store
    ''' list. Step 2 opens the employee table.
    ''' </summary>
    Private Function File_Open() As Integer
        ' 初期処理
        Dim Sno, ErCode As Integer
        Dim WStr As String
        ' 初期処理
        WStr = ""
        ErCode = 0
        Sno = 0

        For Sno = 0 To 2
            Select Case Sno
                Case 0
                    '----------------
                    ' 円以下処理'
                    '----------------
                    ErCode = Enchk_OPen(WStr, 0)
                    ' LEN_S is cleared whether or not the open succeeded.
                    CallaNoClear.円以下_Clear(LEN_S)
                    If ErCode = 0 Then
                        LEN_S.登録番号 = 1
                        Dim CF_BoolMode As Integer
                        CF_BoolMode = 円以下_Ginput(LEN_S)
                        ' A non-zero result from 円以下_Ginput is taken as no stored setting. Record
                        ' 1 is then created with truncation, and the status of that insert becomes
                        ' the step's result.
                        If CF_BoolMode Then
                            LEN_S.登録番号 = 1
                            LEN_S.切上捨 = 0
                            ErCode = 円以下_GINS(LEN_S)
                        End If
                        With EnCheck
                            ' Ticked means truncation (0) and clear means round-up (1);
                            ' EnCheck_Click uses the same mapping in the other direction.
                            If LEN_S.切上捨 = 0 Then
                                .Checked = True
                                .Text = "円以下切捨て"
                            Else
                                .Checked = False
                                .Text = "円以下切上げ"
                            End If
                        End With
                    End If

                Case 1
                    '----------------
                    ' 店 OPEN
                    '----------------
                    ErCode = KyuH001_Open(WStr, 0)
                    ' The store list is filled only once the store table has opened.
                    If ErCode = 0 Then
                        ErCode = 店_Aditm()
                    End If
                Case 2
                    '----------------
                    ' 従業員 OPEN
                    '----------------
                    ErCode = KyuH002_Open(WStr, 0)
                Case 3
                    '----------------
                    ' KyuD001_Open
                    '----------------
                    ErCode = KyuD001_Open(WStr, 0)
            End Select
            If ErCode <> 0 Then Exit For
        Next
        ' 関数Return
        File_Open = ErCode
    End Function
    '------------------
    ' GRID 関連
    '------------------
    Private Sub Grid_ADD(DA As CallaNoType.明細_F, ByVal SNo As Integer)
        ' Adds one row in the column order Grid_Set defines: day, weekday, break, 出1/退1, 出2/退2,
        ' 出3/退3 and the hidden colour, with times as HH:mm. SNo is the 1-based day index.
        With meidat
            .Rows.Add(CStr(DA.日(SNo)),
                      Trim(DA.曜日(SNo)),
                      Format(DA.休憩(SNo), "HH:mm"),
                      Format(DA.始業(0, SNo), "HH:mm"),
                      Format(DA.終業(0, SNo), "HH:mm"),
                      Format(DA.始業(1, SNo), "HH:mm"),
                      Format(DA.終業(1, SNo), "HH:mm"),
                      Format(DA.始業(2, SNo), "HH:mm"),
                      Format(DA.終業(2, SNo), "HH:mm"),
                      CStr(DA.色(SNo))
                      )
        End With

    End Sub
    ' Clear
    Private Sub Grid_Clear()
        ' Removes the columns as well as the rows, so Grid_Set has to run before any row is added
        ' again.
        With meidat
            .Columns.Clear()
            .Rows.Clear()
        End With
    End Sub
    ' GRID SET
    Private Sub Grid_Set()
        ' Rebuilds the grid's ten columns and display settings from scratch. Columns below CHCHK
        ' are read-only, so day and weekday always are, and the break column is too when Kyu_chk
        ' is off. The hidden colour column is also read-only, and the first three columns stay
        ' frozen while scrolling. Any exception is shown in a message box instead of being raised.
        Dim c As Integer
        Dim kei As Integer
        Dim Sno As Integer
        Dim ckbox As CheckBox
        Dim CHCHK As Integer = 2
        ckbox = Kyu_chk
        If ckbox.Checked = False Then
            CHCHK = 3
        End If

        Sno = 0
        ' kei is the last column index, so col(kei) holds ten columns, 0 to 9.
        kei = 9

        ' *******************
        ' * GRID 関連の初期化
        ' *******************
        Call Grid_Clear()
        ' *******************
        ' * gridの体裁を整える
        ' *******************
        With meidat
            Try
                ' 初期設定
                .Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
                ' *** 選択時の挙動
                .SelectionMode = DataGridViewSelectionMode.CellSelect ' Excel風に単一セル選択
                .AutoGenerateColumns = False    ' 列の自動作成を禁止
                .AllowUserToAddRows = False     ' 行の追加を禁止
                ' *** 列見出しの設定
                ' 列幅の自動調節を無効化
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                ' 列見出しの高さを変更可能化
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                ' 列見出しの高さを設定
                ' 見出しを複数行に流し込み
                .ColumnHeadersHeight = 40
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True

                ' *******************
                ' * フィールド定義
                ' *******************
                Dim col(kei) As DataGridViewTextBoxColumn
                Sno = 0
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "日付"
                col(Sno).HeaderText = "日付"
                col(Sno).DefaultCellStyle.Alignment =
                    DataGridViewContentAlignment.MiddleRight
                col(Sno).Width = 30
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "曜日"
                col(Sno).HeaderText = "曜日"
                col(Sno).Width = 20
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "休憩"
                col(Sno).HeaderText = "休憩"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "出1"
                col(Sno).HeaderText = "出1"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "退1"
                col(Sno).HeaderText = "退1"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "出2"
                col(Sno).HeaderText = "出2"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "退2"
                col(Sno).HeaderText = "退2"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "出3"
                col(Sno).HeaderText = "出3"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "退3"
                col(Sno).HeaderText = "退3"
                col(Sno).Width = 50
                Sno = Sno + 1
                col(Sno) = New DataGridViewTextBoxColumn
                col(Sno).DataPropertyName = "色"
                col(Sno).HeaderText = "色"
                col(Sno).Width = col(Sno).MinimumWidth
                col(Sno).Visible = False

                '--------------------
                ' * フィールド追加
                '--------------------
                For c = 0 To kei
                    .Columns.Add(col(c))
                    If c < CHCHK Then
                        col(c).ReadOnly = True
                    End If
                    ' The last column, the hidden colour, is made read-only regardless of the
                    ' break setting.
                    If c = kei Then
                        col(c).ReadOnly = True
                    End If
                Next

                ' Freezing column 2 keeps day, weekday and break in view when scrolling right.
                .Columns(2).Frozen = True
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "Grid_Setで例外発生")
            End Try
        End With
    End Sub

    ' Listbox
    Private Sub LIst_VB(Sno As Integer)
        ' Hides both pick lists, then shows one of them beside its code box, 10 pixels right of
        ' and below it: 1 shows the store list by NCode and 2 shows the employee list by Tcode.
        ' Any other value, such as 0, leaves both hidden.
        Mise_LIst.Visible = False
        Jyu_List.Visible = False
        Select Case Sno
            Case 1
                With Mise_LIst
                    .Visible = True
                    .Top = NCode.Top + NCode.Height + 10
                    .Left = NCode.Left + NCode.Width + 10
                    .BringToFront()
                End With
            Case 2
                With Jyu_List
                    .Visible = True
                    .Top = Tcode.Top + Tcode.Height + 10
                    .Left = Tcode.Left + Tcode.Width + 10
                    .BringToFront()
                End With
        End Select
    End Sub

    '-----------------
    ' 表示系
    '-----------------

    Private Sub Jyu_Disp(ByVal DA As CallaNoType.従業員_F)
        ' Writing Tcode here can raise Tcode_TextChanged, which empties the totals and the grid;
        ' the month is loaded afterwards by the caller.
        With Tcode
            .Text = skanma(DA.従業員NO, .MaxLength, 0)
        End With
        With TJikyu
            .Text = kanma(DA.時間給, .MaxLength, 0)
        End With
        With TZankyu
            .Text = kanma(DA.残業給, .MaxLength, 0)
        End With
        With TInTime
            .Text = Format(DA.基本出勤, "HH:mm")
        End With
        With TOutTime
            .Text = Format(DA.基本退社, "HH:mm")
        End With
        With Kyu_chk
            ' The checkbox state and caption come only from the record's 休憩FLG, since the box
            ' itself is disabled in Text_ACT.
            If DA.休憩FLG <> 0 Then
                .Checked = True
                .Text = "休憩有"
            Else
                .Checked = False
                .Text = "休憩無"
            End If
        End With
        With TKyu
            .Text = Format(DA.休憩時間, "HH:mm")
        End With
        With TrName
            .Text = Trim(DA.従業員名)
        End With

    End Sub
    Private Sub Jyu_Clear()
        '----------------
        ' 従業員 Clear
        '----------------

        With Tcode
            ' Emptying Tcode fires Tcode_TextChanged when it held text, which also clears the
            ' totals and rebuilds the grid.
            .Text = ""
        End With
        With TrName
            .Text = ""
        End With
        With TJikyu
            .Text = ""
        End With
        With TZankyu
            .Text = ""
        End With
        With TInTime
            ' Time boxes reset to 00:00 rather than blank, so IsDate accepts them in Data_Keisan
            ' and Data_Copy.
            .Text = "00:00"
        End With
        With TOutTime
            .Text = "00:00"
        End With
        With Kyu_chk
            .Checked = False
            .Text = "休憩無"
        End With
        With TKyu
            .Text = "00:00"
        End With
    End Sub
    Private Sub Mise_Clear()
        '----------------
        ' 店マスタ Clear
        '----------------
        With NCode
            ' Emptying NCode fires Tcode_TextChanged as well, since that handler also listens to
            ' NCode.
            .Text = ""
        End With
        With TMName
            .Text = ""
        End With
        With TSthi
            .Text = ""
        End With
    End Sub
    Private Sub Mise_Disp(ByVal DA As CallaNoType.店_F)
        '----------------
        ' 店マスタ 表示
        '----------------
        With NCode
            ' NCode is rewritten in the padded form from skanma, which raises its TextChanged when
            ' the text differs.
            .Text = skanma(DA.店NO, .MaxLength, 0)
        End With
        With TMName
            .Text = Trim(DA.店名)
        End With
        With TSthi
            .Text = Trim(DA.締日)
        End With
    End Sub
    Private Sub Text_MOde(mode As Boolean)
        '----------------
        ' Text CONTROL 関連
        '----------------
        With ActTuki
            ' Turns tab stops on or off for the month, store and employee boxes; the load handlers
            ' pass False once a month is shown, so Tab skips those boxes.
            .TabStop = mode
        End With
        With NCode
            .TabStop = mode
        End With
        With Tcode
            .TabStop = mode
        End With

    End Sub
    Private Sub Text_Clear()

        ' Empties only the totals boxes, the allowance included; the grid is not touched.
        With TSyuHH
            .Text = ""
        End With
        With TSyuMM
            .Text = ""
        End With
        With TZanHH
            .Text = ""
        End With
        With TZanMM
            .Text = ""
        End With
        With TWorkDay
            .Text = ""
        End With
        With TKyuyoTeiji
            .Text = ""
        End With
        With TKyuZan
            .Text = ""
        End With
        With TEate
            .Text = ""
        End With
        With TKyuTotal
            .Text = ""
        End With
    End Sub
    Private Sub Text_ACT()
        '----------------
        ' Text CONTROL 関連
        '----------------
        Dim Sno As Integer = 0
        ' Sets start-up values and tab order: TabIndex runs 0, 1, 2 … in the order of the blocks
        ' below. Only the month, store and employee boxes are tab stops, and boxes filled from the
        ' database or by Data_Keisan are read-only.
        With Keisan_Chk
            .Checked = True
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With

        With EnCheck
            .Checked = True
            .Text = "円以下切捨て"
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With

        With ActTuki
            ' The month starts as the current month in yyyy/MM form, and rounding starts as
            ' truncation in the block above.
            .Text = Format(Now, "yyyy/MM")
            .TabIndex = Sno
            .TabStop = True
            Sno = Sno + 1
        End With
        With TSthi
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With Mise_LIst
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With NCode
            .Text = ""
            .TabIndex = Sno
            .TabStop = True
            Sno = Sno + 1
        End With
        With TMName
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With Jyu_List
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With Tcode
            .Text = ""
            .TabIndex = Sno
            .TabStop = True
            Sno = Sno + 1
        End With
        With TrName
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TJikyu
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TZankyu
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TInTime
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TOutTime
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With Kyu_chk
            .Checked = False
            .TabIndex = Sno
            .TabStop = False
            ' The break checkbox is disabled, so its state changes only through Jyu_Disp and
            ' Jyu_Clear.
            .Enabled = False
            Sno = Sno + 1
        End With
        With TKyu
            .Text = "00:00"
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TSyuHH
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TSyuMM
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TZanHH
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TZanMM
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With

        With TWorkDay
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TKyuyoTeiji
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TKyuZan
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With

        With TEate
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With TKyuTotal
            .Text = ""
            .TabIndex = Sno
            .TabStop = False
            .ReadOnly = True
            Sno = Sno + 1
        End With
        With KeisanButton
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With meidat
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With OKButton
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With DelButton
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With EndButton
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
        With ManuButton
            .TabIndex = Sno
            .TabStop = False
            Sno = Sno + 1
        End With
    End Sub

    Private Sub Jyu_List_GotFocus(sender As Object, e As EventArgs) Handles Jyu_List.GotFocus
        '3. GotFocusイベントハンドラ
        ' 処理：
        setting(1) = 1
    End Sub
    ''' <summary>
    ''' Loads the employee picked in the list. The store number comes from NCode through Inp_Chk,
    ''' and the employee number from the part before ":" in the chosen entry. 従業員_Input, which
    ''' writes the number into Tcode, then Inp_MChk, which reads it back, and 明細_Disp run in that
    ''' order until one fails. On success the grid gets focus at CHKCol of row 0; otherwise Tcode
    ''' does.
    ''' </summary>
    Private Sub Jyu_List_Click(sender As Object, e As EventArgs) Handles Jyu_List.Click

        '4. Clickイベントハンドラ
        ' 処理：
        Dim Sno, RecvCount As Integer
        Dim SJyu As CallaNoType.従業員_F       ' 従業員マスタ
        Dim SumArr As CallaNoType.明細_F       ' Work変数
        ' 初期処理
        Dim HENSUU As Integer = 0
        Dim CHKCol As Integer = 2
        RecvCount = 0
        ' Clicks are ignored unless the list took focus or a mouse press first.
        If setting(1) = 0 Then
            Exit Sub
        End If
        '-------------
        ' CHANGE CHK
        '-------------
        RecvCount = Inp_Chk(SJyu, 0)
        ' A bad store code ends the handler here, leaving the list shown and its flag set.
        If (RecvCount <> 0) Then
            Exit Sub
        End If
        '-------------
        ' SET
        '-------------

        Dim sp() As String

        ' 入力項目   従業員
        With Jyu_List
            ' An entry such as 12:name splits into the number part and the name.
            sp = Split(.SelectedItem, ":")
            HENSUU = 1
            SJyu.従業員NO = 0
            ' From here to the end of the handler, a failing statement is skipped and execution
            ' goes on with the next one.
            On Error Resume Next
            Sno = UBound(sp, 1)
            ' UBound is -1 only for an empty array, and IsNumeric guards the conversion, so a
            ' malformed entry leaves 従業員NO at 0 and HENSUU at 1.
            If Sno >= 0 Then
                If IsNumeric(sp(0)) Then
                    SJyu.従業員NO = Val(sp(0))
                End If
            End If
            HENSUU = 1
            '-----------------------------
            ' GRID データ get
            ' 管理表 該当ROW
            ' 日別明細表 取得規定日分
            '-----------------------------
            If SJyu.従業員NO <> 0 Then
                ' Sno = 0 従業員Input
                ' Sno = 1        INPUT CHK
                ' Sno = 2        DSIP
                For Sno = 0 To 2
                    Select Case Sno
                        ' 従業員_Input runs first because it rewrites Tcode and rebuilds an empty
                        ' grid through Tcode_TextChanged; 明細_Disp in the last step then fills that
                        ' grid.
                        Case 0
                            ' 従業員Input
                            HENSUU = 従業員_Input(SJyu)
                        Case 1
                            ' INPUT CHK
                            HENSUU = Inp_MChk(SumArr)
                        Case 2
                            ' DSIP
                            HENSUU = 明細_Disp(SumArr)
                    End Select
                    If HENSUU <> 0 Then Exit For
                Next
            End If

            ' disp 表示
            If HENSUU = 0 Then
                With Kyu_chk
                    If (.Checked = False) Then

                        CHKCol = 3
                    End If
                End With

                Text_MOde(False)
                '-------------
                ' ｶｰｿﾙ移動
                '-------------
                With meidat
                    .CurrentCell = .Item(CHKCol, 0)
                    .Focus()
                End With
            Else
                Tcode.Focus()
            End If
            ' OBJECT CLER
            Call LIst_VB(0)
        End With
        ' The flag is cleared after the load, so another click needs fresh focus or a mouse press.
        setting(1) = 0
    End Sub

    Private Sub Jyu_List_LostFocus(sender As Object, e As EventArgs) Handles Jyu_List.LostFocus
        ' 処理：
        setting(1) = 0
    End Sub

#Region "Jyu_List_MOU_MOve"
    ''' <summary>
    ''' A press on the list arms its click flag and, for the left button, records the press point
    ''' for dragging.
    ''' </summary>
    Private Sub Jyu_List_MouseDown(sender As Object, e As MouseEventArgs) Handles Jyu_List.MouseDown
        setting(1) = 1
        '最初にクリックされた位置を記憶する
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Hand
            ' 座標を入れる
            startX = e.X
            StartY = e.Y
            ' 再描画
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' While the left button is held, the list moves by the pointer's offset from the press point:
    ''' pressed at X 10 with the pointer now at X 14, it moves 4 pixels right. e.X is relative to
    ''' the moved list, so the press point stays under the pointer.
    ''' </summary>
    Private Sub Jyu_List_MouseMove(sender As Object, e As MouseEventArgs) Handles Jyu_List.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Hand
            Dim c As System.Windows.Forms.Control
            c = CType(sender, System.Windows.Forms.Control)

            ' コントロールを移動する
            c.Left = c.Left + e.X - startX
            c.Top = c.Top + e.Y - StartY
            Me.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Releasing applies the last offset and restores the default cursor.
    ''' </summary>
    Private Sub Jyu_List_MouseUp(sender As Object, e As MouseEventArgs) Handles Jyu_List.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim c As System.Windows.Forms.Control
            c = CType(sender, System.Windows.Forms.Control)

            ' コントロールを移動する
            c.Left = c.Left + e.X - startX
            c.Top = c.Top + e.Y - StartY
            Me.Refresh()

        End If
    End Sub
#End Region
    '------------------------------
    '
    ' Mise_LIst Section
    '
    '------------------------------
#Region "Mise_LIst_MOU_MOve"
    ''' <summary>
    ''' Same drag handling as the employee list, sharing startX and StartY, and arming flag 0
    ''' instead of flag 1.
    ''' </summary>
    Private Sub Mise_LIst_MouseDown(sender As Object, e As MouseEventArgs) Handles Mise_LIst.MouseDown
        setting(0) = 1
        '最初にクリックされた位置を記憶する
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Hand
            ' 座標を入れる
            startX = e.X
            StartY = e.Y
            ' 再描画
            Me.Refresh()
        End If

    End Sub

    Private Sub Mise_LIst_MouseMove(sender As Object, e As MouseEventArgs) Handles Mise_LIst.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Hand
            Dim c As System.Windows.Forms.Control
            c = CType(sender, System.Windows.Forms.Control)

            ' コントロールを移動する
            c.Left = c.Left + e.X - startX
            c.Top = c.Top + e.Y - StartY
            Me.Refresh()
        End If
    End Sub
    Private Sub Mise_LIst_MouseUp(sender As Object, e As MouseEventArgs) Handles Mise_LIst.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Dim c As System.Windows.Forms.Control
            c = CType(sender, System.Windows.Forms.Control)

            ' コントロールを移動する
            c.Left = c.Left + e.X - startX
            c.Top = c.Top + e.Y - StartY
            Me.Refresh()

        End If

    End Sub
#End Region

    Private Sub Mise_LIst_GotFocus(sender As Object, e As EventArgs) Handles Mise_LIst.GotFocus
        '3. GotFocusイベントハンドラ
        ' 処理：
        setting(0) = 1
    End Sub

    ''' <summary>
    ''' Loads the picked store. The number before ":" goes through 店_Input, and on success the
    ''' employee list is refilled for that store and the grid gets focus; otherwise focus goes to
    ''' Tcode. The list is then hidden and its flag cleared.
    ''' </summary>
    Private Sub Mise_LIst_Click(sender As Object, e As EventArgs) Handles Mise_LIst.Click

        '4. Clickイベントハンドラ
        ' 処理：
        Dim Sno As Integer
        Dim SMise As CallaNoType.店_F             ' 管理店
        Dim SJyu As CallaNoType.従業員_F       ' 従業員マスタ
        ' 初期処理
        Dim HENSUU As Integer = 0
        If setting(0) = 0 Then
            Exit Sub
        End If


        Dim sp() As String
        ' 入力項目   店
        With Mise_LIst
            sp = Split(.SelectedItem, ":")
        End With
        HENSUU = 1
        SMise.店NO = 0
        ' From here to the end of the handler, failing statements are skipped; a non-numeric first
        ' part leaves 店NO at 0, so HENSUU stays 1.
        On Error Resume Next
        Sno = UBound(sp, 1)
        If Sno >= 0 Then
            If IsNumeric(sp(0)) Then
                SMise.店NO = Val(sp(0))
            End If
        End If
        If SMise.店NO <> 0 Then
            HENSUU = 店_Input(SMise)
        End If
        '-----------
        ' LIST SET
        '-----------
        If HENSUU = 0 Then
            ' The employee list is refilled for the store just loaded.
            SJyu.店NO = SMise.店NO
            Call 従業員_Aditm(SJyu)
            meidat.Focus()
        Else
            Tcode.Focus()
        End If
        Call LIst_VB(0)
        setting(0) = 0
    End Sub

    Private Sub Mise_LIst_LostFocus(sender As Object, e As EventArgs) Handles Mise_LIst.LostFocus
        ' 処理：
        setting(0) = 0
    End Sub

    '-----------------------------------
    ' 以下フォームのイベント処理ルーチン
    '-----------------------------------
    Private Sub Form001_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' File_Open runs here, after Load, so the form is already on screen while the tables open.
        ' On failure the form is closed. This also resets the wait cursor that Load set.
        Dim HENSUU As Integer
        HENSUU = File_Open()
        Me.Cursor = Cursors.Default
        If HENSUU = 0 Then
            On Error Resume Next
            ActTuki.Focus()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Resets the list flags, applies Form_Set, sets start values and tab order, hides the lists,
    ''' enables the buttons and builds the empty grid. The wait cursor stays until Form001_Shown has
    ''' opened the data.
    ''' </summary>
    Private Sub Form001_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '--------------
        ' フォーム初期設定
        '--------------
        ' 初期処理
        Dim Sno As Integer = 0
        For Sno = 0 To 5
            setting(Sno) = 0
        Next
        Call Form_Set(Me, 2)
        Call Text_ACT()
        Call LIst_VB(0)
        Call Button_VB(True)
        Call Grid_Set()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Ticking or clearing the auto-calculate box hands focus back to the grid; meidat_CellEndEdit
    ''' reads the box's state.
    ''' </summary>
    Private Sub Keisan_Chk_Click(sender As Object, e As EventArgs) Handles Keisan_Chk.Click
        With Keisan_Chk
            meidat.Focus()
        End With
    End Sub

    Private Sub EndButton_Click(sender As Object, e As EventArgs) Handles EndButton.Click
        Me.Close()
    End Sub

    '--------------------
    ' 各コントロールにかかわるイベント処理ルーチン
    '--------------------

    Private Sub LBLA_Click(sender As Object, e As EventArgs) Handles LBLA.Click
        ' Clicking the store label toggles the store list. When the list is shown it takes focus,
        ' which also arms its click flag through GotFocus.
        If Mise_LIst.Visible = False Then
            Call LIst_VB(1)
            On Error Resume Next
            Mise_LIst.Focus()
        Else
            Call LIst_VB(0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Clicking the employee label shows the employee list only after the store code checks out and
    ''' the list has been refilled for that store; a second click hides it.
    ''' </summary>
    Private Sub LBLB_Click(sender As Object, e As EventArgs) Handles LBLB.Click
        Dim HENSUU As Integer = 0
        '------------
        ' Jyu_List VISIBLE
        ' 従業員処理 
        '------------
        If Jyu_List.Visible = False Then
            Dim SumArr As CallaNoType.従業員_F       ' Work変数
            HENSUU = Inp_Chk(SumArr, 0)
            If HENSUU = 0 Then
                HENSUU = 従業員_Aditm(SumArr)
                If HENSUU = 0 Then
                    Call LIst_VB(2)
                    On Error Resume Next
                    Jyu_List.Focus()
                End If
            End If
        Else
            Call LIst_VB(0)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Runs after a grid cell is edited. The header is checked first, and the entered text is
    ''' normalised by Time_TInput. From 退1 onward, each time must not be earlier than the cell to
    ''' its left. Totals are recomputed when Keisan_Chk is ticked. A time out of order, or a value
    ''' that is not a time, is replaced by 00:00 after a message.
    ''' </summary>
    Private Sub meidat_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles meidat.CellEndEdit
        Dim RecvCount As Integer
        Dim SumArr As CallaNoType.明細_F       ' Work変数

        ' 初期処理

        RecvCount = 0
        ' 関数CAL 入力値チェック
        RecvCount = Inp_MChk(SumArr)

        If (RecvCount <> 0) Then
            Exit Sub
        End If


        ' INPUT CHK
        Dim ADSyo As Integer = 0
        ' ADSyo records whether Keisan_Chk asks for recalculation after each edit.
        With Keisan_Chk
            If .Checked = True Then
                ADSyo = 1
            End If
        End With
        ' Any earlier error text on the row is cleared before the new value is checked.
        meidat.Rows(e.RowIndex).ErrorText = String.Empty
        With meidat
            ' An emptied cell is left as it is, with no normalising or recalculation.
            If Len(Trim(.CurrentCell.Value)) <= 0 Then
                GoTo ENDPOINT
            End If
            CuRow = e.RowIndex
            '------------------
            ' 時間計算
            '------------------
            Select Case e.ColumnIndex
                ' The break and 出1 columns are normalised and recalculated without an order check.
                Case 2
                    '　休憩
                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)
                    If ADSyo = 1 Then
                        SumArr.補助NO = 0
                        Call Data_Keisan(SumArr)
                    End If

                Case 3
                    '  始業時間
                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)
                    If ADSyo = 1 Then
                        SumArr.補助NO = 0
                        Call Data_Keisan(SumArr)
                    End If

                Case 4
                    ' 終業

                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)
                    ' HHmm strings compare like times because they are fixed-width, so 退1 0830
                    ' against 出1 0900 is smaller and is rejected.
                    If Not IsDate(.CurrentCell.Value) OrElse Not IsDate(.Item(3, e.RowIndex).Value) OrElse Format(CDate(.CurrentCell.Value), "HHmm") < Format(CDate(.Item(3, e.RowIndex).Value), "HHmm") Then
                        ' 修正で始業>終業
                        MsgBox("退勤時間を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                        ' Resetting to 00:00 makes the pair count as having no end time in the
                        ' next calculation.
                        .CurrentCell.Value = "00:00"
                    Else
                        If ADSyo <> 0 Then
                            SumArr.補助NO = 0
                            Call Data_Keisan(SumArr)
                        End If
                    End If

                Case 5
                    ' ２
                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)

                    ' 出2 is checked against 退1, so the second pair cannot start before the first
                    ' ends; 出3 is checked against 退2 in the same way below.
                    If Not IsDate(.CurrentCell.Value) OrElse Not IsDate(.Item(4, e.RowIndex).Value) OrElse Format(CDate(.CurrentCell.Value), "HHmm") < Format(CDate(.Item(4, e.RowIndex).Value), "HHmm") Then
                        ' 修正で始業>終業
                        MsgBox("退勤時間を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                        .CurrentCell.Value = "00:00"

                    Else
                        If ADSyo <> 0 Then
                            SumArr.補助NO = 1
                            Call Data_Keisan(SumArr)
                        End If
                    End If

                Case 6
                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)
                    If Not IsDate(.CurrentCell.Value) OrElse Not IsDate(.Item(5, e.RowIndex).Value) OrElse Format(CDate(.CurrentCell.Value), "HHmm") < Format(CDate(.Item(5, e.RowIndex).Value), "HHmm") Then
                        ' 修正で始業>終業
                        MsgBox("退勤時間を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                        .CurrentCell.Value = "00:00"
                    Else
                        If ADSyo <> 0 Then
                            SumArr.補助NO = 1
                            Call Data_Keisan(SumArr)
                        End If
                    End If
                Case 7
                    ' ３Start
                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)
                    If Not IsDate(.CurrentCell.Value) OrElse Not IsDate(.Item(6, e.RowIndex).Value) OrElse Format(CDate(.CurrentCell.Value), "HHmm") < Format(CDate(.Item(6, e.RowIndex).Value), "HHmm") Then
                        ' 修正で始業>終業
                        MsgBox("退勤時間を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                        .CurrentCell.Value = "00:00"
                    Else
                        If ADSyo <> 0 Then
                            SumArr.補助NO = 2
                            Call Data_Keisan(SumArr)
                        End If
                    End If
                Case 8
                    ' ３End
                    .CurrentCell.Value = Time_TInput(.CurrentCell.Value)
                    If Not IsDate(.CurrentCell.Value) OrElse Not IsDate(.Item(7, e.RowIndex).Value) OrElse Format(CDate(.CurrentCell.Value), "HHmm") < Format(CDate(.Item(7, e.RowIndex).Value), "HHmm") Then
                        ' 修正で始業>終業
                        MsgBox("退勤時間を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                        .CurrentCell.Value = "00:00"
                    Else
                        If ADSyo <> 0 Then
                            SumArr.補助NO = 2
                            Call Data_Keisan(SumArr)
                        End If
                    End If
            End Select
        End With
ENDPOINT:
    End Sub

    ''' <summary>
    ''' Enter is turned into a move to the next control rather than the grid's own move down a row.
    ''' </summary>
    Private Sub meidat_KeyDown(sender As Object, e As KeyEventArgs) Handles meidat.KeyDown
        '--------------------------------
        ' 入力欄 エンターで
        ' 1 --> 3 --> 5 --> 7 ---> 1'
        '--------------------------------
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            e.Handled = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
        ' With Shift held, ProcessTabKey receives False and moves backwards; Alt or Control with
        ' Enter skip this block.
        If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso Not (e.Alt OrElse e.Control) Then
            Me.ProcessTabKey(Not e.Shift) ' *
            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub meidat_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles meidat.PreviewKeyDown
    End Sub

    ''' <summary>
    ''' A changed store, employee or month empties the name, the days and the totals, so a month
    ''' loaded for one employee is never saved under another; Enter loads it again.
    ''' </summary>
    Private Sub Tcode_TextChanged(sender As Object, e As EventArgs) Handles Tcode.TextChanged, NCode.TextChanged, ActTuki.TextChanged
        TrName.Text = ""
        Call Text_Clear()
        Call Grid_Set()
    End Sub

    ''' <summary>
    ''' Selects the whole code so typing replaces it.
    ''' </summary>
    Private Sub Tcode_GotFocus(sender As Object, e As EventArgs) Handles Tcode.GotFocus
        ' テキストすべて選択
        With Tcode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Enter or Tab alone in the employee code box loads that employee's month: 従業員_Input, Inp_MChk
    ''' and 明細_Disp run in that order until one fails. Up moves focus to the store box.
    ''' </summary>
    Private Sub Tcode_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Tcode.PreviewKeyDown
        ' 従業員
        Dim ErCode, Sno As Integer
        Dim SJyu As CallaNoType.従業員_F       ' Work変数
        Dim SumArr As CallaNoType.明細_F       ' Work変数
        Dim CHKCol As Integer = 2

        ErCode = 0

        Call CallaNoClear.従業員_Clear(SJyu)
        ' KeyData includes modifiers, so Shift+Tab does not start a load.
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then

            With NCode
                If IsNumeric(.Text) Then
                    SJyu.店NO = kanmanukiL(.Text)
                End If
            End With

            With Tcode
                If IsNumeric(.Text) Then
                    SJyu.従業員NO = kanmanukiL(.Text)
                End If
                ' ErCode is preset to 1, so a zero or non-numeric employee code ends with focus
                ' back on Tcode.
                ErCode = 1

            End With
            ' Clearing the employee list flag means a later list click is ignored until the list
            ' is focused or pressed again.
            setting(1) = 0
            If SJyu.従業員NO <> 0 Then
                ' Marking the key as input keeps Tab from moving focus on its own, leaving the
                ' explicit focus calls below in charge.
                e.IsInputKey = True
                ' Sno = 0 従業員Input
                ' Sno = 1        INPUT CHK
                ' Sno = 2        DSIP
                For Sno = 0 To 2
                    Select Case Sno
                        ' 従業員_Input has to come first; it rewrites Tcode and rebuilds an empty
                        ' grid through Tcode_TextChanged, which 明細_Disp then fills.
                        Case 0
                            ' 従業員Input
                            ErCode = 従業員_Input(SJyu)
                        Case 1
                            ' INPUT CHK
                            ErCode = Inp_MChk(SumArr)
                        Case 2
                            ErCode = 明細_Disp(SumArr)
                    End Select
                    If ErCode <> 0 Then Exit For
                Next
            End If

            ' disp 表示
            If ErCode = 0 Then
                With Kyu_chk
                    If (.Checked = False) Then

                        CHKCol = 3
                    End If
                End With

                Text_MOde(False)
                '-------------
                ' ｶｰｿﾙ移動
                '-------------
                With meidat
                    .CurrentCell = .Item(CHKCol, 0)
                    .Focus()
                End With
            Else
                Tcode.Focus()
            End If
            ' OBJECT CLER
            Call LIst_VB(0)
        End If
        If e.KeyData = Keys.Up Then
            NCode.Focus()
        End If
    End Sub

    Private Sub NCode_GotFocus(sender As Object, e As EventArgs) Handles NCode.GotFocus
        ' テキストすべて選択
        With NCode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Enter or Tab alone in the store box looks up the store, rewrites the box with the padded
    ''' number, refills the employee list and moves to Tcode. On failure, focus stays on the store
    ''' box.
    ''' </summary>
    Private Sub NCode_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles NCode.PreviewKeyDown
        Dim SMise As CallaNoType.店_F
        Dim SJyu As CallaNoType.従業員_F
        Dim RecvCount As Integer = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then

            With NCode
                SMise.店NO = 0
                If Len(Trim(.Text)) > 0 Then
                    ' A blank box leaves 店NO at 0, which 店_Input answers with 1 and no message.
                    SMise.店NO = kanmanukiL(.Text)
                End If

                RecvCount = 店_Input(SMise)
                If (RecvCount = 0) Then
                    .Text = skanma(SMise.店NO, .MaxLength, 0)
                    e.IsInputKey = True
                    SJyu.店NO = SMise.店NO
                    従業員_Aditm(SJyu)
                    Tcode.Focus()
                Else
                    .Focus()
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' This checks the header, asks for confirmation with No as the default, then saves all three
    ''' records. With no month loaded for the employee shown, nothing is saved. On success it clears
    ''' the employee, the totals and the grid, but keeps the store and month for the next employee.
    ''' </summary>
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Dim RecvCount As Integer = 0
        Dim ErCode As Integer = 0
        Dim SumArr As CallaNoType.明細_F       ' Work変数
        ' 処理：   + 入力退避
        ErCode = Inp_MChk(SumArr)
        ' Inp_MChk fills SumArr with the key Data_Act uses to look up each record.
        If ErCode <> 0 Then
            Exit Sub
        End If
        ' No rows means no month has been loaded for the employee shown.
        If meidat.RowCount = 0 Then
            MsgBox("従業員コードを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
            Tcode.Focus()
            Exit Sub
        End If
        RecvCount = MsgBox("[更新]しますか。", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2,
                                   "確認")
        ' The buttons are disabled while the three records are written. On a non-zero status the
        ' screen is left as it is.
        If RecvCount = vbYes Then
            Me.Cursor = Cursors.WaitCursor
            Call Button_VB(False)
            '----------------
            ' 入力 DataFILE'
            '----------------
            ErCode = Data_Act(SumArr)
            If ErCode = 0 Then
                Call Jyu_Clear()
                Call Text_Clear()
                Call Grid_Set()
            End If
            Me.Cursor = Cursors.Default
            Call Button_VB(True)
        End If
        ' From here on, an error while setting focus is ignored.
        On Error Resume Next
        Tcode.Focus()
    End Sub
    ''' <summary>
    ''' Maps the checkbox to the rounding setting: ticked = 0 (truncate), clear = 1 (round up).
    ''' Setting record 1 is written only when the value changes, and Data_Keisan uses the new value
    ''' on its next run.
    ''' </summary>
    Private Sub EnCheck_Click(sender As Object, e As EventArgs) Handles EnCheck.Click
        Dim ErCode As Integer
        Dim SumArr As CallaNoType.円以下_F
        CallaNoClear.円以下_Clear(SumArr)

        ' Setting record 1 is the only record this form reads or writes.
        LEN_S.登録番号 = 1
        With EnCheck
            If .Checked Then
                .Text = "円以下切捨て"
                SumArr.切上捨 = 0
            Else
                .Text = "円以下切上げ"
                SumArr.切上捨 = 1
            End If
        End With
        '変更があれば 更新
        If LEN_S.切上捨 <> SumArr.切上捨 Then
            LEN_S.切上捨 = SumArr.切上捨
            ErCode = 円以下_GUPD(LEN_S)
        End If
    End Sub

    ''' <summary>
    ''' Removes the loaded employee's month after the header check and a confirmation that names the
    ''' employee and month, with No as the default. On success the employee, totals and grid are
    ''' cleared, while the store and month stay.
    ''' </summary>
    Private Sub DelButton_Click(sender As Object, e As EventArgs) Handles DelButton.Click
        ' 処理：  
        Dim RecvCount As Integer = 0
        Dim SumArr As CallaNoType.明細_F       ' Work変数
        Dim MSG_BOX As String = ""
        Dim ErCode As Integer = 0
        ' 処理：   + 入力退避
        ErCode = Inp_MChk(SumArr)
        If ErCode <> 0 Then
            Exit Sub
        End If

        ' The prompt names the month of 終了Date, which gives the key being deleted, 年月.
        MSG_BOX = skanma(SumArr.従業員NO, Tcode.MaxLength, 0) & Trim(SumArr.従業員名)
        MSG_BOX = MSG_BOX & "[" & Format(SumArr.終了Date, "yyyy年MM月") & "]"

        RecvCount = MsgBox(MSG_BOX & "の情報を" & vbCrLf & "[削除]しますか。",
                                   MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2,
                                   "確認")
        If RecvCount = vbYes Then
            Me.Cursor = Cursors.WaitCursor
            Call Button_VB(False)
            '------------------
            ' DELETE session
            '------------------
            ErCode = Data_DEL(SumArr)
            If ErCode = 0 Then
                Call Jyu_Clear()
                Call Text_Clear()
                Call Grid_Set()
            End If
            Me.Cursor = Cursors.Default
            Call Button_VB(True)
        End If
        On Error Resume Next
        Tcode.Focus()
    End Sub

    Private Sub ActTuki_GotFocus(sender As Object, e As EventArgs) Handles ActTuki.GotFocus
        ' テキストすべて選択
        With ActTuki
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Enter or Tab alone in the month box normalises the month text and checks it. It then moves
    ''' on to the store box, or straight to the employee code when there is a single store and a
    ''' non-zero store code is shown. A failing month keeps focus in the box and shows a message.
    ''' </summary>
    Private Sub ActTuki_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles ActTuki.PreviewKeyDown
        Dim SumArr As CallaNoType.明細_F       ' Work変数
        Dim buf As String = ""
        Dim RecvCount As Integer = 0

        CallaNoClear.明細_Clear(SumArr, 0)

        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            Dim LHen As Integer

            With ActTuki
                ' 処理年月 補正
                If Len(Trim(.Text)) > 0 Then
                    .Text = Sura_NUki(Trim(.Text))
                    ' The text gets 01 appended as the day and passes through strDate and
                    ' Sura_NUki before 年月_Get gives 開始Date.
                    .Text = strDate(Trim(.Text) + "01")
                    buf = Sura_NUki(Trim(.Text))
                    SumArr.開始Date = 年月_Get(Trim(buf), RecvCount)
                    If RecvCount = 0 Then
                        ' On success the box is rewritten as yyyy/MM, so May 2024 shows as
                        ' 2024/05.
                        .Text = Format(SumArr.開始Date, "yyyy/MM")
                    End If
                End If
                ' A year of 1950 or earlier leaves 年月 empty. Val of its first four characters is
                ' then 0, and the message below fires.
                If Val(Format(SumArr.開始Date, "yyyy")) > 1950 Then
                    SumArr.年月 = Format(SumArr.開始Date, "yyyyMM")
                End If
                LHen = Val(Microsoft.VisualBasic.Left(SumArr.年月, 4))
                If LHen < 1950 Then
                    MsgBox("処理 年月を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                    RecvCount = 1
                    .Focus()
                End If
            End With
            ' disp hyouji
            If RecvCount = 0 Then

                ' MIse_One = 1 means 店_Aditm already showed the only store, so the store step is
                ' skipped.
                If MIse_One = 1 Then
                    If Val(NCode.Text) <> 0 Then
                        Tcode.Focus()
                    End If
                Else
                    NCode.Focus()
                End If
            Else
                ActTuki.Focus()
            End If
            ' OBJECT CLER
            Call LIst_VB(0)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the totals on demand after the header check, whether or not Keisan_Chk is ticked.
    ''' </summary>
    Private Sub KeisanButton_Click(sender As Object, e As EventArgs) Handles KeisanButton.Click
        Dim ErCode As Integer = 0
        Dim SumArr As CallaNoType.明細_F       ' Work変数
        ' 処理：   + 入力退避
        ErCode = Inp_MChk(SumArr)
        If ErCode <> 0 Then
            Exit Sub
        End If
        SumArr.補助NO = 0
        Call Data_Keisan(SumArr)
    End Sub
End Class
