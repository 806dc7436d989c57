' Lets an operator choose a store and a month, loads that store's 明細マスタ rows for the month into
' the meidat grid with names from 従業員マスタ, and writes edited allowance amounts back. Load builds
' the tab order and grid, then Shown opens the data through File_Open and fills the store list
' Mise_LIst, closing the form if any step fails. A store number typed in NCode or picked from the
' list is looked up by 店_Input, checked with the month by Inp_MChk, and shown by 明細_Disp. Only the
' 手当金額 column is editable; each edit recomputes the row's 支給金額, and OK saves every row through
' Data_Act. Any text change in NCode or ActTuki empties the grid, so loading has to come after the
' text is set.
Option Compare Text
Public Class Form002
    ''' <summary>
    ''' Set to 1 on the first Shown so File_Open runs once; Load puts it back to 0.
    ''' </summary>
    Dim Active_chk As Integer = 0       '0=初期  1=更新中  2=更新終！
    Dim ACT_NO As Integer = 0           '0:処理名
    Dim EnKey_Chk As Integer = 0
    ''' <summary>
    ''' Only element 0 is used: it is 1 while Mise_LIst has focus or was pressed, which is what lets
    ''' Mise_LIst_Click act; LostFocus and the end of Click reset it to 0, and Load zeroes all six
    ''' elements.
    ''' </summary>
    Dim setting(5) As Integer
    ''' <summary>
    ''' Number of stores 店_Aditm put into Mise_LIst; when it is exactly 1, that store is already
    ''' shown, and Enter on ActTuki loads the grid without asking for a store.
    ''' </summary>
    Dim MIse_One As Integer = 0
    Dim startX As Integer = 0   'フォームの位置を記憶するため
    Dim StartY As Integer = 0

    Private Sub ManuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManuButton.Click
        Call HelpBas.HELP_Read(Me)
    End Sub

    ''' <summary>
    ''' Hides the store list first. Then, for Sno 1, shows it 10 pixels to the right of and below
    ''' NCode's bottom-right corner; any other Sno leaves it hidden.
    ''' </summary>
    Private Sub LIst_VB(ByVal Sno As Integer)
        Me.Mise_LIst.Visible = False
        Select Case Sno
            Case 1
                With Me.Mise_LIst
                    .Visible = True
                    .Top = Me.NCode.Top + Me.NCode.Height + 10
                    .Left = Me.NCode.Left + Me.NCode.Width + 10
                    .BringToFront()
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Enables or disables OK and End together; OK turns both off while Data_Act saves, so neither
    ''' can be pressed again mid-save.
    ''' </summary>
    Private Sub Button_VB(ByVal mode As Boolean)
        OKButton.Enabled = mode
        EndButton.Enabled = mode
    End Sub

    ''' <summary>
    ''' Looks up DA.店NO in 店マスタ; on a hit the row is copied into DA, shown in NCode and TMName, and
    ''' 0 is returned. A 店NO of 0, a missing row or an exception returns 1. NCode and TMName are
    ''' emptied before the lookup, so a failed lookup leaves them blank.
    ''' </summary>
    Private Function 店_Input(ByRef DA As 店_F) As Integer
        Dim MDB_DBM As FormSrv.MDBDB_F
        Dim TBName As String
        Dim TM As New 店_F
        Dim Cn As OleDb.OleDbConnection
        Dim Cm As OleDb.OleDbCommand
        Dim Dr As OleDb.OleDbDataReader
        Dim cntstr As String

        店_Input = 0
        Call FormSrv.Access_JetSET(MDB_DBM)
        店_Input = 1        'エラー
        '店-----------------------------------------------------------------------------------
        Call CallaNoClear.店_Clear(TM)

        ' TM supplies only 店NO, for the zero test and the query parameter; the result goes into
        ' DA.
        TM = DA
        Call Mise_Clear()
        ' 0 means no store was entered; the function returns 1 without querying and without a
        ' message.
        If TM.店NO = 0 Then
            Exit Function
        End If
        TBName = "店マスタ"
        cntstr = " SELECT * "
        cntstr = cntstr + " FROM " + TBName
        ' OleDb parameters are positional: the single ? takes the value added next, whatever name
        ' it is given.
        cntstr = cntstr + " WHERE 店NO = ?"
        Try
            Cn = New OleDb.OleDbConnection(MDB_DBM.MDB_DBConection)
            Cm = New OleDb.OleDbCommand(cntstr, Cn)
            Cm.Parameters.AddWithValue("@店NO", TM.店NO)
            ' A CommandTimeout of 0 lets the command wait without limit.
            Cm.CommandTimeout = 0
            Cn.Open()
            Dr = Cm.ExecuteReader
            ' Only the first matching row is used.
            If Dr.Read = True Then
                Call CallaNoCopy.店_Copy(DA, Dr)
                Call Mise_Disp(DA)
                店_Input = 0
            Else
                MsgBox("店NO未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
            End If
            Dr.Close()
            Cn.Close()
            With Cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            ' ER_String is emptied after a normal run, found or not; the Catch stores the
            ' exception message instead and returns 1.
            DA.ER_String = ""
        Catch oExcept As Exception
            If Dr IsNot Nothing Then Dr.Close()
            If Cn IsNot Nothing Then Cn.Close()
            店_Input = 1
            DA.ER_String = oExcept.Message()
        End Try
    End Function

    ''' <summary>
    ''' Called by 店_Input before each lookup; emptying NCode also raises NCode_TextChanged, which
    ''' empties the grid.
    ''' </summary>
    Private Sub Mise_Clear()
        With Me.NCode
            .Text = ""
        End With
        With Me.TMName
            .Text = ""
        End With
    End Sub

    ''' <summary>
    ''' Shows a store record: the number goes through skanma sized to NCode's MaxLength, and the
    ''' name is trimmed. Setting NCode here empties the grid via NCode_TextChanged, so callers run
    ''' 明細_Disp only after this.
    ''' </summary>
    Private Sub Mise_Disp(ByVal DA As 店_F)

        With Me.NCode
            .Text = skanma(CStr(DA.店NO), .MaxLength, 0)
        End With

        With Me.TMName
            .Text = Trim(DA.店名)
        End With

    End Sub

    ''' <summary>
    ''' Sno 0 also resets ActTuki to the current month. OK passes 1 after a save, which keeps the
    ''' month so the next store can be entered for the same month.
    ''' </summary>
    Private Sub Text_Clear(ByVal Sno As Integer)

        If Sno = 0 Then
            With Me.ActTuki
                .Text = Format(Now, "yyyy/MM")
            End With
        End If
        With Me.NCode
            .Text = ""
        End With

        With Me.TMName
            .Text = ""
        End With
    End Sub

    ''' <summary>
    ''' Sets the tab order: ActTuki, NCode and the read-only TMName are reached by Tab. The grid and
    ''' buttons get later indices but TabStop False, so Tab cycles over the three text boxes only.
    ''' ActTuki starts at the current month as yyyy/MM, the form Inp_MChk expects before it appends
    ''' /01.
    ''' </summary>
    Private Sub Text_Act()
        Dim iTab As Integer = 0

        With Me.ActTuki
            .Text = Format(Now, "yyyy/MM")
            .TabIndex = iTab
            .TabStop = True
            iTab = iTab + 1
        End With

        With Me.NCode
            .Text = ""
            .TabIndex = iTab
            .TabStop = True
            iTab = iTab + 1
        End With
        With Me.TMName
            .Text = ""
            .TabIndex = iTab
            .TabStop = True
            .ReadOnly = True
            iTab = iTab + 1
        End With
        With Me.meidat
            .TabIndex = iTab
            .TabStop = False
            iTab = iTab + 1
        End With
        With Me.OKButton
            .TabIndex = iTab
            .TabStop = False
            iTab = iTab + 1
        End With
        With Me.EndButton
            .TabIndex = iTab
            .TabStop = False
            iTab = iTab + 1
        End With
        With Me.ManuButton
            .TabIndex = iTab
            .TabStop = False
            iTab = iTab + 1
        End With
    End Sub


    ''' <summary>
    ''' Saves each grid row as a detail record. DA, as filled by Inp_MChk, supplies 店NO, 年月 and
    ''' 開始Date, and each row adds its employee number from column 0 and its amounts from columns 5
    ''' to 8. Returns 0 when all rows pass; otherwise it stops at the first nonzero result of
    ''' 明細_GUPD and returns that result.
    ''' </summary>
    Private Function Data_Act(ByRef DA As 明細_F) As Integer
        Dim WF As New 明細_F
        Dim R As Integer
        Dim i As Integer

        Data_Act = 0
        For i = 0 To Me.meidat.RowCount - 1
            Call CallaNoClear.明細_Clear(WF, 0)
            ' Each row starts from DA so the store and month fields reach every record.
            WF = DA
            With Me.meidat
                If IsNumeric(.Item(0, i).Value) Then
                    WF.従業員NO = CInt(.Item(0, i).Value)
                End If
                If IsNumeric(.Item(5, i).Value) Then
                    WF.定時金額 = kanmanukiL(.Item(5, i).Value)
                End If
                If IsNumeric(.Item(6, i).Value) Then
                    WF.残業金額 = kanmanukiL(.Item(6, i).Value)
                End If
                If IsNumeric(.Item(7, i).Value) Then
                    WF.手当金額 = kanmanukiL(.Item(7, i).Value)
                End If
                If IsNumeric(.Item(8, i).Value) Then
                    WF.支給金額 = kanmanukiL(.Item(8, i).Value)
                End If
            End With
            ' The total is recomputed rather than taken from column 8: 定時 1000 + 残業 200 + 手当 50
            ' saves 支給金額 1250, whatever column 8 shows.
            WF.支給金額 = WF.定時金額 + WF.残業金額 + WF.手当金額
            ' 補助NO 0 matches the filter 明細_Disp reads with, so saved rows appear on the next load.
            WF.補助NO = 0
            ' Rows whose 従業員NO is 0 are not written.
            If WF.従業員NO <> 0 Then
                R = CallaNoUPD.明細_GUPD(WF, 2)
            End If
            If R <> 0 Then
                Data_Act = R
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Checks NCode, then ActTuki, and fills DA.店NO, 開始Date and 年月 from them. The first failure
    ''' shows a message, focuses that box and returns 1; otherwise it returns 0. DA goes through
    ''' 明細_Clear first, and 店NO is then taken from NCode's text, so a 店NO the caller set beforehand
    ''' is replaced.
    ''' </summary>
    Private Function Inp_MChk(ByRef DA As 明細_F) As Integer
        Dim Ichi As Integer = 0
        Dim iKbn As Integer = 0
        Dim iYy As Integer = 0

        Inp_MChk = 0
        Ichi = 0
        Call CallaNoClear.明細_Clear(DA, 0)
        ' iKbn 2 matches no Case and only passes through the exit test.
        For iKbn = 0 To 2 Step 1
            Select Case iKbn
                Case 0
                    With Me.NCode
                        If Not IsNumeric(.Text) Then
                            MsgBox("店NOを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            Ichi = 1
                            .Focus()
                        Else
                            ' Val, then CInt, turns the already-checked text into the store
                            ' number.
                            DA.店NO = CInt(Val(.Text))
                        End If
                    End With
                Case 1
                    With Me.ActTuki
                        ' The yyyy/MM text gets /01 appended so strDate sees a full date; 開始Date
                        ' becomes the first day of that month.
                        If IsDate(LibMain.strDate(Trim(.Text) & "/01")) Then
                            DA.開始Date = CDate(Format(LibMain.strDate(Trim(.Text) & "/01"), "yyyy/MM/dd"))
                        End If
                        If Len(Trim(.Text)) > 0 Then
                            DA.年月 = Format(DA.開始Date, "yyyyMM")
                        End If
                        ' Worked case: empty text leaves 年月 empty, Left gives an empty string, Val
                        ' gives 0, and 0 < 1950 raises the message. A yyyyMM value yields its
                        ' four-digit year.
                        iYy = CInt(Val(Microsoft.VisualBasic.Left(DA.年月, 4)))
                        If iYy < 1950 Then
                            MsgBox("処理 年月を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            Ichi = 1
                            .Focus()
                        End If
                    End With
            End Select
            If Ichi <> 0 Then
                Exit For
            End If
        Next iKbn
        Inp_MChk = Ichi
    End Function

    ''' <summary>
    ''' Removes both columns and rows, so each Grid_Set call rebuilds the columns and leaves the
    ''' grid empty.
    ''' </summary>
    Private Sub Grid_Clear()
        With Me.meidat
            .Columns.Clear()
            .Rows.Clear()
        End With
    End Sub

    ''' <summary>
    ''' Adds one row in Grid_Set's column order: 0 employee number, 1 name, 2 and 3 the hour text, a
    ''' colon and the minute text, 4 days, 5 to 8 amounts. 支給金額 is recomputed as the sum of the
    ''' three amounts before display, the same rule Data_Act and meidat_CellEndEdit use.
    ''' </summary>
    Private Sub Grid_ADD(ByVal DA As 明細_F)

        DA.支給金額 = DA.定時金額 + DA.残業金額 + DA.手当金額
        With Me.meidat
            .Rows.Add( _
            skanma(CStr(DA.従業員NO), 3, 0), _
            Trim(DA.従業員名), _
            skanma(CStr(DA.定時時), 3, 0) + ":" + skanma(CStr(DA.定時分), 2, 0), _
            skanma(CStr(DA.残業時), 3, 0) + ":" + skanma(CStr(DA.残業分), 2, 0), _
            skanma(CStr(DA.出勤日数), 3, 0), _
            kanma(CStr(DA.定時金額), 9, 0), _
            kanma(CStr(DA.残業金額), 9, 0), _
            kanma(CStr(DA.手当金額), 9, 0), _
            kanma(CStr(DA.支給金額), 9, 0))

        End With
    End Sub
    ''' <summary>
    ''' Rebuilds meidat's text columns. The index order set here is the one Grid_ADD, Data_Act and
    ''' meidat_CellEndEdit address by number.
    ''' </summary>
    Private Sub Grid_Set()
        Dim maxCol As Integer = 0       'col数
        Dim dataColumn(0 To 0) As DataGridViewTextBoxColumn
        Dim i As Integer
        Dim ColI As Integer = 0

        Call Grid_Clear()       ''グリッド部の処理
        ' maxCol 8 is the last index, so the array and the add loop hold nine columns, 0 to 8.
        maxCol = maxCol + 8

        Try
            With meidat
                .Font = New Font("ＭＳ ゴシック", 10)
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .AutoGenerateColumns = False
                ' No blank new-row line is shown, so RowCount in Data_Act counts loaded rows only.
                .AllowUserToAddRows = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                .ColumnHeadersHeight = 40

                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                ReDim dataColumn(0 To maxCol)

                ColI = 0           '項目
                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "従業員NO"
                dataColumn(ColI).HeaderText = "従業員NO"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 40
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "従業員名"
                dataColumn(ColI).HeaderText = "従業員名"
                dataColumn(ColI).Width = 160
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "定時時間"
                dataColumn(ColI).HeaderText = "定時時間"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 90
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "残業時間"
                dataColumn(ColI).HeaderText = "残業時間"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 90
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "日数"
                dataColumn(ColI).HeaderText = "日数"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 50
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "定時金額"
                dataColumn(ColI).HeaderText = "定時金額"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 90
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "残業金額"
                dataColumn(ColI).HeaderText = "残業金額"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 90
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "手当金額"
                dataColumn(ColI).HeaderText = "手当金額"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 90
                ColI = ColI + 1

                dataColumn(ColI) = New DataGridViewTextBoxColumn
                dataColumn(ColI).DataPropertyName = "支給金額"
                dataColumn(ColI).HeaderText = "支給金額"
                dataColumn(ColI).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dataColumn(ColI).Width = 90
                ColI = ColI + 1

                For i = 0 To maxCol
                    meidat.Columns.Add(dataColumn(i))
                    ' Every column except 7 (手当金額) is read-only. Column 7 is therefore the only
                    ' cell a user can edit, and the one focus is sent to after loading.
                    If i <> 7 Then
                        dataColumn(i).ReadOnly = True
                    End If
                Next i
                ' Freezing column 2 keeps columns 0 to 2 in place when the grid scrolls right.
                meidat.Columns(2).Frozen = True
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Grid_Setで例外発生")
        End Try
    End Sub
    ''' <summary>
    ''' Fills Mise_LIst with every store from 店マスタ, ordered by 店NO, as the skanma-formatted number,
    ''' a colon, then the name; Mise_LIst_Click splits on that colon. Counts the stores in MIse_One
    ''' and returns 1 when the table is empty or the query fails, else 0.
    ''' </summary>
    Private Function 店_Aditm() As Integer
        Dim MDB_DBM As FormSrv.MDBDB_F
        Dim TM As New 店_F
        Dim TBName As String
        Dim Cn As OleDb.OleDbConnection
        Dim Cm As OleDb.OleDbCommand
        Dim Dr As OleDb.OleDbDataReader
        Dim cntstr As String

        店_Aditm = 0
        Call FormSrv.Access_JetSET(MDB_DBM)
        Me.Cursor = Cursors.WaitCursor        '  砂時計に
        MIse_One = 0
        With Me.Mise_LIst
            .Items.Clear()
            TBName = "店マスタ"
            cntstr = " SELECT * "
            cntstr = cntstr + " FROM " + TBName
            cntstr = cntstr + " ORDER BY 店NO "
            Try
                Cn = New OleDb.OleDbConnection(MDB_DBM.MDB_DBConection)
                Cm = New OleDb.OleDbCommand(cntstr, Cn)
                Cm.CommandTimeout = 0
                Cn.Open()
                Dr = Cm.ExecuteReader
                店_Aditm = 1
                Do While Dr.Read = True
                    店_Aditm = 0
                    Call CallaNoCopy.店_Copy(TM, Dr)
                    MIse_One = MIse_One + 1
                    .Items.Add( _
                        skanma(CStr(TM.店NO), Me.NCode.MaxLength, 0) + ":" + _
                        Trim(TM.店名))
                Loop
                Dr.Close()
                Cn.Close()
                With Cm
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                If .Items.Count > 0 Then
                    ' Setting -1 and then 0 leaves the first entry selected even when it already
                    ' was.
                    .SelectedIndex = -1
                    .SelectedIndex = 0
                End If
                TM.ER_String = ""
            Catch oExcept As Exception
                店_Aditm = 1
                TM.ER_String = oExcept.Message()
                MessageBox.Show(TM.ER_String, "メッセージ")
            End Try
        End With
        Me.Cursor = Cursors.Default        '  矢印に
        ' With exactly one store, TM still holds that store from the loop and is shown at once, so
        ' the user only has to enter the month.
        If MIse_One = 1 Then
            Call Mise_Disp(TM)
        End If
    End Function


    ''' <summary>
    ''' Loads the detail rows for DA.店NO and DA.年月 with 補助NO 0 into a freshly built grid, adding
    ''' 従業員名 from 従業員マスタ. Returns 0 when at least one row loaded, 99 when none matched and 1 on an
    ''' exception; callers show the no-data message only for 99.
    ''' </summary>
    Private Function 明細_Disp(ByVal DA As 明細_F) As Integer
        Dim MDB_DBM As FormSrv.MDBDB_F
        Dim WF As New 明細_F
        Dim TBName As String
        Dim Cn As OleDb.OleDbConnection
        Dim Cm As OleDb.OleDbCommand
        Dim Dr As OleDb.OleDbDataReader
        Dim cntstr As String
        Dim hit As Integer = 0

        明細_Disp = 0
        hit = 0
        Call FormSrv.Access_JetSET(MDB_DBM)
        Call Grid_Set()

        WF = DA
        TBName = "明細マスタ"
        cntstr = "SELECT MEI.* "
        cntstr += ",JYU.従業員名"
        cntstr = cntstr + " FROM " + TBName + " AS MEI"
        ' LEFT JOIN keeps detail rows whose employee is missing from 従業員マスタ; for those the name is
        ' DBNull and WF.従業員名 is left as it was.
        cntstr += " LEFT JOIN 従業員マスタ AS JYU"
        cntstr += " ON MEI.店NO = JYU.店NO"
        cntstr += " AND MEI.従業員NO = JYU.従業員NO"
        cntstr = cntstr + " WHERE MEI.店NO = ?"
        cntstr = cntstr + " AND MEI.年月 = ?"
        ' 補助NO is fixed to 0 in the SQL text. The two ? parameters below must be added in the
        ' order 店NO, then 年月.
        cntstr = cntstr + " AND MEI.補助NO = " & CStr(0)
        cntstr += " ORDER BY MEI.従業員NO"
        Try
            Cn = New OleDb.OleDbConnection(MDB_DBM.MDB_DBConection)
            Cm = New OleDb.OleDbCommand(cntstr, Cn)
            Cm.Parameters.AddWithValue("@店NO", WF.店NO)
            Cm.Parameters.AddWithValue("@年月", Trim(WF.年月))
            Cm.CommandTimeout = 0
            Cn.Open()
            Dr = Cm.ExecuteReader
            ' hit starts at 99 and drops to 0 on the first row read, so an empty result keeps 99.
            hit = 99
            Do While Dr.Read = True
                hit = 0
                Call CallaNoCopy.明細_Copy(WF, Dr)
                If Not IsDBNull(Dr("従業員名")) Then
                    WF.従業員名 = CStr(Dr("従業員名"))
                End If
                Call Grid_ADD(WF)
            Loop
            Dr.Close()
            Cn.Close()
            With Cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            DA.ER_String = ""
        Catch oExcept As Exception
            If Dr IsNot Nothing Then Dr.Close()
            If Cn IsNot Nothing Then Cn.Close()
            hit = 1
            DA.ER_String = oExcept.Message()
            MessageBox.Show(DA.ER_String, "メッセージ")
        End Try
        With Me.meidat
            .Visible = True
        End With
        明細_Disp = hit
        Exit Function
    End Function

    ''' <summary>
    ''' Runs three open calls in order and returns the first nonzero result, stopping there. The
    ''' store list loads right after the first call succeeds, so an empty 店マスタ also stops here
    ''' before the other two.
    ''' </summary>
    Private Function File_Open() As Integer
        Dim pb_Data As String = ""
        Dim Ichi As Integer = 0
        Dim iList As Integer = 0

        File_Open = 0
        Ichi = 0
        For iList = 0 To 2 Step 1
            Select Case iList
                Case 0
                    Ichi = KyuH001_Open(pb_Data, 0)
                    If Ichi = 0 Then
                        Ichi = 店_Aditm()
                    End If
                Case 1
                    Ichi = KyuH002_Open(pb_Data, 0)
                Case 2
                    Ichi = KyuD001_Open(pb_Data, 0)
            End Select
            If Ichi <> 0 Then
                Exit For
            End If
        Next iList
        File_Open = Ichi
    End Function


    ''' <summary>
    ''' Runs the startup open only while Active_chk is 0. A nonzero File_Open closes the form;
    ''' otherwise the arrow cursor replaces the wait cursor Load set, and focus goes to ActTuki.
    ''' </summary>
    Private Sub Form002_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim Ret As Integer = 0

        If Active_chk = 0 Then      '0=初期  1=更新中  2=更新終！
            Active_chk = 1

            Ret = File_Open()
            Me.Cursor = Cursors.Default        '  矢印に
            If Ret = 0 Then
                ' Errors from Focus are ignored from here on.
                On Error Resume Next
                ActTuki.Focus()
            Else
                Me.Close()
            End If
            Active_chk = 1      '0=初期  1=更新中  2=更新終！
        End If
    End Sub

    ''' <summary>
    ''' Resets the state fields, builds the tab order and grid, hides the list and enables the
    ''' buttons. The wait cursor stays until Shown finishes File_Open.
    ''' </summary>
    Private Sub Form002_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer = 0

        For i = 0 To 5
            setting(i) = 0
        Next i
        Active_chk = 0      '0=初期  1=更新中  2=更新終！
        ACT_NO = 0          '処理番号  '0:処理名  
        Call Form_Set(Me, 2)
        Call Text_Act()
        Call LIst_VB(0)
        Call Button_VB(True)
        Call Grid_Set()
        Me.Cursor = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Clears CausesValidation on End when it is pressed, ahead of its Click closing the form.
    ''' </summary>
    Private Sub EndButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EndButton.MouseDown
        With EndButton
            .CausesValidation = False
        End With
    End Sub

    Private Sub EndButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saving runs on mouse press rather than Click, so only a mouse press on OK starts it. Inputs
    ''' are checked first, then the user must confirm before Data_Act writes the rows.
    ''' </summary>
    Private Sub OKButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OKButton.MouseDown
        Dim R As Integer = 0
        Dim Sec As Integer = 0
        Dim WF As New 明細_F
        Dim Ichi As Integer = 0

        '登録
        Call CallaNoClear.明細_Clear(WF, 0)
        Ichi = Inp_MChk(WF)
        If Ichi <> 0 Then       '不合格
            Exit Sub
        End If
        Sec = MsgBox("[更新]しますか。", MsgBoxStyle.Question + _
                            MsgBoxStyle.YesNo + _
                            MsgBoxStyle.DefaultButton2, "確認")
        ' 6 is the Yes result of MsgBox; DefaultButton2 makes No the default, so a stray Enter
        ' does not save.
        If Sec = 6 Then     ' 1. ＯＫボタンがクリックされた場合
            Me.Cursor = Cursors.WaitCursor        '  砂時計に
            Call Button_VB(False)
            R = Data_Act(WF)
            ' After a failed save, the grid and inputs stay as they were, so the rows can be saved
            ' again.
            If R = 0 Then
                Call Text_Clear(1)
                Call Grid_Set()
            End If
            Me.Cursor = Cursors.Default            '  矢印に
            Call Button_VB(True)
        End If
        On Error Resume Next
        NCode.Focus()
    End Sub

    Private Sub Mise_LIst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.GotFocus
        setting(0) = 1
    End Sub

    Private Sub Mise_LIst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mise_LIst.MouseDown
        setting(0) = 1
    End Sub

    ''' <summary>
    ''' Acts only when setting(0) shows the list was focused or pressed. It takes the text before
    ''' the first colon of the chosen entry as the store number, looks it up, checks it with the
    ''' month and loads the grid. A result of 0 sends focus to column 7 of the first row, 99 shows
    ''' the no-data message, and any other result returns focus to NCode.
    ''' </summary>
    Private Sub Mise_LIst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.Click
        Dim SWk As String
        Dim STKWk() As String
        Dim UboundValue As Integer
        Dim WDA As New 店_F
        Dim meiochk As Integer = 0

        If setting(0) = 0 Then
            Exit Sub
        End If
        With Me.Mise_LIst
            SWk = CStr(.SelectedItem)
        End With
        STKWk = Split(SWk, ":")
        Dim WDMA As New 明細_F

        meiochk = 1
        WDA.店NO = 0
        ' From here on errors are skipped. With nothing selected the text is empty, Split gives
        ' one empty element, 店NO stays 0 and meiochk stays 1, so focus just returns to NCode.
        On Error Resume Next
        UboundValue = UBound(STKWk)
        If UboundValue >= 0 Then
            If IsNumeric(STKWk(0)) Then
                WDA.店NO = CInt(Val(STKWk(0)))    ' 2. 項目コードを入力へ
            End If
        End If
        If WDA.店NO <> 0 Then
            meiochk = 店_Input(WDA)
        End If
        If meiochk = 0 Then
            WDMA.店NO = WDA.店NO
            ' Inp_MChk reads the store number back from NCode, which 店_Input has just filled.
            meiochk = Inp_MChk(WDMA)    '明細入力チェック
            If meiochk = 0 Then
                meiochk = 明細_Disp(WDMA)
            End If
        Else
            meiochk = 1
        End If
        Call LIst_VB(0)                 '一覧を消して
        If meiochk = 0 Then
            Me.meidat.Focus()
            Me.meidat.CurrentCell = meidat.Item(7, 0)
        Else
            If meiochk = 99 Then
                MsgBox("入力情報は、ありませんでした。", MsgBoxStyle.Exclamation, "メッセージ")
            End If
            NCode.Focus()
        End If
        setting(0) = 0
    End Sub

    Private Sub Mise_LIst_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.LostFocus
        setting(0) = 0
    End Sub

    ''' <summary>
    ''' Toggles the store list: opens it beside NCode and focuses it, or hides it if it is already
    ''' shown.
    ''' </summary>
    Private Sub LBLA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBLA.Click
        If Me.Mise_LIst.Visible = False Then
            Call LIst_VB(1)
            Mise_LIst.Focus()
        Else
            Call LIst_VB(0)
        End If

    End Sub

    ''' <summary>
    ''' Selects the whole text on entry so typing replaces the old store number.
    ''' </summary>
    Private Sub NCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles NCode.Enter
        With NCode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' A changed store or month empties the grid, so rows loaded for one store and month are never
    ''' saved under another; Enter loads them again.
    ''' </summary>
    Private Sub NCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NCode.TextChanged, ActTuki.TextChanged
        Call Grid_Set()
    End Sub

    ''' <summary>
    ''' Enter or Tab, without modifiers, looks the store up and loads the grid the same way
    ''' Mise_LIst_Click does. Empty text gives 店NO 0, which 店_Input rejects without a message.
    ''' </summary>
    Private Sub NCode_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles NCode.PreviewKeyDown
        Dim WDA As New 店_F
        Dim WDMA As New 明細_F
        Dim meiochk As Integer = 0

        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            Call LIst_VB(0)     '  一覧Endの場合は消す
            With Me.NCode
                WDA.店NO = 0
                If Len(Trim(.Text)) > 0 Then
                    WDA.店NO = CInt(kanmanukiL(.Text))
                End If

                meiochk = 店_Input(WDA)
                If meiochk = 0 Then
                    ' Rewriting NCode here empties the grid through NCode_TextChanged, which is
                    ' why 明細_Disp runs after this line.
                    .Text = skanma(CStr(WDA.店NO), .MaxLength, 0)
                    ' IsInputKey True makes the key count as input, so Tab is not used for focus
                    ' navigation here.
                    e.IsInputKey = True
                    WDMA.店NO = WDA.店NO
                    meiochk = Inp_MChk(WDMA)
                    If meiochk = 0 Then
                        meiochk = 明細_Disp(WDMA)
                    End If
                Else
                    meiochk = 1
                End If
                If meiochk = 0 Then
                    Me.meidat.CurrentCell = meidat.Item(7, 0)
                    Me.meidat.Focus()
                Else
                    If meiochk = 99 Then
                        MsgBox("入力情報は、ありませんでした。", MsgBoxStyle.Exclamation, "メッセージ")
                    End If
                    .Focus()
                End If
            End With
        End If
        ' Up moves back to the month box.
        If e.KeyData = Keys.Up Then   '↑キーでもエンター動作
            Me.ActTuki.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole month text on entry so typing replaces it.
    ''' </summary>
    Private Sub ActTuki_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActTuki.Enter
        With ActTuki
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With

    End Sub


    Private Sub ActTuki_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActTuki.Leave

    End Sub

    ''' <summary>
    ''' Enter or Tab normalizes the month text through Sura_NUki and strDate, rewrites it as yyyy/MM
    ''' and checks the year. With a valid month and exactly one store, the grid loads directly;
    ''' otherwise focus moves on to NCode for a store number.
    ''' </summary>
    Private Sub ActTuki_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles ActTuki.PreviewKeyDown
        Dim WDA As New 明細_F
        Dim iYy As Integer
        Dim meiochk As Integer = 0
        Dim WA As Object = ""
        Dim Ichi As Integer = 0

        Call CallaNoClear.明細_Clear(WDA, 0)
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With Me.ActTuki
                If Len(Trim(.Text)) > 0 Then
                    .Text = Sura_NUki(Trim(.Text))      '年月８桁
                    WA = LibMain.strDate(Trim(.Text) + "01")
                    If Len(Trim(WA)) > 0 Then
                        WDA.開始Date = CDate(Format(LibMain.strDate(WA), "yyyy/MM/dd"))
                        .Text = Format(WDA.開始Date, "yyyy/MM")
                    End If
                End If
                ' Only a year above 1950 sets 年月. For 1950 itself or any earlier year, 年月 stays
                ' empty, iYy becomes 0 and the message below shows.
                If Val(Format(WDA.開始Date, "yyyy")) > 1950 Then
                    WDA.年月 = Format(WDA.開始Date, "yyyyMM")
                End If
                iYy = CInt(Val(Microsoft.VisualBasic.Left(WDA.年月, 4)))
                If iYy < 1950 Then
                    MsgBox("処理 年月を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                    Ichi = 1
                    .Focus()
                End If
            End With
            If Ichi = 0 Then
                If MIse_One = 1 Then
                    ' WDA is filled again by Inp_MChk from both boxes, so the store shown in NCode
                    ' is the one used.
                    Call CallaNoClear.明細_Clear(WDA, 0)
                    meiochk = Inp_MChk(WDA)
                    If meiochk = 0 Then
                        meiochk = 明細_Disp(WDA)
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

    ''' <summary>
    ''' Handles only edits to column 7, the one editable column. The typed allowance is reformatted,
    ''' and column 8 is recomputed from columns 5 to 7. Example: values 1000, 200 and a typed 50
    ''' give column 8 the kanma text of 1250. A cell left empty skips all of this.
    ''' </summary>
    Private Sub meidat_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles meidat.CellEndEdit
        Dim WDA As New 明細_F

        Call CallaNoClear.明細_Clear(WDA, 0)
        ' Reset the error text when the value has been changed in cell.
        meidat.Rows(e.RowIndex).ErrorText = String.Empty

        With meidat
            If Len(Trim(.CurrentCell.Value)) > 0 Then
                Select Case e.ColumnIndex
                    Case 7
                        If IsNumeric(.CurrentRow.Cells(7).Value) Then
                            WDA.手当金額 = kanmanukiL(.CurrentRow.Cells(7).Value)
                            .CurrentRow.Cells(7).Value = kanma(CStr(WDA.手当金額), 9, 0)
                        End If

                        If IsNumeric(.CurrentRow.Cells(6).Value) Then
                            WDA.残業金額 = kanmanukiL(.CurrentRow.Cells(6).Value)
                        End If

                        If IsNumeric(.CurrentRow.Cells(5).Value) Then
                            WDA.定時金額 = kanmanukiL(.CurrentRow.Cells(5).Value)
                        End If
                        WDA.支給金額 = WDA.定時金額 + WDA.残業金額 + WDA.手当金額
                        .CurrentRow.Cells(8).Value = kanma(CStr(WDA.支給金額), 9, 0)
                        ' Keeps the current cell on column 7 of the edited row.
                        .CurrentCell = meidat.Item(7, e.RowIndex)

                End Select
            End If
        End With

    End Sub

End Class
