''' <summary>
''' Maintains the 店マスタ shop table through OleDb: a grid lists every shop, and a movable panel
''' (PanelFrame) edits one shop's number, name and closing day. ACT_NO is the mode shared by all
''' handlers: 0 registers, 1 modifies and 2 deletes. The New button, grid clicks, the delete
''' checkbox and Lice_Chk set it, while 店_Input, Data_Act and BTN_TXT read it. On first Shown,
''' File_Open opens the database, applies the shop limit and fills the grid, and the next free
''' number is offered. OK runs Inp_Chk, then Data_Act, then reloads the grid and rechecks the limit.
''' </summary>
Public Class Formm01

    ''' <summary>
    ''' Set to 1 at the end of the first Shown, so the database is opened only once per Load.
    ''' </summary>
    Dim Active_chk As Integer = 0
    ''' <summary>
    ''' Current mode: 0 register, 1 modify, 2 delete. Any other value is shown as register by
    ''' BTN_TXT.
    ''' </summary>
    Dim ACT_NO As Integer = 0
    ''' <summary>
    ''' Set to 1 while a text box's PreviewKeyDown handles Enter or Tab, and reset to 0 on every key
    ''' and focus change.
    ''' </summary>
    Dim EnKey_Chk As Integer = 0

    ''' <summary>
    ''' Mouse position inside PanelFrame when the left button went down; the drag handlers measure
    ''' movement from it.
    ''' </summary>
    Dim startX As Integer = 0
    Dim StartY As Integer = 0


    ' ************************************************
    ' KEY_READ
    ' ************************************************
    Private Function Lice_Chk() As Integer
        Dim wTblName As String
        Dim WHERE_STR As String
        Dim MAX_CNT As Long
        Dim Err_Modify As Integer
        wTblName = "店マスタ"
        WHERE_STR = ""
        MAX_CNT = 0
        Err_Modify = 0
        ' Called from File_Open, after a grid delete and after every OK, so the New button always
        ' follows the table's current state.
        MAX_CNT = CallaNoDB00.KyuD000_Max(wTblName)
        ' When KyuD000_Max reports a value above zero and VALMEDEX_KEY is not 999, new shops are
        ' blocked. VALMEDEX_OVER is set, the New button is disabled and the mode is forced to modify
        ' (ACT_NO 1). Any other case restores register mode. The result is always 0.
        If MAX_CNT > 0 And FormSrv.VALMEDEX_KEY <> 999 Then
            FormSrv.VALMEDEX_OVER = 1
            ACT_NO = 1
            With NewButton
                .Enabled = False
                .BackColor = Color.DarkOrange
            End With
        Else
            FormSrv.VALMEDEX_OVER = 0
            ACT_NO = 0
            With NewButton
                .Enabled = True
                .BackColor = Color.Aqua
            End With
        End If
        Return Err_Modify
    End Function


    ''' <summary>
    ''' Opens the help for this form.
    ''' </summary>
    Private Sub ManuButton_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles ManuButton.Click
        HelpBas.HELP_Read(Me)
    End Sub

    ''' <summary>
    ''' Maps a mode number to the caption on OKButton and the colour and caption of LBACT. For
    ''' example, 1 gives 修 正 on green and 2 gives 削 除 on red. 0 or any other value gives 登 録 on
    ''' aqua.
    ''' </summary>
    Private Sub BTN_TXT(ByVal actno As Integer)
        Dim MODE As String = ""
        Dim btncolor As Color
        btncolor = Nothing

        Select Case actno
            Case 1
                MODE = "修 正"
                btncolor = Color.MediumSpringGreen
            Case 2
                MODE = "削 除"
                btncolor = Color.Red
            Case Else
                btncolor = Color.Aqua
                MODE = "登 録"
        End Select
        OKButton.Text = MODE
        With LBACT
            .BackColor = btncolor
            .Text = MODE
        End With

    End Sub
    ''' <summary>
    ''' Shows or hides the entry panel. Showing it also centres it on the form, e.g. form height 600
    ''' and panel height 200 give Top 200, and brings it above the grid.
    ''' </summary>
    Private Sub Panel_VB(ByVal mode As Boolean)
        Dim ALLframe As Panel
        ALLframe = Me.PanelFrame

        With ALLframe
            .Visible = mode
            If mode = True Then
                .Top = (Me.Height / 2) - (.Height / 2)
                .Left = (Me.Width / 2) - (.Width / 2)
                .BringToFront()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Disables OK, clear and end together while OKButton_MouseDown works on the database, and
    ''' re-enables them afterwards.
    ''' </summary>
    Private Sub Button_VB(ByVal mode As Boolean)
        OKButton.Enabled = mode
        ClsButton.Enabled = mode
        EndButton.Enabled = mode
    End Sub

    ''' <summary>
    ''' Looks up DA.店NO and sets the result by mode. In register mode, a found row is a duplicate
    ''' (99) and a missing row is fine (0). In other modes, a found row is copied into DA and
    ''' returned as 0, and a missing row gives 999 after a message. A zero number returns 1 without
    ''' a query, and an exception returns 1 with the text in DA.ER_String.
    ''' </summary>
    Private Function 店_Input(ByRef DA As CallaNoType.店_F, _
                      ByVal Sno As Integer) As Integer
        ' *******************************************************************************
        '　　機能：店マスタ内容表示処理サブルーチン
        '　　戻値：Integer     =  0 : 正常終了
        '　　　　　                1 : 異常終了
        '　　　　　               99 : 店No重複
        '    変数  ：店_F         DA     : 店マスタ構造体
        '            Integer      Sno    : 処理区分 ※0..先頭項目表示
        '                                          　2..未表示
        ' *******************************************************************************
        Dim scmBB As FormSrv.MDBDB_F
        Dim DB_店 As CallaNoType.店_F
        Dim Cnct As System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim Rs As System.Data.OleDb.OleDbDataReader
        Dim sql As String
        Dim wTblName As String
        Dim Err_Modify As Integer = 0


        '接続文字列取得
        FormSrv.Access_JetSET(scmBB)


        ' Starts as failure, so the zero-number early return below reports 1.
        Err_Modify = 1

        CallaNoClear.店_Clear(DB_店)

        DB_店 = DA

        ' Outside register mode, name and closing day are blanked first (Text_Clear(1) keeps
        ' Tcode), so a failed lookup leaves no stale shop on screen.
        If ACT_NO <> 0 Then
            Call Text_Clear(1)
        End If

        ' --- KEY CHEK ---
        If DB_店.店NO = 0 Then
            Return Err_Modify
        End If

        wTblName = "店マスタ"

        sql = " SELECT * "
        sql = sql & " FROM " & wTblName
        ' The number is written straight into the WHERE text as a numeric literal.
        sql = sql & " WHERE 店NO = " & DB_店.店NO

        Try
            'DB接続
            Cnct = New System.Data.OleDb.OleDbConnection(scmBB.MDB_DBConection)

            'コマンドオブジェクトの生成
            cmd = New System.Data.OleDb.OleDbCommand(sql, Cnct)
            ' 0 lets the command wait without a time limit.
            cmd.CommandTimeout = 0

            'sqlを実行
            Cnct.Open()
            '検索実行
            Rs = cmd.ExecuteReader()


            If Rs.Read() Then
                ' The stored row is copied into DA even in register mode, before the duplicate
                ' message.
                CallaNoCopy.店_Copy(DA, Rs)
                If ACT_NO = 0 Then
                    MsgBox("店NO登録済みです。", MsgBoxStyle.Exclamation, "メッセージ")
                    Err_Modify = 99
                Else
                    ' Tcode_PreviewKeyDown passes 0, so the found shop is shown on the panel.
                    If Sno = 0 Then
                        '画面表示
                        Call Data_Disp(DA)
                    End If
                    Err_Modify = 0
                End If
            Else
                If ACT_NO <> 0 Then
                    MsgBox("店NO未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
                    Err_Modify = 999
                End If
                If ACT_NO = 0 Then
                    Err_Modify = 0
                End If
            End If
            Rs.Close()
            'DB切断
            Cnct.Close()

            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With

            ' Cleared on success, so the field only ever holds the message of a failed query.
            DA.ER_String = ""

        Catch ex As Exception
            If Rs IsNot Nothing Then Rs.Close()
            If Cnct IsNot Nothing Then Cnct.Close()
            'SQL実行時にExceptionが発生
            Err_Modify = 1
            DA.ER_String = ex.Message
        End Try

        Return Err_Modify
    End Function

    ''' <summary>
    ''' Writes a shop record into the panel's three boxes. The number is formatted by LibMain.skanma
    ''' to Tcode's MaxLength.
    ''' </summary>
    Private Sub Data_Disp(ByVal DA As CallaNoType.店_F)
        '' ** 店_F：店NO **
        With Tcode
            .Text = LibMain.skanma(DA.店NO, .MaxLength, 0)
        End With
        '' ** 店_F ：店名 **
        With TName
            .Text = Trim(DA.店名)
        End With
        '' ** 店_F ：締日 **
        With TSthi
            .Text = Trim(DA.締日)
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds DA from the panel boxes after clearing it. A non-numeric number or a blank closing
    ''' day leaves that field at its cleared value. The closing day is normalised by
    ''' LibMain.Shime_Input.
    ''' </summary>
    Private Sub Data_Copy(ByRef DA As CallaNoType.店_F)
        CallaNoClear.店_Clear(DA)

        '' ** 店_F：店NO **
        With Tcode
            If IsNumeric(.Text) = True Then
                DA.店NO = Val(.Text)
            End If
        End With
        '' ** 店_F ：店名 **
        With TName
            DA.店名 = Trim(.Text)
        End With
        '' ** 店_F ：締日 **
        With TSthi
            If Len(Trim(.Text)) > 0 Then
                DA.締日 = LibMain.Shime_Input(Trim(.Text))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns the highest stored 店NO plus Pra, formatted for Tcode. For example, maximum 12 with
    ''' Pra 1 gives 13. An empty table (NULL maximum) gives 1, and an exception gives 0 with the
    ''' message held only in Token.
    ''' </summary>
    Private Function Next_Code(ByVal Pra As Integer) As String
        ' *******************************************************************************
        '　　機能：次番号問い合わせ処理
        '　　戻値：String      : 次番号（店NO）
        '    変数  ：Integer      Pra     : 取得処理区分 ※1..+1加算
        ' *******************************************************************************
        Dim scmBB As FormSrv.MDBDB_F
        Dim Token As String = ""
        Dim Cnct As System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim Rs As System.Data.OleDb.OleDbDataReader
        Dim sql As String
        Dim wTblName As String
        Dim MaxNO As Integer = 0

        '接続文字列取得
        FormSrv.Access_JetSET(scmBB)

        MaxNO = 1
        'テーブル名
        wTblName = "店マスタ"

        sql = " SELECT Max(店NO) as 最大番号 "
        sql = sql & " FROM " & wTblName


        Try
            'DB接続
            Cnct = New System.Data.OleDb.OleDbConnection(scmBB.MDB_DBConection)

            'コマンドオブジェクトの生成
            cmd = New System.Data.OleDb.OleDbCommand(sql, Cnct)
            cmd.CommandTimeout = 0
            'sqlを実行
            Cnct.Open()
            Rs = cmd.ExecuteReader()
            ' --- KEY CHEK ---
            If Rs.Read() Then
                If IsDBNull(Rs("最大番号")) = False Then
                    MaxNO = Rs("最大番号") + Pra
                End If
            End If
            Rs.Close()
            Cnct.Close()

            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With

            ' No code reads Token after this point.
            Token = ""


        Catch ex As Exception
            If Rs IsNot Nothing Then Rs.Close()
            If Cnct IsNot Nothing Then Cnct.Close()
            '例外が発生
            MaxNO = 0
            Token = ex.Message
        End Try

        Return LibMain.skanma(MaxNO, Tcode.MaxLength, 0)
    End Function

    ''' <summary>
    ''' Blanks the entry boxes and renumbers the tab order. Sno 0 also blanks Tcode: Tcode 0, TName
    ''' 1, TSthi 2, then OK 3 to Manu 6. With Sno 1, Tcode is kept and numbering starts at TName.
    ''' The buttons get TabStop False, so Tab moves only between the text boxes.
    ''' </summary>
    Private Sub Text_Clear(ByVal Sno As Integer)
        Dim i As Integer = 0
        With Tcode
            If Sno = 0 Then
                .Text = ""
                .TabIndex = i
                .TabStop = True
                i = i + 1
            End If
        End With

        With TName
            .Text = ""
            .TabIndex = i
            .TabStop = True
            i = i + 1
        End With

        With TSthi
            .Text = ""
            .TabIndex = i
            .TabStop = True
            i = i + 1
        End With

        With OKButton
            .TabIndex = i
            .TabStop = False
            i = i + 1
        End With

        With ClsButton
            .TabIndex = i
            .TabStop = False
            i = i + 1
        End With

        With EndButton
            .TabIndex = i
            .TabStop = False
            i = i + 1
        End With

        With ManuButton
            .TabIndex = i
            .TabStop = False
            i = i + 1
        End With
    End Sub

    ''' <summary>
    ''' Writes one shop to the table. DA holds the values Inp_Chk validated, and the existence check
    ''' uses that copy. Update and insert use wDA, which Data_Copy refills from the boxes. Delete
    ''' uses DB_店 directly. The result comes from whichever library call runs.
    ''' </summary>
    Private Function Data_Act(ByRef DA As CallaNoType.店_F, _
                             ByVal actno As Integer) As Integer
        '　　機能：店マスタデータベース処理サーブルーチン
        '　　戻値：Integer     =  0 : 正常終了
        '　　　　　                1 : 異常終了
        '　　　　　                2 : データ無し（事実上設定できない）
        '    変数  ：店_F         DA      : テーブル構造配列体　※
        '            Integer      actno   : 処理区分 ※1..Update
        '                             　　　　　　　 ※2..Delete
        Dim Err_Modify As Integer = 0
        Dim DB_店 As CallaNoType.店_F
        Dim wDA As CallaNoType.店_F

        CallaNoClear.店_Clear(DB_店)

        DB_店 = DA


        ' ***********************
        '数字が正しく入力されているか
        '指定された値が、データベースに存在するか？
        ' ***********************

        '店Key存在チェック
        Err_Modify = CallaNoInp.店_Ginput(DB_店)

        ' Delete needs only the key, so the boxes are not copied for it.
        If actno <> 2 Then
            Call Data_Copy(wDA)
        End If

        ' Whether the shop exists, as 店_Ginput reports it, picks the statement. A result of 0
        ' leads to delete or update; any other result leads to insert, except in delete mode,
        ' which returns that result. actno only chooses delete over update.
        If Err_Modify = 0 Then
            If actno = 2 Then
                Err_Modify = LBaseDel.店_GDEL(DB_店)
            Else
                Err_Modify = CallaNoUPD.店_GUPD(wDA)

            End If
        ElseIf actno <> 2 Then
            Err_Modify = CallaNoIns.店_GINS(wDA)
        End If

        Return Err_Modify

    End Function

    ''' <summary>
    ''' Checks the three boxes in order: number, then name, then closing day. It stops at the first
    ''' failure, shows a message and focuses that box. It returns 0 with DA filled, or 1. DA is
    ''' cleared first, so a field that fails its check stays empty.
    ''' </summary>
    Private Function Inp_Chk(ByRef DA As CallaNoType.店_F) As Integer
        '　　機能：入力チェック
        '　　戻値：関数値　=0 : 正常終了
        '　　　　　         1 : 異常終了
        Dim Return_code As Integer
        Return_code = 0

        CallaNoClear.店_Clear(DA)

        Dim i As Integer = 0

        Do
            Select Case i

                Case 0
                    '@TextBox１の入力チェック
                    '店NO
                    With Tcode
                        ' Empty text, non-numeric text such as "abc", and "0" all leave 店NO at 0
                        ' and fail.
                        If Len(Trim(.Text)) > 0 Then
                            If IsNumeric(.Text) = True Then
                                DA.店NO = Val(.Text)
                            End If
                        End If

                        If DA.店NO = 0 Then
                            MsgBox("店NO未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                            Return_code = 1
                            .Focus()
                        End If
                    End With
                Case 1
                    '@TextBox2の入力チェック
                    '店名
                    Dim Err_Modify As Integer
                    Err_Modify = 0
                    With TName
                        If Len(Trim(.Text)) > 0 Then
                            ' The name is rewritten in the box by LibMain.Moji_Wari, bounded by
                            ' the box's MaxLength, before the blank check.
                            .Text = LibMain.Moji_Wari(Trim(.Text), 1, .MaxLength, Err_Modify)
                        End If

                        If Len(Trim(.Text)) = 0 Then
                            MsgBox("店名を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            Return_code = 1
                            .Focus()
                        End If
                        If Return_code = 0 Then
                            DA.店名 = Trim(.Text)
                        End If
                    End With
                Case 2
                    '@TextBox3の入力チェック
                    '締日
                    With TSthi
                        If Len(Trim(.Text)) > 0 Then
                            ' The normalised closing day is written back to the box. If
                            ' Shime_Input returns blank, DA.締日 stays empty and the check fails.
                            .Text = LibMain.Shime_Input(Trim(.Text))
                            If Len(Trim(.Text)) > 0 Then
                                DA.締日 = Trim(.Text)
                            End If
                        End If

                        If Len(Trim(DA.締日)) = 0 Then
                            MsgBox("締日未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                            Return_code = 1
                            .Focus()
                        End If
                    End With
            End Select

            If Return_code <> 0 Then
                Exit Do
            End If

            i = i + 1
        Loop While i <= 2

        Return Return_code

    End Function

    ''' <summary>
    ''' Removes columns as well as rows, so Grid_Set can add its columns again without duplicates.
    ''' </summary>
    Private Sub Grid_Clear()
        With meidat
            .CurrentCell = Nothing
            .Columns.Clear()  ' 再設定のためすべてクリア
            .Rows.Clear()
        End With
    End Sub

    ''' <summary>
    ''' The value order must match the column order built in Grid_Set: number, name, closing day.
    ''' </summary>
    Private Sub Grid_ADD(ByVal DA As CallaNoType.店_F)
        With meidat
            .Rows.Add(CStr(DA.店NO), _
                     Trim(DA.店名), _
                     Trim(DA.締日))
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the three grid columns. meidat_CellClick reads the number from cell 0 and the name
    ''' from cell 1, so the order matters. Whole-row selection lets a click select the row that the
    ''' click handler counts.
    ''' </summary>
    Private Sub Grid_Set()
        Dim i As Integer
        Dim Kcolcnt As Integer = 0
        Dim Allcolcnt As Integer = 2
        Call Grid_Clear()
        Try
            ' DataGridViewプロパティー設定
            ' フォントの設定
            meidat.Font = New Font("ＭＳ ゴシック", 12)
            'データグリッドビウを行選択でできるようにする
            meidat.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            '列の自動生成を禁止
            meidat.AutoGenerateColumns = False
            meidat.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

            '列の作成
            Dim NewCol(Allcolcnt) As DataGridViewTextBoxColumn

            Kcolcnt = 0
            NewCol(Kcolcnt) = New DataGridViewTextBoxColumn
            NewCol(Kcolcnt).DataPropertyName = "店NO"
            NewCol(Kcolcnt).HeaderText = "店NO"
            NewCol(Kcolcnt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            NewCol(Kcolcnt).Width = 40
            Kcolcnt = Kcolcnt + 1

            NewCol(Kcolcnt) = New DataGridViewTextBoxColumn
            NewCol(Kcolcnt).DataPropertyName = "店名"
            NewCol(Kcolcnt).HeaderText = "店名"
            NewCol(Kcolcnt).Width = 200
            Kcolcnt = Kcolcnt + 1

            NewCol(Kcolcnt) = New DataGridViewTextBoxColumn
            NewCol(Kcolcnt).DataPropertyName = "締日"
            NewCol(Kcolcnt).HeaderText = "締日"
            NewCol(Kcolcnt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            NewCol(Kcolcnt).Width = 40

            '列の追加
            For i = 0 To Allcolcnt
                meidat.Columns.Add(NewCol(i))
            Next

        Catch ex As Exception
            ' Any failure while building columns is shown but not returned. The grid may then have
            ' fewer columns.
            MessageBox.Show(ex.ToString, "FormLoadで例外発生")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid and fills it with every shop in number order. It returns 0 when at least
    ''' one row was read, and 1 for an empty table or an error. File_Open and OKButton_MouseDown
    ''' discard this result, so an empty table does not stop the form.
    ''' </summary>
    Private Function 店_Aditm() As Integer
        ' *******************************************************************************
        '　　機能：条件読取り処理サブルーチン
        '　　戻値：Integer     =  0 : 正常終了
        '　　　　　                1 : 異常終了
        '    変数  ：Integer      MDB_NAME
        ' *****************************************************************************
        Dim scmBB As FormSrv.MDBDB_F
        Dim work As CallaNoType.店_F
        Dim Cnct As System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim Rs As System.Data.OleDb.OleDbDataReader
        Dim sql As String
        Dim wTblName As String
        Dim err_modify As Integer = 0

        '接続文字列取得
        FormSrv.Access_JetSET(scmBB)

        '待機カーソル表示
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call Grid_Set()
        wTblName = "店マスタ"

        sql = " SELECT * "
        sql = sql & " FROM " & wTblName
        sql = sql + " ORDER BY 店NO "

        Try
            'DB接続
            Cnct = New System.Data.OleDb.OleDbConnection(scmBB.MDB_DBConection)

            'コマンドオブジェクトの生成
            cmd = New System.Data.OleDb.OleDbCommand(sql, Cnct)
            cmd.CommandTimeout = 0

            'sqlを実行
            Cnct.Open()
            '検索実行
            Rs = cmd.ExecuteReader()

            ' Set before the loop, so the result stays 1 unless the reader yields a row.
            err_modify = 1
            While Rs.Read() = True
                err_modify = 0
                '店テーブル読取
                CallaNoCopy.店_Copy(work, Rs)

                Call Grid_ADD(work)
            End While
            Rs.Close()
            'DB切断
            Cnct.Close()

            With cmd
                .Connection = Nothing
                .Transaction = Nothing
            End With

            work.ER_String = ""

        Catch ex As Exception
            If Rs IsNot Nothing Then Rs.Close()
            If Cnct IsNot Nothing Then Cnct.Close()
            'SQL実行時にExceptionが発生
            err_modify = 1
            work.ER_String = ex.Message
            'SQL失敗を表示
            System.Windows.Forms.MessageBox.Show(work.ER_String, "メッセージ")
        End Try

        '待機カーソルをもとにもどす
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return err_modify
    End Function
    ' ************************************************
    ' KEY_READ
    ' ************************************************
    Private Function File_Open() As Integer
        Dim wLine As String
        Dim Err_Modify As Integer
        wLine = ""
        Err_Modify = 0

        ' Only step 0 has work. The pass with i = 1 matches no case and ends the loop.
        For i As Integer = 0 To 1
            Select Case i
                Case 0
                    Err_Modify = CallaNoDB00.KyuH001_Open(wLine, 0)
                    Call Lice_Chk()
                    If Err_Modify = 0 Then
                        Call 店_Aditm()
                    End If
            End Select
            If Err_Modify <> 0 Then
                Exit For
            End If
        Next
        Return Err_Modify
    End Function

    ''' <summary>
    ''' Load sets the wait cursor and this handler resets it once the database work is done.
    ''' </summary>
    Private Sub Formm01_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim i As Integer = 0
        If Active_chk = 0 Then
            i = File_Open()
            '待機カーソルをもとにもどす
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' On failure the form is closed instead of being used.
            If i = 0 Then
                ' The next free number is pre-filled so a new shop can be entered straight away.
                Tcode.Text = Next_Code(1)
                ' From here on, errors in this handler, such as a focus that cannot be taken, are
                ' skipped.
                On Error Resume Next
                meidat.Focus()
            Else
                Me.Close()
            End If
            Active_chk = 1
        End If
    End Sub

    ''' <summary>
    ''' Prepares an empty form in register mode: panel hidden, boxes cleared, buttons on, grid
    ''' columns built. Database access waits for the first Shown.
    ''' </summary>
    Private Sub Formm01_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Active_chk = 0
        ACT_NO = 0

        Call BTN_TXT(ACT_NO)

        Call LibMain.Form_Set(Me, 2)
        Call Panel_VB(False)

        Call Text_Clear(0)
        Call Button_VB(True)

        Call Grid_Set()

        '待機カーソル表示
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    End Sub

    Private Sub EndButton_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles EndButton.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' A grid click acts by mode. In delete mode (2) it asks for confirmation and deletes the
    ''' clicked shop. In any other mode it checks that the shop exists, switches to modify mode (1)
    ''' and opens the panel with that shop.
    ''' </summary>
    Private Sub meidat_CellClick(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles meidat.CellClick
        Dim DA As CallaNoType.店_F

        Dim Err_Modify As Integer = 0
        Dim setelect As Integer

        '選択行数を取得
        setelect = meidat.Rows.GetRowCount(DataGridViewElementStates.Selected)

        CallaNoClear.店_Clear(DA)

        With meidat
            If setelect > 0 Then
                '動作No 
                If Len(Trim(.CurrentRow.Cells(0).Value)) > 0 Then
                    If IsNumeric(.CurrentRow.Cells(0).Value) = True Then
                        DA.店NO = Val(.CurrentRow.Cells(0).Value.ToString)
                    End If

                    If Len(Trim(.CurrentRow.Cells(1).Value)) > 0 Then
                        DA.店名 = Trim(.CurrentRow.Cells(1).Value.ToString)
                    End If
                End If

                If DA.店NO <> 0 Then
                    If ACT_NO = 2 Then
                        '削除
                        If MsgBox("店名情報 " & LibMain.skanma(DA.店NO, Tcode.MaxLength, 0) _
                        & Trim(DA.店名) & vbLf & "を削除しますか。", _
                            MsgBoxStyle.Question Or _
                            MsgBoxStyle.DefaultButton2 Or _
                            MsgBoxStyle.YesNo, "確認") = MsgBoxResult.Yes Then
                            Err_Modify = LBaseDel.店_GDEL(DA)
                            If Err_Modify = 0 Then
                                ' Only the grid row is removed, with no reload. Lice_Chk then
                                ' re-reads the count so the New button can come back.
                                .Rows.RemoveAt(.CurrentRow.Index)
                                Call Lice_Chk()
                            End If
                        Else
                            On Error Resume Next
                            meidat.Focus()
                        End If

                        ' Runs after Yes, No or a failed delete, so delete mode must be re-armed
                        ' for each row.
                        With Del_Chk
                            .Checked = False
                        End With
                        ACT_NO = 0
                        Call BTN_TXT(ACT_NO)

                    Else
                        ' Only when the check returns 0 does the form switch to modify mode and
                        ' show the panel. Otherwise the mode is unchanged.
                        Err_Modify = CallaNoInp.店_Ginput(DA)
                        If Err_Modify = 0 Then
                            ACT_NO = 1
                            Call BTN_TXT(ACT_NO)
                            Call Data_Disp(DA)
                            Call Panel_VB(True)
                            On Error Resume Next
                            Tcode.Focus()
                        End If
                    End If
                End If
            Else
                MessageBox.Show("情報を選択して下さい。", "メッセージ")
            End If

        End With
    End Sub

    ''' <summary>
    ''' Hides the panel without clearing the boxes or changing ACT_NO, so the next OK still uses the
    ''' current mode.
    ''' </summary>
    Private Sub ClsButton_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles ClsButton.Click
        Call Panel_VB(False)
        On Error Resume Next
        meidat.Focus()
    End Sub

    ''' <summary>
    ''' Saves the panel in the current mode. This handler reacts to MouseDown; activating the button
    ''' from the keyboard raises Click instead. On success the boxes are reset, the grid reloaded
    ''' and register mode restored. On failure the panel keeps its values so they can be corrected.
    ''' </summary>
    Private Sub OKButton_MouseDown(ByVal sender As System.Object, _
                        ByVal e As System.Windows.Forms.MouseEventArgs) Handles OKButton.MouseDown
        Dim DA As CallaNoType.店_F
        Dim Err_Modify As Integer = 0
        CallaNoClear.店_Clear(DA)

        If Inp_Chk(DA) <> 0 Then
            Exit Sub
        End If

        '待機カーソル表示
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Buttons stay disabled until the end of this handler, on success and failure alike.
        Call Button_VB(False)
        'd.DB実行
        Err_Modify = Data_Act(DA, ACT_NO)
        If Err_Modify = 0 Then
            '①後処理（画面クリアー等）
            Call Text_Clear(0)

            ' Text_Clear(0) blanked Tcode, so the next free number is offered again.
            Tcode.Text = Next_Code(1)

            ' A full reload shows the inserted or changed row in number order.
            Call 店_Aditm()
            With Del_Chk
                .Checked = False
            End With
            ACT_NO = 0
            Call BTN_TXT(ACT_NO)
            Call Panel_VB(False)
        End If

        ' Runs after success and failure alike. When new shops are limited it sets ACT_NO back to
        ' 1, overriding the reset to register mode above, and the label and delete box follow it.
        Call Lice_Chk()
        Del_Chk.Checked = False
        Call BTN_TXT(ACT_NO)

        '待機カーソルをもとにもどす
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call Button_VB(True)


    End Sub

    Private Sub Del_Chk_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles Del_Chk.Click

        With Del_Chk
            ' Checking the box arms delete mode, and the next grid click acts on the clicked row.
            ' Unchecking it goes back to register mode.
            If .Checked = True Then
                ACT_NO = 2
            Else
                .Checked = False
                ACT_NO = 0
            End If
        End With
        Call BTN_TXT(ACT_NO)
    End Sub

    ''' <summary>
    ''' Starts a new entry: register mode, all boxes cleared, next free number filled in, delete
    ''' mode off, panel shown.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles NewButton.Click
        ACT_NO = 0
        '①後処理（画面クリアー等）
        Call Text_Clear(0)
        Tcode.Text = Next_Code(1)
        With Del_Chk
            ' ACT_NO was already set to 0 above, so this uncheck only keeps the box in step with
            ' the mode.
            If .Checked = True Then .Checked = False
        End With
        Call Panel_VB(True)
        On Error Resume Next
        Tcode.Focus()
        Call BTN_TXT(ACT_NO)

    End Sub


    ''' <summary>
    ''' Selects the whole text so typing replaces it. A MaxLength longer than the text is clipped to
    ''' the text.
    ''' </summary>
    Private Sub Tcode_GotFocus(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles Tcode.GotFocus
        With Tcode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub

    ''' <summary>
    ''' Enter or Tab looks up the typed number. KeyData includes modifier keys, so Shift+Tab does
    ''' not match and moves focus normally.
    ''' </summary>
    Private Sub Tcode_PreviewKeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Tcode.PreviewKeyDown
        Dim DA As CallaNoType.店_F
        Dim Err_Modify As Integer = 0
        EnKey_Chk = 0

        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then

            Dim ctl As TextBox
            ctl = Tcode
            EnKey_Chk = 1

            '@TextBox１の入力チェック
            '店NO
            DA.店NO = 0
            If Len(Trim(ctl.Text)) > 0 Then
                DA.店NO = LibMain.kanmanukiL(ctl.Text)
            End If

            ' With Sno 0, a shop found in modify mode is shown in the boxes.
            Err_Modify = 店_Input(DA, 0)

            If Err_Modify = 0 Then
                ctl.Text = LibMain.skanma(DA.店NO, ctl.MaxLength, 0)
                ' Marking the key as input stops Tab's normal focus move; focus is moved to TName
                ' by hand instead.
                e.IsInputKey = True
                TName.Focus()
            ElseIf Err_Modify = 999 Then
                Call Panel_VB(False)
            Else
                ctl.Focus()
            End If

        End If
    End Sub


    Private Sub TName_GotFocus(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles TName.GotFocus
        With TName
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub

    ''' <summary>
    ''' Enter or Tab reformats a non-blank name and moves on to the closing day. A blank name keeps
    ''' focus here. Up moves back to the number.
    ''' </summary>
    Private Sub TName_PreviewKeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TName.PreviewKeyDown
        Dim ctl As TextBox
        Dim Err_Modify As Integer = 0
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            ctl = TName
            '店名
            EnKey_Chk = 1
            If Len(Trim(ctl.Text)) > 0 Then

                ctl.Text = LibMain.Moji_Wari(Trim(ctl.Text), 1, ctl.MaxLength, Err_Modify)
                e.IsInputKey = True
                TSthi.Focus()
            Else
                ctl.Focus()
            End If
        End If
        If e.KeyData = Keys.Up Then
            Tcode.Focus()
        End If
    End Sub

    Private Sub TSthi_GotFocus(ByVal sender As Object, _
                         ByVal e As System.EventArgs) Handles TSthi.GotFocus
        With TSthi
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub
    ''' <summary>
    ''' Enter or Tab normalises the closing day with Shime_Input. It moves to OK only if the result
    ''' is not blank. Up moves back to the name.
    ''' </summary>
    Private Sub TSthi_PreviewKeyDown(ByVal sender As Object, _
                         ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TSthi.PreviewKeyDown
        Dim ctl As TextBox
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            ctl = TSthi
            EnKey_Chk = 1
            If Len(Trim(ctl.Text)) > 0 Then
                ctl.Text = LibMain.Shime_Input(Trim(ctl.Text))
            End If
            If Len(Trim(ctl.Text)) > 0 Then
                e.IsInputKey = True
                OKButton.Focus()
            Else
                ctl.Focus()
            End If
        End If
        If e.KeyData = Keys.Up Then
            TName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag of the panel with the left button and records where inside the panel it was
    ''' grabbed.
    ''' </summary>
    Private Sub PanelFrame_MouseDown(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelFrame.MouseDown
        If e.Button = MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Hand
            startX = e.X
            StartY = e.Y
            Me.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' e.X and e.Y are panel-relative, and the panel moves with the mouse. So the offset from the
    ''' start point is how far to move. For example, grabbed at X 30 and now at X 35 gives Left + 5,
    ''' and the grab point is back under the cursor.
    ''' </summary>
    Private Sub PanelFrame_MouseMove(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelFrame.MouseMove
        If e.Button = MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Hand
            With DirectCast(sender, Control)
                .Left += e.X - startX
                .Top += e.Y - StartY
            End With
            Me.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Applies the last movement when the button is released and restores the normal cursor.
    ''' </summary>
    Private Sub PanelFrame_MouseUp(ByVal sender As Object, _
               ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelFrame.MouseUp
        If e.Button = MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            With DirectCast(sender, Control)
                .Left += e.X - startX
                .Top += e.Y - StartY
            End With
            Me.Refresh()

        End If
    End Sub
End Class
