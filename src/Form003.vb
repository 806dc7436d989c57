' Drives a payroll listing screen: the user picks a store, by typed code or from the store list,
' and a processing month. The matching detail records are read over OleDb into the meidat grid,
' and a total plus a breakdown by bill and coin is shown. Load builds the controls and the empty
' grid. Shown checks the master and work tables, fills the store list, and closes the form if a
' step fails. A store entry runs 店_Input, then Inp_MChk, then 明細_Disp; ticking rows or toggling
' all checks reruns 明細_PDisp in mode 0 over the ticked rows, and the OK button runs it in mode 1
' to refill 給与一覧 and then print it through Report.Report_Out, with 0 meaning success, any nonzero
' result stopping the chain, and 99 meaning the query found no records.
Imports System.Data.OleDb

Public Class Form003
    Dim Active_chk As Integer = 0               'アクティブ　チェック
    ''' <summary>
    ''' State of the IN_Button toggle: True (MediumOrchid) ticks every grid row and False
    ''' (DarkTurquoise) clears them. It starts True to match the rows Grid_ADD adds ticked.
    ''' </summary>
    Dim ACT_Mode As Boolean = True              '印ボタン処置
    Dim EnKey_Chk As Integer = 0                ' Enterform処置
    ''' <summary>
    ''' Only element 0 is read. It is set when Mise_LIst gets focus or a mouse press, and cleared on
    ''' focus loss or after a click; Mise_LIst_Click does nothing while it is 0.
    ''' </summary>
    Dim setting(5) As Integer                   '比較制御用添字
    ''' <summary>
    ''' Number of stores 店_Aditm loaded into Mise_LIst. When it is exactly 1, that store is shown at
    ''' start, and Enter in the month box can list records without a store entry.
    ''' </summary>
    Dim MIse_One As Integer = 0                 '店選択 意
    Dim startX As Integer = 0
    Dim StartY As Integer = 0

    '****************************************************************************************
    '   HELP_ボタンの使用
    '****************************************************************************************
    Private Sub ManuButton_Click(sender As Object, e As EventArgs) Handles ManuButton.Click
        HelpBas.HELP_Read(Me)
    End Sub

    '****************************************************************************************
    '   店名ListVB
    '****************************************************************************************
    Private Sub LIst_VB(ByVal Sno As Integer)

        ' The list is hidden first, so any Sno other than 1 just hides it. Sno 1 shows it 10
        ' pixels right of and below the code box: NCode at Left 100, Width 60, Top 50, Height 20
        ' puts the list at Left 170, Top 80.
        Mise_LIst.Visible = False

        Select Case Sno
            Case 1
                With Mise_LIst
                    .Visible = True
                    .Top = NCode.Top + NCode.Height + 10
                    .Left = NCode.Left + NCode.Width + 10
                    .BringToFront()
                End With
        End Select
    End Sub

    '****************************************************************************************
    '   ボタンの処置
    '****************************************************************************************
    Private Sub Button_VB(ByVal mode As Boolean)
        ' Turned off while printing so OK or End cannot be pressed again until the run ends.
        OKButton.Enabled = mode
        EndButton.Enabled = mode
    End Sub

    '****************************************************************************************
    '   印刷処置
    '****************************************************************************************
    Private Function Print_Out(ByVal PtblName As String, ByVal NameRPT As String) As Integer

        Print_Out = 0
        Dim PrintRPT As String = ""

        PrintRPT = NameRPT

        ' Returns Report.Report_Out's code unchanged; OKButton_MouseDown treats any nonzero value
        ' as failure and keeps the screen as it is.
        Print_Out = Report.Report_Out(PrintRPT, 100, PtblName)

    End Function

    '***************************************************************
    '   店マスタの読込み
    '***************************************************************
    Private Function 店_Input(ByRef DA As 店_F) As Integer
        ' Looks up one store by DA.店NO and, when it is found, fills DA from the record and shows
        ' it in NCode and TMName. Returns 0 only for a found record; a zero store number, a
        ' missing store (with a message) and an exception (text in DA.ER_String) all return 1.
        Dim WM店 As 店_F
        Dim DB As MDBDB_F
        Dim Cmd As OleDbCommand
        Dim Con As OleDbConnection
        Dim DR As OleDbDataReader
        Dim SqlSt As String

        店_Input = 0
        '   初期処理
        Access_JetSET(DB)
        店_Input = 1

        Call 店_Clear(WM店)
        '   移送
        WM店 = DA

        ' Mise_Clear empties NCode before the lookup, which also fires NCode_TextChanged and
        ' clears the grid. Callers must therefore read the code out of the box before calling.
        Mise_Clear()

        ' The result is already 1 here, so a zero store number returns failure without touching
        ' the database.
        If WM店.店NO = 0 Then
            Exit Function
        End If

        Dim db_selectname As String = "店マスタ"

        SqlSt = " SELECT * "
        SqlSt = SqlSt & " FROM " & db_selectname
        SqlSt = SqlSt & " WHERE 店NO = ?"
        Try
            Con = New OleDbConnection(DB.MDB_DBConection)
            Cmd = New OleDbCommand(SqlSt, Con)
            ' OleDb binds the ? placeholders by position; the @ name plays no part in matching.
            Cmd.Parameters.AddWithValue("@店NO", WM店.店NO)
            Cmd.CommandTimeout = 0
            Con.Open()

            DR = Cmd.ExecuteReader()

            If DR.Read Then                                     ' レコードの取得
                Call 店_Copy(DA, DR)                            '   店Ｆへの移送
                Mise_Disp(DA)
                店_Input = 0
            Else
                '*** 20130531 CHANGE START ***
                MsgBox("店NO未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
                '*** 20130531 CHANGE STOP ***
            End If

            DR.Close()                                          ' 読込みカーソルｸﾛｰｽﾞ
            Con.Close()                                         '   ﾃﾞｰﾀベースのクローズ

            With Cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            Cmd = Nothing

            DA.ER_String = ""

        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            If Con IsNot Nothing Then Con.Close()
            店_Input = 1                                    ' エラー時の処理
            DA.ER_String = ex.Message                           '/* エラーメッセージ */

        End Try

    End Function

    '***************************************************************
    '   明細・授受マスタより給与マスタへの移送
    '***************************************************************
    Private Sub 明細TO給与Copy(ByRef DA As 給与_F, ByVal WA As 明細_F)

        ' Starts with 給与_Clear on the target, so callers write 金種 and 合計額 into the 給与 record only
        ' after this copy.
        Call 給与_Clear(DA)
        DA.店NO = WA.店NO
        DA.店名 = WA.店名
        DA.従業員NO = WA.従業員NO
        DA.従業員名 = WA.従業員名
        DA.年月 = WA.年月
        DA.定時時 = WA.定時時
        DA.定時分 = WA.定時分
        DA.基本時間給 = WA.基本時間給
        DA.定時金額 = WA.定時金額
        DA.残業時 = WA.残業時
        DA.残業分 = WA.残業分
        DA.基本残業給 = WA.基本残業給
        DA.残業金額 = WA.残業金額
        DA.手当金額 = WA.手当金額
        DA.支給金額 = WA.支給金額
        DA.基本出勤 = WA.基本出勤
        DA.基本退社 = WA.基本退社
        DA.出勤日数 = WA.出勤日数
    End Sub

    '***************************************************************
    '   店_店名・コード属性クリア
    '***************************************************************
    Private Sub Mise_Clear()
        '   店名再表示
        With NCode
            ' Clearing NCode raises NCode_TextChanged, which rebuilds the empty grid and blanks
            ' the money boxes.
            .Text = ""
        End With

        With TMName
            .Text = ""
        End With

    End Sub

    '***************************************************************
    '   店_店名・コード属性の表示
    '***************************************************************
    Private Sub Mise_Disp(ByVal DA As 店_F)
        '   店名再表示
        With NCode
            ' Writes the number back in skanma's form, sized to the box's MaxLength. This text
            ' change also fires NCode_TextChanged, so the grid is emptied whenever a store is
            ' shown.
            .Text = skanma(DA.店NO, .MaxLength, 0)
        End With
        With TMName
            .Text = Trim(DA.店名)
        End With

        '*** 20131003 ADD START ***
    End Sub

    ''' <summary>
    ''' Shows the accumulated bill and coin counts in the nine boxes, from Tmoney0 for 万円 down to
    ''' TMoney8 for 一円, and stores the same counts in DA.金種 at index 0 through 8. DA is ByVal; the
    ''' 金種 entries are written into the array DA refers to.
    ''' </summary>
    Private Sub Money_Writ(ByVal DA As 給与_F, ByVal WA As 金種_F)

        With Tmoney0
            .Text = kanma(WA.万円, .MaxLength, 0)
            DA.金種(0) = WA.万円
        End With
        With TMoney1
            .Text = kanma(WA.五千円, .MaxLength, 0)
            DA.金種(1) = WA.五千円
        End With
        With TMoney2
            .Text = kanma(WA.千円, .MaxLength, 0)
            DA.金種(2) = WA.千円
        End With
        With TMoney3
            .Text = kanma(WA.五百円, .MaxLength, 0)
            DA.金種(3) = WA.五百円
        End With
        With TMoney4
            .Text = kanma(WA.百円, .MaxLength, 0)
            DA.金種(4) = WA.百円
        End With
        With TMoney5
            .Text = kanma(WA.五十円, .MaxLength, 0)
            DA.金種(5) = WA.五十円
        End With
        With TMoney6
            .Text = kanma(WA.十円, .MaxLength, 0)
            DA.金種(6) = WA.十円
        End With
        With TMoney7
            .Text = kanma(WA.五円, .MaxLength, 0)
            DA.金種(7) = WA.五円
        End With
        With TMoney8
            .Text = kanma(WA.一円, .MaxLength, 0)
            DA.金種(8) = WA.一円
        End With
    End Sub


    '*** 20131003 ADD STOP ***

    '***************************************************************
    '   領収金種属性クリア
    '***************************************************************
    Private Sub Money_Clear()

        ' Blanks the nine count boxes and the total, leaving them empty until a listing refills
        ' them.
        With Tmoney0
            .Text = ""
        End With
        With TMoney1
            .Text = ""
        End With
        With TMoney2
            .Text = ""
        End With
        With TMoney3
            .Text = ""
        End With
        With TMoney4
            .Text = ""
        End With
        With TMoney5
            .Text = ""
        End With
        With TMoney6
            .Text = ""
        End With
        With TMoney7
            .Text = ""
        End With
        With TMoney8
            .Text = ""
        End With
        With Total
            .Text = ""
        End With
    End Sub

    '***************************************************************
    '   初期属性クリア
    '***************************************************************
    Private Sub Text_Clear(ByVal Sno As Integer)

        '   年月
        If Sno = 0 Then
            ' Only Sno 0 resets the month to the current month. After printing this is called with
            ' 1, so the month stays for the next store.
            With ActTuki
                .Text = Format(Now(), "yyyy/MM")
            End With
        End If
        '   会社名コード
        With NCode
            .Text = ""
        End With
        '   会社名
        With TMName
            .Text = ""
        End With
    End Sub

    '***************************************************************
    '   初期表示
    '***************************************************************
    Private Sub Text_Act()
        ' NO counts up as each control is visited, so the order of the With blocks below is the
        ' tab order. Only ActTuki and NCode keep TabStop, so Tab moves between the month and the
        ' store code.
        Dim NO As Integer = 0

        '   年月の変更
        With ActTuki
            .Text = Format(Now(), "yyyy/MM")
            .TabIndex = NO
            .TabStop = True
            NO = NO + 1
        End With

        '   会社名コードの変更
        With NCode
            .Text = ""
            .TabIndex = NO
            .TabStop = True
            NO = NO + 1
        End With

        '   会社名の変更
        With TMName
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        ' 決定ボタンの変更

        With IN_Button
            ' MediumOrchid marks the tick-all state and matches ACT_Mode's starting value True.
            .BackColor = Color.MediumOrchid
            .TabIndex = NO
            .TabStop = False
            NO = NO + 1
        End With

        '   入金金種の変更
        With Tmoney0
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney1
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney2
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney3
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney4
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney5
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney6
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney7
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        With TMoney8
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With
        With Total
            .Text = ""
            .TabIndex = NO
            .TabStop = False
            .ReadOnly = True
            NO = NO + 1
        End With

        ' ｸﾞﾘｯﾄﾞの設定

        With meidat
            .TabIndex = NO
            .TabStop = False
            NO = NO + 1
        End With

        '   確定ボタンの変更
        With OKButton
            .TabIndex = NO
            .TabStop = False
            NO = NO + 1

        End With

        '   終了ボタンの変更
        With EndButton
            .TabIndex = NO
            .TabStop = False
            NO = NO + 1
        End With

        With ManuButton
            .TabIndex = NO
            .TabStop = False
            NO = NO + 1
        End With

    End Sub

    '***************************************************************
    '   給与処理
    '***************************************************************
    Private Function Data_Act(ByRef DA As 明細_F) As Integer
        ' For each grid row, starts from a copy of DA and overlays the employee number from cell 0
        ' and the amounts from cells 5 through 8 when they are numeric. It then recomputes 支給金額
        ' and writes the record with 明細_GUPD mode 2. Rows whose employee number stays 0 are
        ' skipped, and the first nonzero result stops the loop and is returned.
        Dim WK明細 As 明細_F
        Dim IX As Integer

        Data_Act = 0

        With meidat
            For IX = 0 To .RowCount - 1
                Call 明細_Clear(WK明細, 0)

                WK明細 = DA


                If IsNumeric(.Item(0, IX).Value) Then
                    WK明細.従業員NO = .Item(0, IX).Value
                End If
                If IsNumeric(.Item(5, IX).Value) Then
                    WK明細.定時金額 = kanmanukiL(.Item(5, IX).Value)
                End If
                If IsNumeric(.Item(6, IX).Value) Then
                    WK明細.残業金額 = kanmanukiL(.Item(6, IX).Value)
                End If
                If IsNumeric(.Item(7, IX).Value) Then
                    WK明細.手当金額 = kanmanukiL(.Item(7, IX).Value)
                End If
                If IsNumeric(.Item(8, IX).Value) Then
                    WK明細.支給金額 = kanmanukiL(.Item(8, IX).Value)
                End If

                ' The sum replaces the 支給金額 read from cell 8; for example 150,000 + 20,000 + 5,000
                ' gives 175,000.
                WK明細.支給金額 = WK明細.定時金額 + WK明細.残業金額 + WK明細.手当金額

                WK明細.補助NO = 0
                If WK明細.従業員NO <> 0 Then
                    Data_Act = 明細_GUPD(WK明細, 2)             '   1 全項目
                End If

                If Data_Act <> 0 Then
                    Exit For
                End If
            Next
        End With

    End Function

    '***************************************************************
    '    入力チェック : Check Err Proc
    '***************************************************************
    Private Function Inp_MChk(ByRef DA As 明細_F) As Integer
        ' Builds the query key from the screen: it clears DA, then checks the store code and the
        ' month in that order. It stops at the first failure with a message and focus on that box,
        ' and returns 0 with DA.店NO, 開始Date and 年月 set, or 1.
        Dim IX As Integer
        Dim Key As Integer = 0

        Inp_MChk = 0

        Call 明細_Clear(DA, 0)

        '   処理の区分により
        For IX = 0 To 2

            Select Case IX

                '   入金コード
                Case 0
                    With NCode
                        If IsNumeric(.Text) = False Then
                            MsgBox("店NOを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            Inp_MChk = 1
                            .Focus()
                        Else
                            DA.店NO = Val(.Text)
                        End If

                    End With

                    '   処理年月
                Case 1
                    With ActTuki
                        ' The yyyy/MM text gets /01 appended to make the first day of the month;
                        ' 年月 is then formatted as yyyyMM from that date.
                        If IsDate(strDate(Trim(.Text) & "/" & "01")) Then
                            DA.開始Date = Format(strDate(Trim(.Text) & "/" & "01"), "yyyy/MM/dd")
                        End If

                        If Len(Trim(.Text)) > 0 Then
                            DA.年月 = Format(DA.開始Date, "yyyyMM")
                        End If

                        ' The year is taken from the first four characters of 年月. Years below 1950
                        ' are rejected; 1950 itself passes.
                        Key = Val(Microsoft.VisualBasic.Left(DA.年月, 4))
                        If Key < 1950 Then
                            MsgBox("処理 年月を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            Inp_MChk = 1
                            .Focus()
                        End If
                    End With

                Case 2
            End Select

            If Inp_MChk <> 0 Then
                Exit For
            End If

        Next

    End Function

    '***************************************************************
    '   印
    '***************************************************************
    Private Sub 印_Clear(ByVal ACT_Mode As Boolean)

        ' Sets the tick cell (column 0) of every row to the given value; the parameter hides the
        ' field of the same name.
        Dim IX As Integer

        With meidat
            For IX = 0 To .RowCount - 1
                '   選択印
                .Item(0, IX).Value = ACT_Mode
            Next
        End With

    End Sub
    '***************************************************************
    '   ｸﾞﾘｯﾄﾞ初期処理
    '***************************************************************
    Private Sub Grid_Clear()

        ' Removing the columns as well as the rows lets Grid_Set add its column set again without
        ' duplicates.
        With meidat
            .Columns.Clear()
            .Rows.Clear()
        End With

    End Sub

    '***************************************************************
    '   ｸﾞﾘｯﾄﾞ初期処理
    '***************************************************************
    Private Sub Grid_ADD(ByVal DA As 明細_F)

        ' The 支給金額 shown is the sum of the three amounts, not the stored value. Each row starts
        ' ticked (True in column 0). Hours and minutes are joined with a colon, formatted by
        ' skanma to widths 3 and 2, and amounts use kanma with width 9.
        DA.支給金額 = DA.定時金額 + DA.残業金額 + DA.手当金額
        With meidat
            .Rows.Add(
                    True,
                    skanma(DA.従業員NO, 3, 0),
                    Trim(DA.従業員名),
                    skanma(DA.定時時, 3, 0) & ":" & skanma(DA.定時分, 2, 0),
                    skanma(DA.残業時, 3, 0) & ":" & skanma(DA.残業分, 2, 0),
                    skanma(DA.出勤日数, 3, 0),
                    kanma(DA.定時金額, 9, 0),
                    kanma(DA.残業金額, 9, 0),
                    kanma(DA.手当金額, 9, 0),
                    kanma(DA.支給金額, 9, 0)
                 )

        End With

    End Sub
    '***************************************************************
    '   ｸﾞﾘｯﾄﾞ定義
    '***************************************************************
    Private Sub Grid_Set()
        ' Rebuilds the grid from nothing: one tick column followed by nine text columns, so grid
        ' column n+1 holds meisai(n). It runs before every listing and after printing, which also
        ' empties the rows.
        Dim icol As Integer = 0
        Dim ColCount As Integer = 8
        Dim IX As Integer

        '  初期クリア
        Call Grid_Clear()

        Try
            '   レイアウト
            With meidat
                .Font = New System.Drawing.Font("ＭＳ ゴシック", 10)
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AutoGenerateColumns = False
                .AllowUserToAddRows = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                .ColumnHeadersHeightSizeMode =
                   DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                .ColumnHeadersHeight() = 40
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With

            '   属性
            Dim meisai(ColCount) As DataGridViewTextBoxColumn
            Dim cbrole(1) As DataGridViewCheckBoxColumn

            cbrole(0) = New DataGridViewCheckBoxColumn
            With cbrole(0)
                .DataPropertyName = "印"
                .HeaderText = "印"
                .Width = 30
            End With

            meidat.Columns.Add(cbrole(0))
            icol = 0

            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "従業員NO"
                .HeaderText = "従業員NO"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 40
            End With

            '   従業員名 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "従業員名"
                .HeaderText = "従業員名"
                .Width = 160
            End With
            '   定時時間 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "定時時間"
                .HeaderText = "定時時間"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
            End With
            '   残業時間 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "残業時間"
                .HeaderText = "残業時間"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
            End With
            '   日数 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "日数"
                .HeaderText = "日数"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 50
            End With
            '   定時金額 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "定時金額"
                .HeaderText = "定時金額"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
            End With
            '   残業金額 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "残業金額"
                .HeaderText = "残業金額"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
            End With
            '   手当金額 項目
            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "手当金額"
                .HeaderText = "手当金額"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
            End With

            icol = icol + 1
            meisai(icol) = New DataGridViewTextBoxColumn
            With meisai(icol)
                .DataPropertyName = "支給金額"
                .HeaderText = "支給金額"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
            End With
            'すべてのデータを入力

            For IX = 0 To ColCount
                meidat.Columns.Add(meisai(IX))

                '読込み属性
                If IX <> 7 Then
                    ' Every text column except meisai(7), the 手当金額 column (grid column 8), is
                    ' read-only.
                    meisai(IX).ReadOnly = True
                End If

            Next

            ' Freezing column 2 also holds columns 0 and 1 in place, so the tick, number and name
            ' stay visible while scrolling sideways.
            meidat.Columns(2).Frozen = True

        Catch ex As Exception
            ' A failure while building is only reported, and the grid may be left with only part
            ' of its columns.
            MessageBox.Show(ex.ToString, "Grid_Setで例外発生")
        End Try
    End Sub

    '***************************************************************
    '   店マスタ一覧の表示
    '***************************************************************
    Private Function 店_Aditm() As Integer
        ' Fills Mise_LIst with every store in 店NO order as code:name, with the code sized to
        ' NCode.MaxLength, and counts them in MIse_One. Returns 1 when there are no stores or on
        ' error, so File_Open fails and the form closes when the store master is empty.
        Dim WM店 As 店_F
        Dim Dbname As String
        Dim DB As MDBDB_F
        Dim Cmd As OleDbCommand
        Dim Con As OleDbConnection
        Dim DR As OleDbDataReader
        Dim SqlSt As String

        店_Aditm = 0
        Access_JetSET(DB)

        Me.Cursor = Cursors.WaitCursor

        MIse_One = 0
        ''   作業場所の初期化
        With Mise_LIst
            .Items.Clear()

            Dbname = "店マスタ"

            SqlSt = " SELECT * "
            SqlSt = SqlSt & " FROM " & Dbname
            SqlSt = SqlSt & " ORDER BY 店NO "

            Try
                Con = New OleDbConnection(DB.MDB_DBConection)
                Cmd = New OleDbCommand(SqlSt, Con)
                Cmd.CommandTimeout = 0

                Con.Open()
                DR = Cmd.ExecuteReader()

                店_Aditm = 1

                ' The result is 1 before the loop and becomes 0 on the first row, so an empty
                ' table reports failure.
                Do While DR.Read()
                    店_Aditm = 0
                    Call 店_Copy(WM店, DR)
                    MIse_One = MIse_One + 1

                    .Items.Add(skanma(WM店.店NO, NCode.MaxLength, 0) & ":" & Trim(WM店.店名))
                Loop

                DR.Close()
                Con.Close()

                With Cmd
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                Cmd = Nothing


                If .Items.Count > 0 Then
                    ' Setting -1 before 0 makes the selection change even when index 0 was already
                    ' selected.
                    .SelectedIndex = -1
                    .SelectedIndex = 0
                End If

                WM店.ER_String = ""

            Catch ex As Exception
                店_Aditm = 1
                WM店.ER_String = ex.Message
                MessageBox.Show(WM店.ER_String, "メッセージ")
            End Try
        End With

        Me.Cursor = Cursors.Default
        ' With exactly one store, WM店 still holds that row after the loop, so it is shown
        ' directly.
        If MIse_One = 1 Then
            Mise_Disp(WM店)
        End If

    End Function

    '***************************************************************
    '   給与DBの抽出ルーチン
    '***************************************************************
    Private Function 明細_Disp(ByVal DA As 明細_F) As Integer
        ' Lists one store's records for the month. It clears the money boxes, rebuilds the grid,
        ' and reads 明細マスタ joined to the store and employee masters. It adds one ticked row per
        ' record while summing the total and the bill and coin counts over all rows, and returns 0
        ' when at least one row was read, 99 when none matched, and 1 on error.
        Dim WM明細 As 明細_F
        Dim WM金種 As 金種_F
        Dim WM給与 As 給与_F
        Dim DB As MDBDB_F
        Dim wkTotal As Long = 0
        Dim ResEndS As 金種_F

        明細_Disp = 0

        Call Access_JetSET(DB)

        Money_Clear()
        Grid_Set()

        '   DB 処理

        Dim Cmd As OleDbCommand
        Dim Con As OleDbConnection
        Dim DR As OleDbDataReader
        Dim SqlSt As String

        WM明細 = DA
        Call 金種_Clear(WM金種)
        Call 金種_Clear(ResEndS)

        Dim db_selectname As String = "明細マスタ"

        SqlSt = "SELECT MEI.* "
        SqlSt = SqlSt & ",JYU.従業員名"
        SqlSt = SqlSt & ",MIS.店名"
        ' LEFT JOINs keep detail records even when the store or employee master has no match; the
        ' names are then left as 明細_Copy set them.
        SqlSt = SqlSt & " FROM (" & db_selectname & " AS MEI"
        SqlSt = SqlSt & " LEFT JOIN 店マスタ AS MIS"
        SqlSt = SqlSt & " ON MEI.店NO = MIS.店NO )"
        SqlSt = SqlSt & " LEFT JOIN 従業員マスタ AS JYU"
        SqlSt = SqlSt & " ON MEI.店NO = JYU.店NO"
        SqlSt = SqlSt & " AND MEI.従業員NO = JYU.従業員NO"

        SqlSt = SqlSt & " WHERE MEI.店NO = ?"
        SqlSt = SqlSt & " AND MEI.年月 = ?"
        ' Only 補助NO 0 records that have some days or some amount are listed; months where all of
        ' these are zero are left out.
        SqlSt = SqlSt & " AND MEI.補助NO = " & 0
        SqlSt = SqlSt & " AND (MEI.出勤日数 <> " & 0
        SqlSt = SqlSt & " OR MEI.定時金額 <> " & 0
        SqlSt = SqlSt & " OR MEI.残業金額 <> " & 0
        SqlSt = SqlSt & " OR MEI.手当金額 <> " & 0
        SqlSt = SqlSt & ")"

        SqlSt = SqlSt & " ORDER BY MEI.従業員NO"


        Try
            Con = New OleDbConnection(DB.MDB_DBConection)
            Cmd = New OleDbCommand(SqlSt, Con)
            ' Parameters are added in the order of the ? marks: 店NO, then 年月.
            Cmd.Parameters.AddWithValue("@店NO", WM明細.店NO)
            Cmd.Parameters.AddWithValue("@年月", Trim(WM明細.年月))
            Cmd.CommandTimeout = 0

            Con.Open()

            DR = Cmd.ExecuteReader()

            明細_Disp = 99

            Do While DR.Read()
                明細_Disp = 0

                Call 明細_Copy(WM明細, DR)

                ' A LEFT JOIN with no match yields DBNull, which is skipped here.
                If Not IsDBNull(DR("従業員名")) Then
                    WM明細.従業員名 = DR("従業員名")
                End If
                If Not IsDBNull(DR("店名")) Then
                    WM明細.店名 = DR("店名")
                End If
                Call Grid_ADD(WM明細)

                ' The running total is redrawn for each row, so after the loop Total shows the sum
                ' over all listed rows.
                wkTotal = wkTotal + WM明細.支給金額

                With Total
                    .Text = kanma(wkTotal, .MaxLength, 0)
                End With

                ' Each row's breakdown is added into ResEndS, and Money_Writ shows the running
                ' counts, so the boxes end with the counts for the whole list.
                Call Money_Set(WM金種, WM明細.支給金額)
                Call Money_ADD(ResEndS, WM金種)
                Call 明細TO給与Copy(WM給与, WM明細)
                Call Money_Writ(WM給与, ResEndS)

                WM給与.合計額 = wkTotal

            Loop

            DR.Close()
            Con.Close()

            With Cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With
            Cmd = Nothing

            DA.ER_String = ""

        Catch ex As Exception
            If DR IsNot Nothing Then DR.Close()
            If Con IsNot Nothing Then Con.Close()
            明細_Disp = 1                                    ' エラー時の処理
            DA.ER_String = ex.Message                           '/* エラーメッセージ */
            MessageBox.Show(DA.ER_String, "メッセージ")
        End Try
        With meidat
            .Visible = True
        End With
    End Function
    '***************************************************************
    '   給与DBの抽出ルーチン
    '***************************************************************
    Private Function 明細_PDisp(ByVal DA As 明細_F, ByVal ActNO As Integer) As Integer
        ' Recounts from the ticked rows only. For each row whose column 0 is True, it reads that
        ' employee's record for the store and month again and adds it to the total and the bill
        ' and coin counts; with ActNO 1 it also inserts a 給与 record for printing, while ActNO 0
        ' only refreshes Total and the boxes. Returns 0 when no row is ticked or every ticked row
        ' succeeds, and 99 when a ticked row's query finds nothing; the first nonzero result stops
        ' the scan.
        Dim WM明細 As 明細_F
        Dim WM金種 As 金種_F
        Dim WM給与 As 給与_F
        Dim DB As MDBDB_F
        Dim WMst As String = ""
        Dim wkTotal As Long = 0
        Dim IX As Integer = 0
        Dim ResEndS As 金種_F

        明細_PDisp = 0

        Call Access_JetSET(DB)

        ' With ActNO 1 the 給与一覧 work table is emptied first when it holds rows, so each print only
        ' sees the records of this run. If it cannot be emptied, nothing is printed.
        Dim pdbname As String = "給与一覧"

        '   ディレクトリ内の存在ファイル名のサーチ
        If KyuP00_Max(pdbname) > 0 And ActNO = 1 Then
            明細_PDisp = KyuP00_UPDEL(pdbname)
            If 明細_PDisp <> 0 Then Exit Function
        End If

        Money_Clear()

        Call 明細_Clear(WM明細, 0)

        '   DB 処理
        Dim Cmd As OleDbCommand
        Dim Con As OleDbConnection
        Dim DR As OleDbDataReader
        Dim SqlSt As String

        Call 金種_Clear(WM金種)
        Call 金種_Clear(ResEndS)

        With meidat
            For IX = 0 To .RowCount - 1
                If .Item(0, IX).Value = True Then

                    WM明細 = DA
                    ' The employee number comes from grid column 1; when it is not numeric, the
                    ' number carried in DA is used as it is.
                    If IsNumeric(.Item(1, IX).Value) Then
                        WM明細.従業員NO = .Item(1, IX).Value
                    End If
                    Dim db_selectname As String = "明細マスタ"

                    SqlSt = "SELECT MEI.* "
                    SqlSt = SqlSt & ",JYU.従業員名"
                    SqlSt = SqlSt & ",MIS.店名"
                    SqlSt = SqlSt & " FROM (" & db_selectname & " AS MEI"
                    SqlSt = SqlSt & " LEFT JOIN 店マスタ AS MIS"
                    SqlSt = SqlSt & " ON MEI.店NO = MIS.店NO )"
                    SqlSt = SqlSt & " LEFT JOIN 従業員マスタ AS JYU"
                    SqlSt = SqlSt & " ON MEI.店NO = JYU.店NO"
                    SqlSt = SqlSt & " AND MEI.従業員NO = JYU.従業員NO"

                    SqlSt = SqlSt & " WHERE MEI.店NO = ?"
                    SqlSt = SqlSt & " AND MEI.従業員NO = ?"
                    SqlSt = SqlSt & " AND MEI.年月 = ?"
                    SqlSt = SqlSt & " AND MEI.補助NO = " & 0
                    SqlSt = SqlSt & " AND (MEI.出勤日数 <> " & 0
                    SqlSt = SqlSt & " OR MEI.定時金額 <> " & 0
                    SqlSt = SqlSt & " OR MEI.残業金額 <> " & 0
                    SqlSt = SqlSt & " OR MEI.手当金額 <> " & 0
                    SqlSt = SqlSt & ")"

                    SqlSt = SqlSt & " ORDER BY MEI.従業員NO"

                    WMst = ""

                    Try
                        Con = New OleDbConnection(DB.MDB_DBConection)
                        Cmd = New OleDbCommand(SqlSt, Con)
                        Cmd.Parameters.AddWithValue("@店NO", WM明細.店NO)
                        Cmd.Parameters.AddWithValue("@従業員NO", WM明細.従業員NO)
                        Cmd.Parameters.AddWithValue("@年月", Trim(WM明細.年月))
                        Cmd.CommandTimeout = 0

                        Con.Open()

                        DR = Cmd.ExecuteReader()
                        明細_PDisp = 99

                        Do While DR.Read()
                            明細_PDisp = 0

                            Call 明細_Copy(WM明細, DR)

                            If Not IsDBNull(DR("従業員名")) Then
                                WM明細.従業員名 = DR("従業員名")
                            End If
                            If Not IsDBNull(DR("店名")) Then
                                WM明細.店名 = DR("店名")
                            End If

                            wkTotal = wkTotal + WM明細.支給金額

                            With Total
                                .Text = kanma(wkTotal, .MaxLength, 0)
                            End With

                            Call Money_Set(WM金種, WM明細.支給金額)
                            Call Money_ADD(ResEndS, WM金種)
                            Call 明細TO給与Copy(WM給与, WM明細)
                            Call Money_Writ(WM給与, ResEndS)

                            WM給与.合計額 = wkTotal

                            ' Only ActNO 1 writes to the work table. A nonzero insert result ends
                            ' this row's reading loop and, through the check after the Try, the
                            ' row scan.
                            If ActNO = 1 Then
                                明細_PDisp = 給与_GPINS(WMst, WM給与)
                            Else
                                明細_PDisp = 0
                            End If

                            If 明細_PDisp <> 0 Then
                                MessageBox.Show(WM給与.ER_String, "メッセージ")
                                Exit Do
                            End If

                        Loop

                        DR.Close()
                        Con.Close()

                        With Cmd
                            .Connection = Nothing
                            .Transaction = Nothing
                        End With
                        Cmd = Nothing

                        DA.ER_String = ""

                    Catch ex As Exception
                        If DR IsNot Nothing Then DR.Close()
                        If Con IsNot Nothing Then Con.Close()
                        明細_PDisp = 1                                    ' エラー時の処理
                        DA.ER_String = ex.Message                           '/* エラーメッセージ */
                        MessageBox.Show(DA.ER_String, "メッセージ")
                    End Try
                End If

                ' An unticked row leaves the result unchanged, so only a failing ticked row stops
                ' the scan.
                If 明細_PDisp <> 0 Then
                    Exit For
                End If

            Next
        End With
        With meidat
            .Visible = True
        End With
    End Function

    '***************************************************************
    '   給与DBの抽出ルーチン
    '***************************************************************
    Private Function File_Open() As Integer
        ' Checks the store, employee and detail tables in that order through the KyuH001, KyuH002
        ' and KyuD001 open routines, filling the store list right after the store check succeeds.
        ' The first nonzero result stops the sequence and is returned.
        Dim IX As Integer = 0
        Dim SqlSt As String = ""

        File_Open = 0

        '   マスタファイルの確認（１０件ＤＢ存在の確認）
        For IX = 0 To 2
            Select Case IX
                Case 0 ' 店マスタ
                    File_Open = KyuH001_Open(SqlSt, 0)
                    If File_Open = 0 Then
                        File_Open = 店_Aditm()
                    End If
                Case 1 ' 従業員
                    File_Open = KyuH002_Open(SqlSt, 0)

                    ' 明細マスタ
                Case 2
                    File_Open = KyuD001_Open(SqlSt, 0)
            End Select

            If File_Open <> 0 Then
                Exit For
            End If

        Next

    End Function
    '***************************************************************
    '   仮給与一覧DBの抽出ルーチン
    '***************************************************************
    Private Function File_POpen() As Integer
        ' Only the first pass does work, running KyuP001_Open for the work table; the second pass
        ' leaves the result unchanged.
        Dim IX As Integer = 0
        Dim SqlSt As String = ""

        File_POpen = 0

        '   マスタファイルの確認（１０件ＤＢ存在の確認）
        For IX = 0 To 1
            Select Case IX
                '   給与一時ファイル
                Case 0
                    File_POpen = KyuP001_Open(SqlSt, 0)
            End Select

            If File_POpen <> 0 Then
                Exit For
            End If

        Next

    End Function
    '***************************************************************
    '   フォーム起動処理
    '***************************************************************
    Private Sub Form003_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Runs after Load, once the form is on screen. It opens the masters and the work table,
        ' then restores the cursor that Load left as WaitCursor.
        Dim stRTN As Integer = 0
        Dim IX As Integer = 0

        For IX = 0 To 1
            Select Case IX
                'ファイルOPEN
                Case 0
                    ' A nonzero result from either step closes the form before the user can act.
                    stRTN = File_Open()
                    '  仮給与一覧OPEN
                Case 1
                    stRTN = File_POpen()
            End Select

            If stRTN <> 0 Then
                Exit For
            End If
        Next

        Me.Cursor = Cursors.Default

        If stRTN = 0 Then
            ' On Error Resume Next keeps a failed Focus call from raising an error here.
            On Error Resume Next   ' エラーが発生してもここで処理中断せず次の行へ
            ActTuki.Focus()        ' 処理年月にフォーカスセットする。
        Else
            Me.Close()
        End If


    End Sub
    '***************************************************************
    '   フォームロード 関数
    '***************************************************************
    Private Sub Form003_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resets the flags, applies LibMain.Form_Set, sets tab order and empty fields, hides the
        ' store list, enables the buttons and builds the empty grid. The wait cursor stays on
        ' until Form003_Shown finishes the database checks.
        Dim IX As Integer = 0

        '   各種の初期設定
        For IX = 0 To setting.Length - 1
            ' setting(5) has six elements, 0 through 5.
            setting(IX) = 0
        Next
        Active_chk = 0
        ACT_Mode = True

        '   コントロールの背景色の設定
        Call LibMain.Form_Set(Me, 2.0!)

        '   初期属性の設定
        Call Text_Act()

        '   店の選択
        Call LIst_VB(0)

        '   ボタンの制御
        Call Button_VB(True)

        ' ｸﾞﾘｯﾄﾞの設定

        Call Grid_Set()

        Me.Cursor = Cursors.WaitCursor

    End Sub

    '***************************************************************
    '   終了ボタン
    '***************************************************************
    Private Sub EndButton_MouseDown(sender As Object, e As MouseEventArgs) Handles EndButton.MouseDown
        ' Turning off CausesValidation on the press, before focus moves, keeps the focused box's
        ' validation from blocking the close.
        With EndButton
            .CausesValidation = False
        End With
    End Sub
    Private Sub EndButton_Click(sender As Object, e As EventArgs) Handles EndButton.Click
        Me.Close()
    End Sub
    '***************************************************************
    '   確定ボタン
    '***************************************************************
    Private Sub OKButton_MouseDown(sender As Object, e As MouseEventArgs) Handles OKButton.MouseDown
        ' Prints the ticked rows. It checks the screen input and asks for confirmation, with No as
        ' the default, then fills 給与一覧 through 明細_PDisp mode 1 and prints it with the 給与一覧 report.
        ' Only full success clears the store, money boxes and grid, and the month is kept. Because
        ' this runs on MouseDown, keyboard activation of the button, which raises Click, does not
        ' print.
        Dim IX As Integer = 0
        Dim BTN As Integer = 0
        Dim WorkData As 明細_F
        Dim WK_KEY As Integer = 0

        Dim PrintDB As String = "給与一覧"
        Dim PrintRPT As String = "\給与一覧.rpt"

        If Inp_MChk(WorkData) <> 0 Then
            Exit Sub
        End If

        PrintDB = "給与一覧"
        BTN = MsgBox("[印刷]しますか。", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "確認")
        If BTN = vbYes Then
            Me.Cursor = Cursors.WaitCursor
            Call Button_VB(False)
            ' Only passes 0 and 1 do work. A nonzero value from the fill skips printing, and
            ' WK_KEY from pass 1 carries through pass 2.
            For IX = 0 To 2
                Select Case IX
                    '   印刷の処理
                    Case 0
                        WK_KEY = 明細_PDisp(WorkData, 1)
                        '   
                    Case 1
                        WK_KEY = Print_Out(PrintDB, PrintRPT)

                End Select

                If WK_KEY <> 0 Then
                    Exit For
                End If

            Next
            If WK_KEY = 0 Then
                Call Text_Clear(1)
                Call Money_Clear()
                Call Grid_Set()
            End If
            Me.Cursor = Cursors.Default
            Call Button_VB(True)
        End If
        On Error Resume Next   ' エラーが発生してもここで処理中断せず次の行へ
        NCode.Focus()          ' 店NOにフォーカスセットする。
    End Sub
    '***************************************************************
    '   会社名ＬＩＳＴクリック
    '***************************************************************

    Private Sub Mise_LIst_GotFocus(sender As Object, e As EventArgs) Handles Mise_LIst.GotFocus
        setting(0) = 1
    End Sub

    Private Sub Mise_LIst_MouseDown(sender As Object, e As MouseEventArgs) Handles Mise_LIst.MouseDown
        setting(0) = 1
    End Sub

    ''' <summary>
    ''' Acts only when setting(0) shows the list was focused or pressed. It takes the part before
    ''' the first colon of the chosen item as the store number, then runs the same chain as Enter in
    ''' the code box: 店_Input, Inp_MChk, 明細_Disp.
    ''' </summary>
    Private Sub Mise_LIst_Click(sender As Object, e As EventArgs) Handles Mise_LIst.Click

        Dim IX As Integer = 0
        Dim strNUM() As String
        Dim WorkMise As 店_F
        Dim WorkData As 明細_F
        Dim WK_KEY As Integer = 0

        If setting(0) = 0 Then
            Exit Sub
        End If

        With Mise_LIst
            ' Items have the code:name form built by 店_Aditm.
            strNUM = Split(.SelectedItem, ":", -1, CompareMethod.Text)
        End With

        WK_KEY = 1
        WorkMise.店NO = 0
        ' From here to the end of the procedure, runtime errors are skipped and the next statement
        ' runs.
        On Error Resume Next   ' エラーが発生してもここで処理中断せず次の行へ
        IX = UBound(strNUM)

        If IX >= 0 Then
            If IsNumeric(strNUM(0)) Then
                WorkMise.店NO = Val(strNUM(0))
            End If
        End If
        If WorkMise.店NO <> 0 Then
            WK_KEY = 店_Input(WorkMise)
        End If
        If WK_KEY = 0 Then
            ' 店_Input has already written the store code back into NCode through Mise_Disp, so
            ' Inp_MChk, which clears WorkData and reads the box, finds a valid code.
            WorkData.店NO = WorkMise.店NO
            WK_KEY = Inp_MChk(WorkData)
            If WK_KEY = 0 Then
                WK_KEY = 明細_Disp(WorkData)
            End If
        Else
            WK_KEY = 1
        End If

        Call LIst_VB(0)

        If WK_KEY = 0 Then
            ' A 0 result means 明細_Disp read at least one row, so row 0 exists; the cursor goes to
            ' its column 7.
            meidat.CurrentCell = meidat(7, 0)
            meidat.Focus()
        Else
            If WK_KEY = 99 Then
                MsgBox("入力情報は、ありませんでした。", MsgBoxStyle.Exclamation, "メッセージ")
            End If

            NCode.Focus()
        End If

        setting(0) = 0
    End Sub

    Private Sub Mise_LIst_LostFocus(sender As Object, e As EventArgs) Handles Mise_LIst.LostFocus
        setting(0) = 0
    End Sub
    '***************************************************************
    '   会社名クリリック
    '***************************************************************

    Private Sub LBLA_Click(sender As Object, e As EventArgs) Handles LBLA.Click

        ' Clicking the label toggles the store list. When the list is shown it gets focus, which
        ' sets setting(0) so that a click on an item is acted on.
        If Mise_LIst.Visible = False Then
            Call LIst_VB(1)
            Mise_LIst.Focus()
        Else
            Call LIst_VB(0)
        End If

    End Sub

    '***************************************************************
    '   会社コード入力時の処置
    '***************************************************************
    Private Sub NCode_Enter(sender As Object, e As EventArgs) Handles NCode.Enter

        '   テキストの選択
        With NCode
            ' Selects the whole code so typing replaces it.
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With

    End Sub
    ' A changed store or month empties the list and the sums, so rows listed for one store and
    ' month are never printed under another; Enter lists them again.
    Private Sub NCode_TextChanged(sender As Object, e As EventArgs) Handles NCode.TextChanged, ActTuki.TextChanged
        Call Grid_Set()
        Call Money_Clear()
    End Sub
    Private Sub NCode_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles NCode.PreviewKeyDown

        ' Enter or Tab in the code box hides the store list, reads the code with kanmanukiL, loads
        ' the store and lists its records. An empty box leaves 店NO at 0, which 店_Input rejects. Up
        ' moves to the month box.
        Dim WorkMise As 店_F
        Dim WorkData As 明細_F
        Dim WK_KEY As Integer = 0

        ' Enterキーが押されたときの処理
        If (e.KeyData = Keys.Enter) Or (e.KeyData = Keys.Tab) Then
            Call LIst_VB(0)
            With NCode
                WorkMise.店NO = 0
                If Len(Trim(.Text)) > 0 Then
                    WorkMise.店NO = kanmanukiL(.Text)
                End If
                ' 店_Input empties NCode, so the code was read into WorkMise first; it is written
                ' back below when the store is found.
                WK_KEY = 店_Input(WorkMise)        ' 更新対象を検索
                If WK_KEY = 0 Then
                    .Text = skanma(WorkMise.店NO, .MaxLength, 0)
                    ' Marking the key as an input key keeps it from being handled as a dialog key,
                    ' so Tab does not also move focus by itself; focus is set explicitly below.
                    e.IsInputKey = True
                    WorkData.店NO = WorkMise.店NO
                    WK_KEY = Inp_MChk(WorkData)
                    If WK_KEY = 0 Then
                        WK_KEY = 明細_Disp(WorkData)
                    End If
                Else
                    WK_KEY = 1
                End If

                If WK_KEY = 0 Then
                    meidat.CurrentCell = meidat(7, 0)
                    meidat.Focus()
                Else
                    ' 99 from 明細_Disp means the store exists but has no records for the month.
                    If WK_KEY = 99 Then
                        MsgBox("入力情報は、ありませんでした。", MsgBoxStyle.Exclamation, "メッセージ")
                    End If

                    .Focus()
                End If
            End With
        End If
        If (e.KeyData = Keys.Up) Then
            ActTuki.Focus()
        End If
    End Sub
    '***************************************************************
    '   処理年月の処置
    '***************************************************************
    Private Sub ActTuki_Enter(sender As Object, e As EventArgs) Handles ActTuki.Enter
        '   テキストの選択
        With ActTuki
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub
    Private Sub ActTuki_Leave(sender As Object, e As EventArgs) Handles ActTuki.Leave

    End Sub
    Private Sub ActTuki_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles ActTuki.PreviewKeyDown

        ' Enter or Tab in the month box rewrites the text as yyyy/MM and checks the year. If the
        ' month is valid and the store list holds exactly one store, the records are listed at
        ' once; otherwise focus moves to the store code.
        Dim IX As Integer = 0
        Dim WrkString As Object
        Dim WorkData As 明細_F
        Dim WK_KEY As Integer = 0

        Call 明細_Clear(WorkData, 0)

        If (e.KeyData = Keys.Enter) Or (e.KeyData = Keys.Tab) Then
            With ActTuki
                If Len(Trim(.Text)) > 0 Then
                    .Text = Sura_NUki(Trim(.Text))
                    ' Here 01 is appended with no separator after Sura_NUki has been applied,
                    ' unlike the /01 form that Inp_MChk uses.
                    WrkString = strDate(Trim(.Text) & "01")
                    If Len(Trim(WrkString)) > 0 Then
                        WorkData.開始Date = Format(strDate(WrkString), "yyyy/MM/dd")
                        .Text = Format(WorkData.開始Date, "yyyy/MM")
                    End If
                End If
                ' The year must exceed 1950 to set 年月 here, while Inp_MChk accepts 1950 itself.
                If Val(Format(WorkData.開始Date, "yyyy")) > 1950 Then
                    WorkData.年月 = Format(WorkData.開始Date, "yyyyMM")
                End If

                IX = Val(Microsoft.VisualBasic.Left(WorkData.年月, 4))
                If IX < 1950 Then
                    MsgBox("処理 年月を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                    WK_KEY = 1
                    .Focus()
                End If

            End With

            If WK_KEY = 0 Then
                If MIse_One = 1 Then
                    ' Inp_MChk clears WorkData and reads both boxes again; the work above only
                    ' rewrites the month text and checks it.
                    WK_KEY = Inp_MChk(WorkData)
                    If WK_KEY = 0 Then
                        WK_KEY = 明細_Disp(WorkData)
                    End If
                Else
                    NCode.Focus()
                End If
            Else
                ActTuki.Focus()
            End If

            Call LIst_VB(0)
        End If
    End Sub
    '***************************************************************
    '   gridクリック
    '***************************************************************
    Private Sub meidat_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles meidat.CellContentClick
        ' A click on a tick cell commits it and recounts the ticked rows with 明細_PDisp mode 0,
        ' updating Total and the count boxes. Clicks on other columns only clear the row's error
        ' text. Invalid store or month input stops the handler first.
        Dim WorkData As 明細_F
        Dim WK_KEY As Integer = 0

        If Inp_MChk(WorkData) <> 0 Then
            Exit Sub
        End If

        meidat.Rows(e.RowIndex).ErrorText = String.Empty

        With Me.meidat
            If Len(Trim(.CurrentCell.Value)) > 0 Then

                Select Case e.ColumnIndex
                    ' 印
                    Case 0
                        .CommitEdit(DataGridViewDataErrorContexts.Commit)
                        WK_KEY = 明細_PDisp(WorkData, 0)
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Commits a tick-box change as soon as it is made, so the cell Value read by 明細_PDisp already
    ''' holds the new state instead of waiting until the cell loses focus.
    ''' </summary>
    Private Sub meidat_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles meidat.CurrentCellDirtyStateChanged
        If meidat.CurrentCellAddress.X = 0 AndAlso meidat.IsCurrentCellDirty Then
            meidat.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    Private Sub IN_Button_MouseDown(sender As Object, e As MouseEventArgs) Handles IN_Button.MouseDown
        ' Flips ACT_Mode and its color, sets every row's tick to the new value, then recounts.
        ' With every row ticked the boxes show the full total; with none ticked they stay blank.
        ' The rows change before the input check, so they flip even when that check fails.
        Dim WorkData As 明細_F
        Dim WK_KEY As Integer = 0
        With IN_Button
            If ACT_Mode = False Then
                ACT_Mode = True
                .BackColor = Color.MediumOrchid
            Else
                ACT_Mode = False
                .BackColor = Color.DarkTurquoise
            End If
            ' Refresh repaints the new color at once.
            .Refresh()
        End With
        Call 印_Clear(ACT_Mode)
        If Inp_MChk(WorkData) <> 0 Then
            Exit Sub
        End If
        WK_KEY = 明細_PDisp(WorkData, 0)
    End Sub

End Class
