''' <summary>
''' Maintains the employee table 従業員マスタ for one store at a time, through a grid of that store's
''' employees and a floating edit panel. Load builds the tab order and an empty grid, and Shown runs
''' File_Open once to open the tables, fill the store list and apply the registration limit in
''' Licen_Chk. Picking a store through NCode or Mise_LIst loads it with 店_Input and fills the grid
''' with 従業員_Aditm. NewButton or a grid click then fills PanelFrame, and OKButton validates with
''' Inp_Chk, writes through Data_Act and reloads the grid. The field ACT_NO (0 add, 1 edit, 2
''' delete) is shared by these paths and decides captions, lookup checks and which write runs, while
''' EnKey_Chk and setting(0) coordinate pairs of keyboard, focus and click events.
''' </summary>
Public Class Formm02
    ''' <summary>
    ''' Guards the Shown handler. Load sets it to 0 and Shown sets it to 1 before calling File_Open,
    ''' so the table opening and store list load run at most once for this form instance.
    ''' </summary>
    Dim Active_chk As Integer = 0
    ''' <summary>
    ''' Current mode: 0 registers, 1 edits, 2 deletes. Licen_Chk, Del_Chk_Click, NewButton_Click,
    ''' the grid click and OKButton all set it, and BTN_TXT must be called after each change so the
    ''' OK caption and LBACT show the same mode that 従業員_Input and Data_Act will act on.
    ''' </summary>
    Dim ACT_NO As Integer = 0
    ''' <summary>
    ''' Set to 1 when a PreviewKeyDown handler has already reformatted its box on Enter or Tab, so
    ''' the LostFocus raised by the focus move it makes skips a second Moji_Wari pass. It is reset
    ''' to 0 on GotFocus of some boxes and at the start of each PreviewKeyDown, so a loss of focus
    ''' by mouse still reformats.
    ''' </summary>
    Dim EnKey_Chk As Integer = 0
    ''' <summary>
    ''' Six flags zeroed in Load. Only index 0 is read: it is raised when Mise_LIst gets focus or a
    ''' mouse press, and Mise_LIst_Click does nothing while it is 0. Index 4 is only ever reset by
    ''' Tcode_PreviewKeyDown.
    ''' </summary>
    Dim setting(5) As Integer
    ' パネルの移動
    Dim startX As Integer = 0
    ''' <summary>
    ''' Press point inside PanelFrame, in panel coordinates, recorded on a left button press and
    ''' subtracted from later mouse positions during the drag.
    ''' </summary>
    Dim StartY As Integer = 0

    ''' <summary>
    ''' Blocks new registrations when the count from KyuD000_Max exceeds 1 and VALMEDEX_KEY is not 999.
    ''' It also sets ACT_NO to 1, taking the form out of add mode. Returns 1 when blocked. File_Open
    ''' ignores the result, so a block does not stop the form opening.
    ''' </summary>
    Private Function Licen_Chk() As Integer
        Dim Uri_str As String = "従業員マスタ"
        Dim iMax As Long = 0
        Dim iTable As Integer = 0
        iMax = KyuD000_Max(Uri_str)
        ' Both conditions are evaluated because And does not short-circuit. For example, iMax = 2
        ' with VALMEDEX_KEY = 5 blocks new entries, while iMax = 1 never blocks whatever the key.
        If iMax > 1 And VALMEDEX_KEY <> 999 Then
            VALMEDEX_OVER = 1
            ACT_NO = 1
            NewButton.Enabled = False
            NewButton.BackColor = Color.Ivory
            ' The returned 1 tells the caller a block was applied; VALMEDEX_OVER carries the same
            ' state outside this form.
            iTable = 1
        Else
            VALMEDEX_OVER = 0
            ACT_NO = 0
            NewButton.Enabled = True
            NewButton.BackColor = Color.Aqua
        End If
        Return iTable
    End Function
    Private Sub ManuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManuButton.Click
        ' Passes this form itself so HELP_Read can tell which screen asked for help.
        Call HELP_Read(Me)
    End Sub
    ''' <summary>
    ''' Hides the store list first, so any Sno other than 1 (Load and the list click pass 0) leaves
    ''' it hidden. Sno 1 shows it 10 pixels right of and below NCode's bottom-right corner and
    ''' brings it in front of the grid and panel.
    ''' </summary>
    Private Sub LIst_VB(ByVal Sno As Integer)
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
    ''' <summary>
    ''' Maps a mode to caption and colour on both OKButton and LBACT. Any value other than 1 or 2,
    ''' including 0, shows the registration caption in aqua, so an unexpected mode still reads as
    ''' registering.
    ''' </summary>
    Private Sub BTN_TXT(ByVal actno As Integer)
        Dim wTxt As String = ""
        Dim wColor As Color
        Select Case actno
            Case 1
                wTxt = "修 正"
                wColor = Color.MediumSpringGreen
            Case 2
                wTxt = "削 除"
                wColor = Color.Red
            Case Else
                wColor = Color.Aqua
                wTxt = "登 録"
        End Select
        OKButton.Text = wTxt
        With LBACT
            .BackColor = wColor
            .Text = wTxt
        End With
    End Sub
    ''' <summary>
    ''' True centres PanelFrame on the form. The halves are Doubles rounded on assignment to
    ''' Integer: a form height of 600 with a panel height of 301 gives 300 - 150.5 = 149.5, stored
    ''' as 150. False only hides it, so a position the user dragged to is kept until the next show
    ''' recentres it.
    ''' </summary>
    Private Sub Panel_VB(ByVal mode As Boolean)
        With PanelFrame
            .Visible = mode
            If mode = True Then
                .Top = (Me.Height / 2) - (.Height / 2)
                .Left = (Me.Width / 2) - (.Width / 2)
                .BringToFront()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Turns the panel's OK, clear and end buttons on or off together; OKButton_MouseDown switches
    ''' them off during a save and back on afterwards. NewButton is left to Licen_Chk.
    ''' </summary>
    Private Sub Button_VB(ByVal mode As Boolean)
        OKButton.Enabled = mode
        ClsButton.Enabled = mode
        EndButton.Enabled = mode
    End Sub
    ''' <summary>
    ''' Looks up one store by DA.店NO and returns 0 only when the row is found, after copying it into
    ''' DA with 店_Copy and showing it with Mise_Disp. It returns 1 when 店NO is 0, when no row
    ''' matches (with a message) and on an exception, which leaves its text in DA.ER_String. NCode
    ''' and TMName are blanked before the lookup, so on any failure both boxes stay empty.
    ''' </summary>
    Private Function 店_Input(ByRef DA As 店_F) As Integer
        Dim Apath As MDBDB_F
        Dim WDA As 店_F
        Dim wsql As String
        Dim cn As System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim sSel As String
        Dim iRtn As Integer = 0
        iRtn = 0
        ' Access_JetSET fills Apath, whose MDB_DBConection is the connection string used below.
        Access_JetSET(Apath)
        ' Preset to failure, so the early return for a zero store number and a read that finds no
        ' row both report 1 without further assignment.
        iRtn = 1
        店_Clear(WDA)
        WDA = DA
        ' Blanking here, before the zero check, means even a call with 店NO = 0 clears the store
        ' boxes.
        Mise_Clear()
        If WDA.店NO = 0 Then
            Return iRtn
            Exit Function
        End If
        wsql = "店マスタ"
        sSel = " SELECT * "
        sSel &= " FROM " & wsql
        sSel &= " WHERE 店NO = " & WDA.店NO
        Try
            cn = New System.Data.OleDb.OleDbConnection(Apath.MDB_DBConection)
            cm = New System.Data.OleDb.OleDbCommand(sSel, cn)
            ' A CommandTimeout of 0 makes the command wait without limit instead of the default 30
            ' seconds.
            cm.CommandTimeout = 0
            cn.Open()
            dr = cm.ExecuteReader()
            If dr.Read = True Then
                店_Copy(DA, dr)
                Mise_Disp(DA)
                iRtn = 0
            Else
                MsgBox("店NO未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
            End If
            dr.Close()
            cn.Close()
            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            ' Reached after both a found and a not-found read, so ER_String is empty whenever no
            ' exception occurred, even when 1 is returned.
            DA.ER_String = ""
        Catch ex As Exception
            iRtn = 1
            DA.ER_String = ex.Message
        End Try
        Return iRtn
    End Function
    ''' <summary>
    ''' Looks up one employee by store and employee number and checks the result against the mode.
    ''' It returns 0 when the row exists in edit or delete mode (shown through Data_Disp when Sno is
    ''' 0) or is absent in add mode, 99 when adding a number that exists, 999 when editing a number
    ''' that does not, 1 when 従業員NO is 0 and -1 on an exception. DA receives the row through
    ''' 従業員_Copy plus the joined store name.
    ''' </summary>
    Private Function 従業員_Input(ByRef DA As 従業員_F, ByVal Sno As Integer) As Integer
        Dim WDA As 従業員_F
        Dim Apath As MDBDB_F
        Dim wsql As String
        Dim cn As System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim sSel As String
        Dim iRtn As Integer = 0
        iRtn = 0
        Access_JetSET(Apath)
        iRtn = 1
        従業員_Clear(WDA)
        WDA = DA
        ' Outside add mode the employee boxes are cleared, Tcode included, before the lookup;
        ' Tcode_PreviewKeyDown writes the code back only when 0 is returned, so after 999 or an
        ' error the code box stays empty.
        If ACT_NO <> 0 Then
            Call Text_Clear(1)
        End If
        ' Returns 1 without touching the database; Tcode_PreviewKeyDown never reaches this because
        ' it only calls with both numbers non-zero.
        If WDA.従業員NO = 0 Then
            Return iRtn
            Exit Function
        End If
        wsql = "従業員マスタ"
        sSel = " SELECT JYU.* "
        sSel &= ",STR.店名"
        sSel &= " FROM " & wsql & " AS JYU "
        ' A LEFT JOIN keeps the employee row even when no store row matches, in which case 店名
        ' comes back as DBNull.
        sSel &= " LEFT JOIN 店マスタ AS STR "
        sSel &= " ON JYU.店NO = STR.店NO"
        ' Numbers are concatenated unquoted, so 店NO and 従業員NO must already be numeric; both come
        ' from Val or kanmanukiL in the callers.
        sSel &= " WHERE JYU.店NO = " & WDA.店NO
        sSel &= " AND JYU.従業員NO = " & WDA.従業員NO
        Try
            cn = New System.Data.OleDb.OleDbConnection(Apath.MDB_DBConection)
            cm = New System.Data.OleDb.OleDbCommand(sSel, cn)
            cm.CommandTimeout = 0
            cn.Open()
            dr = cm.ExecuteReader()
            If dr.Read = True Then
                iRtn = 0
                従業員_Copy(DA, dr)
                ' Guards the DBNull that the LEFT JOIN yields for an unmatched store; without it
                ' the assignment would throw and the catch would return -1.
                If IsDBNull(dr("店名")) = False Then
                    DA.店名 = dr("店名")
                End If
                ' ○追加の時
                If ACT_NO = 0 Then
                    MsgBox("従業員登録済みです。", MsgBoxStyle.Exclamation, "メッセージ")
                    ' 99 is distinct from 0 so Tcode_PreviewKeyDown keeps focus on the code box
                    ' instead of moving on to the name.
                    iRtn = 99
                Else ' ○補正の時
                    If Sno = 0 Then
                        Data_Disp(DA)
                    End If
                    iRtn = 0
                End If
            Else
                ' ○補正の時
                If ACT_NO <> 0 Then
                    MsgBox("従業員未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
                    ' 999 is the one result on which Tcode_PreviewKeyDown hides the panel rather
                    ' than keeping focus.
                    iRtn = 999
                End If
                ' ○追加の時
                If ACT_NO = 0 Then
                    iRtn = 0
                End If
            End If
            dr.Close()
            cn.Close()

            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            WDA.ER_String = ""
        Catch ex As Exception
            ' Messages containing 見つかりません are not shown; every other exception text is displayed
            ' with the table name.
            iRtn = -1
            WDA.ER_String = ex.Message
            If InStr(WDA.ER_String, "見つかりません") = 0 Then
                Dim msg As String
                msg = WDA.ER_String & vbLf & " テーブル '" & wsql & " エラー"
                MessageBox.Show(msg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return iRtn
    End Function

    ''' <summary>
    ''' Blanks the store number and name boxes only; the employee boxes are left to Text_Clear.
    ''' </summary>
    Private Sub Mise_Clear()
        NCode.Text = ""
        TMName.Text = ""
    End Sub
    ''' <summary>
    ''' Shows a store record in the two store boxes, the number formatted by skanma to NCode's
    ''' MaxLength and the name trimmed.
    ''' </summary>
    Private Sub Mise_Disp(ByVal DA As 店_F)
        With NCode
            .Text = skanma(DA.店NO, .MaxLength, 0)
        End With
        With TMName
            .Text = Trim(DA.店名)
        End With
    End Sub
    ''' <summary>
    ''' Writes an employee record into the panel boxes, the reverse of Data_Copy. Amounts go through
    ''' kanma and times are shown as HH:mm. The break time is shown only when 休憩FLG is non-zero,
    ''' otherwise it is forced to 00:00. Kyu_chk's tick is set from the flag, but its caption keeps
    ''' whatever Text_Clear or Kyu_chk_Click last gave it.
    ''' </summary>
    Private Sub Data_Disp(ByVal DA As 従業員_F)
        With Tcode
            .Text = skanma(DA.従業員NO, .MaxLength, 0)
        End With
        With TrKname
            .Text = Trim(DA.カナ名)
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
            .Checked = False
            If DA.休憩FLG <> 0 Then
                .Checked = True
            End If
        End With
        With TKyu
            If DA.休憩FLG <> 0 Then
                .Text = Format(DA.休憩時間, "HH:mm")
            Else
                .Text = "00:00"
            End If
        End With
        With TrName
            .Text = Trim(DA.従業員名)
        End With
        With Zipp
            .Text = Trim(DA.郵便番号)
        End With
        With Addr0
            .Text = Trim(DA.住所1)
        End With
        With Addr1
            .Text = Trim(DA.住所2)
        End With
        With Addr2
            .Text = Trim(DA.住所3)
        End With
        With Tel
            .Text = Trim(DA.自宅電話)
        End With
        With Tel2
            .Text = Trim(DA.携帯電話)
        End With
    End Sub

    ''' <summary>
    ''' Builds the record Data_Act writes, straight from the panel boxes. It clears DA first, so a
    ''' non-numeric store or employee code leaves 0. CDate throws on text that is not a date, so it
    ''' relies on Inp_Chk having already accepted both times and, when Kyu_chk is ticked, the break
    ''' time. The store name is not read from the form.
    ''' </summary>
    Private Sub Data_Copy(ByRef DA As 従業員_F)
        Call 従業員_Clear(DA)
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
        With TrKname
            DA.カナ名 = Trim(.Text)
        End With
        With TJikyu
            If IsNumeric(.Text) Then
                DA.時間給 = kanmanukiL(.Text)
            End If
        End With
        With TZankyu
            If IsNumeric(.Text) Then
                DA.残業給 = kanmanukiL(.Text)
            End If
        End With
        With TInTime
            DA.基本出勤 = Format(CDate(.Text), "HH:mm")
        End With
        With TOutTime
            DA.基本退社 = Format(CDate(.Text), "HH:mm")
        End With
        With Kyu_chk
            DA.休憩FLG = 0
            If .Checked = True Then
                DA.休憩FLG = 1
            End If
        End With
        With TKyu
            ' The break time is read only when the box is ticked; otherwise the value left by
            ' 従業員_Clear is written.
            If DA.休憩FLG <> 0 Then
                DA.休憩時間 = Format(CDate(.Text), "HH:mm")
            End If
        End With
        With TrName
            DA.従業員名 = Trim(.Text)
        End With
        With Zipp
            DA.郵便番号 = Trim(.Text)
        End With
        With Addr0
            DA.住所1 = Trim(.Text)
        End With
        With Addr1
            DA.住所2 = Trim(.Text)
        End With
        With Addr2
            DA.住所3 = Trim(.Text)
        End With
        With Tel
            DA.自宅電話 = Trim(.Text)
        End With
        With Tel2
            DA.携帯電話 = Trim(.Text)
        End With
    End Sub

    ''' <summary>
    ''' Produces a record carrying only the store number and name from the form; NewButton_Click
    ''' uses it so Next_Code can find the highest code for that store.
    ''' </summary>
    Private Sub Mise_Copy(ByRef DA As 従業員_F)
        Call 従業員_Clear(DA)
        With NCode
            If IsNumeric(.Text) Then
                DA.店NO = Val(.Text)
            End If
        End With
        With TMName
            DA.店名 = Trim(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Proposes an employee code: the largest 従業員NO stored for DA.店NO plus Pra, formatted by skanma
    ''' to Tcode's width. With a maximum of 12 and Pra = 1 the result is 13. A store with no
    ''' employees makes MAX return NULL, so the preset 1 is returned whatever Pra is, and an
    ''' exception also falls back to 1 after showing its message.
    ''' </summary>
    Private Function Next_Code(ByVal DA As 従業員_F, ByVal Pra As Integer) As String
        Dim Apath As MDBDB_F
        Dim wsql As String
        Dim cn As System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim sSel As String
        Dim StrRtn As String = ""
        Dim iRec As Integer = 0
        iRec = 0
        Access_JetSET(Apath)
        ' Default used when the store has no employees or the query fails.
        iRec = 1
        wsql = "従業員マスタ"
        sSel = " SELECT "
        sSel &= " Max(従業員NO) as 最大番号 "
        sSel &= " FROM " & wsql
        sSel &= " WHERE 店NO = " & DA.店NO
        Try
            cn = New System.Data.OleDb.OleDbConnection(Apath.MDB_DBConection)
            cm = New System.Data.OleDb.OleDbCommand(sSel, cn)
            cm.CommandTimeout = 0
            cn.Open()
            dr = cm.ExecuteReader()
            If dr.Read = True Then
                If IsDBNull(dr("最大番号")) = False Then
                    iRec = dr("最大番号") + Pra
                End If
            End If
            dr.Close()
            cn.Close()

            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            ' StrRtn only carries error text here; the caller always gets a code string, never an
            ' error.
            StrRtn = ""
        Catch ex As Exception
            StrRtn = ex.Message
            If InStr(StrRtn, "見つかりません") = 0 Then
                Dim msg As String
                msg = StrRtn & vbLf & " テーブル '" & wsql & " エラー"
                MessageBox.Show(msg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return skanma(iRec, Tcode.MaxLength, 0)
    End Function
    ''' <summary>
    ''' Sno 0 also clears the store boxes; any other value keeps the store so a new entry can be
    ''' made for the same store. Times reset to 00:00, which Inp_Chk treats as not entered.
    ''' </summary>
    Private Sub Text_Clear(ByVal Sno As Integer)
        If Sno = 0 Then
            NCode.Text = ""
            TMName.Text = ""
        End If
        Tcode.Text = ""
        TrName.Text = ""
        TrKname.Text = ""
        TJikyu.Text = ""
        TZankyu.Text = ""
        TInTime.Text = "00:00"
        TOutTime.Text = "00:00"
        Kyu_chk.Checked = False
        Kyu_chk.Text = "休憩無"
        TKyu.Text = "00:00"
        Zipp.Text = ""
        Addr0.Text = ""
        Addr1.Text = ""
        Addr2.Text = ""
        Tel.Text = ""
        Tel2.Text = ""
    End Sub
    ''' <summary>
    ''' Clears every box and sets tab order by handing out ck in the order of these blocks, so
    ''' reordering a block changes the tab sequence: NCode gets 0, Tcode 2, TKyu 10, Tel2 16 and
    ''' ManuButton 23. TKyu, the grid and the buttons get indexes but no tab stop; TKyu is reached
    ''' through Kyu_chk_Click or the Up key from Zipp instead. TMName is read-only because its text
    ''' only ever comes from a store lookup.
    ''' </summary>
    Private Sub Text_Act()
        Dim ck As Integer = 0
        With NCode
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TMName
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ' The store name is shown from the database and never typed.
            .ReadOnly = True
            ck += 1
        End With
        With Tcode
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TrName
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TrKname
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TJikyu
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TZankyu
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TInTime
            .Text = "00:00"
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TOutTime
            .Text = "00:00"
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With Kyu_chk
            .Checked = False
            .Text = "休憩無"
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With TKyu
            .Text = "00:00"
            .TabIndex = ck
            ' Skipped by Tab because it only matters when Kyu_chk is ticked, in which case
            ' Kyu_chk_Click focuses it directly.
            .TabStop = False
            ck += 1
        End With
        With Zipp
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With Addr0
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With Addr1
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With Addr2
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With Tel
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With Tel2
            .Text = ""
            .TabIndex = ck
            .TabStop = True
            ck += 1
        End With
        With meidat
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With
        With OKButton
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With
        With NewButton
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With
        With ClsButton
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With
        With EndButton
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With
        With Del_Chk
            .Checked = False
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With
        With ManuButton
            .TabIndex = ck
            .TabStop = False
            ck += 1
        End With

    End Sub
    ''' <summary>
    ''' The key in DA is looked up first. When 従業員_Ginput returns 0, the record is deleted (actno 2)
    ''' or updated with TDA. Any other result inserts TDA, except in delete mode, which returns that
    ''' result. TDA is rebuilt from the form, not taken from DA.
    ''' </summary>
    Private Function Data_Act(ByRef DA As 従業員_F, ByVal actno As Integer) As Integer
        Dim iRtn As Integer = 0
        Dim WDA As 従業員_F
        Dim TDA As 従業員_F
        iRtn = 0
        従業員_Clear(WDA)
        WDA = DA
        ' Looks up the key on the copy WDA, so whatever the lookup writes does not alter the
        ' caller's DA.
        iRtn = 従業員_Ginput(WDA)
        ' The record is rebuilt from the form only for add and edit; a delete needs just the key
        ' already in WDA.
        If actno <> 2 Then
            ' ○データのコピー
            Call Data_Copy(TDA)
        End If
        If iRtn = 0 Then
            If actno = 2 Then
                iRtn = 従業員_GDEL(WDA)
            Else
                iRtn = 従業員_GUPD(TDA)
            End If
        ElseIf actno <> 2 Then
            iRtn = 従業員_GINS(TDA)
        End If
        Return iRtn
    End Function
    ''' <summary>
    ''' Validates panel fields in a fixed order for cases 0 through SMax and fills DA as it goes.
    ''' The first failure shows one message, focuses the offending box and ends the loop, returning
    ''' 1; otherwise 0. NewButton passes 0, so only the store number is checked; OKButton passes 8,
    ''' which covers cases 0 to 7. A wage of 0 and a time of exactly 00:00 are both rejected as
    ''' missing, and the kana name, postcode, addresses and phones are never checked.
    ''' </summary>
    Private Function Inp_Chk(ByRef DA As 従業員_F, ByVal SMax As Integer) As Integer
        Dim iRtn As Integer = 0
        Call 従業員_Clear(DA)
        For Sno As Integer = 0 To SMax
            Select Case Sno
                Case 0
                    With NCode
                        If IsNumeric(.Text) = False Then
                            MsgBox("店NOを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        Else
                            DA.店NO = Val(.Text)
                        End If
                    End With
                Case 1
                    With Tcode
                        If IsNumeric(.Text) = False Then
                            MsgBox("従業員コードを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        Else
                            DA.従業員NO = Val(.Text)
                        End If
                    End With
                Case 2
                    Dim mode As Integer = 0
                    With TrName
                        If Len(Trim(.Text)) > 0 Then
                            ' The trimmed name is reworked by Moji_Wari against the box's
                            ' MaxLength before the emptiness test, and the box shows the reworked
                            ' text.
                            .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, mode)
                        End If
                        If Len(Trim(.Text)) = 0 Then
                            MsgBox("従業員名を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        End If
                        ' Any earlier failure has already ended the loop, so iRtn is non-zero here
                        ' only when this case has just failed.
                        If iRtn = 0 Then
                            DA.従業員名 = Trim(.Text)
                        End If
                    End With
                Case 3
                    With TJikyu
                        ' Non-numeric text leaves 時間給 at its cleared value, so entries such as
                        ' "abc" and "0" both reach the message below.
                        If IsNumeric(.Text) Then
                            DA.時間給 = kanmanukiL(.Text)
                        End If
                        If DA.時間給 = 0 Then
                            MsgBox("時間給を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        End If
                    End With
                Case 4
                    With TZankyu
                        If IsNumeric(.Text) Then
                            DA.残業給 = kanmanukiL(.Text)
                        End If
                        If DA.残業給 = 0 Then
                            MsgBox("残業給を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        End If
                    End With
                Case 5
                    With TInTime
                        If IsDate(.Text) Then
                            DA.基本出勤 = Format(CDate(.Text), "HH:mm")
                        End If
                        ' Comparing the HHmm form rejects exactly midnight, and also an entry that
                        ' IsDate refused, which leaves the value set by 従業員_Clear.
                        If Format(DA.基本出勤, "HHmm") = "0000" Then
                            MsgBox("基本出勤を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        End If
                    End With
                Case 6
                    With TOutTime
                        If IsDate(.Text) Then
                            DA.基本退社 = Format(CDate(.Text), "HH:mm")
                        End If
                        If Format(DA.基本退社, "HHmm") = "0000" Then
                            MsgBox("基本退社を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                            iRtn = 1
                            .Focus()
                        End If
                    End With
                Case 7
                    With Kyu_chk
                        DA.休憩FLG = 0
                        If .Checked = True Then
                            DA.休憩FLG = 1
                        End If
                    End With
                    ' The break time is validated only when Kyu_chk is ticked; unticked, any text
                    ' in TKyu is ignored.
                    If DA.休憩FLG <> 0 Then
                        With TKyu
                            If IsDate(.Text) Then
                                DA.休憩時間 = Format(CDate(.Text), "HH:mm")
                            End If
                            If Format(DA.休憩時間, "HHmm") = "0000" Then
                                MsgBox("休憩h時間を確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                                iRtn = 1
                                .Focus()
                            End If
                        End With
                    End If

            End Select
            ' Stops at the first error so only one message is shown and focus stays on that box.
            If iRtn <> 0 Then
                Exit For
            End If
        Next
        Return iRtn
    End Function

    ''' <summary>
    ''' Drops the current cell, then every column and row. Grid_Set rebuilds the columns right
    ''' after, so the grid is never filled without its columns.
    ''' </summary>
    Private Sub Grid_Clear()

        With meidat
            .CurrentCell = Nothing
            .Columns.Clear()     ' 既に作成されているカラムも消去
            .Rows.Clear()        ' 既に作成されている行も消去
        End With
    End Sub
    ''' <summary>
    ''' Adds one row by value in the order of the 17 columns built by Grid_Set. meidat_CellClick
    ''' reads cells 0, 1 and 2 as store number, employee number and name, so that order must be
    ''' kept. Both wages are formatted by kanma to width 5.
    ''' </summary>
    Private Sub Grid_ADD(ByVal DA As 従業員_F)
        With meidat
            .Rows.Add({DA.店NO, DA.従業員NO, Trim(DA.従業員名),
                       Trim(DA.カナ名), kanma(DA.時間給, 5, 0), kanma(DA.残業給, 5, 0),
                        Format(DA.基本出勤, "HH:mm"), Format(DA.基本退社, "HH:mm"),
                        DA.休憩FLG, Format(DA.休憩時間, "HH:mm"), Trim(DA.郵便番号),
                        Trim(DA.住所1), Trim(DA.住所2), Trim(DA.住所3), Trim(DA.自宅電話),
                        Trim(DA.携帯電話), Trim(DA.店名)})

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's 17 read-only text columns from scratch, clearing all rows as well. Rows
    ''' are added by value in Grid_ADD and no data source is bound, so a column's position, not its
    ''' DataPropertyName, decides which value it shows. Any exception is shown with its full trace
    ''' and leaves whatever columns were added so far.
    ''' </summary>
    Private Sub Grid_Set()
        Dim iCol As Integer
        Dim iMax As Integer
        Dim iRec As Integer = 0
        ' Must equal the number of columns created below minus one; it sizes the Column array and
        ' bounds the adding loop.
        iMax = 16 ' 列の最大インデックス
        Call Grid_Clear()
        Try
            'データグリッドビューのスタイルを設定します.
            meidat.Font = New Font("ＭＳ ゴシック", 12)
            meidat.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            'データグリッドビューの列の自動作成を禁止します.
            meidat.AutoGenerateColumns = False
            '列幅の自動調節を禁止します.
            meidat.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            '列ヘッダーの高さを設定します.
            meidat.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
            meidat.ColumnHeadersHeight = 40
            meidat.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            Dim Column() As DataGridViewTextBoxColumn
            'データグリッドビューの列データを設定します.
            ReDim Column(iMax)

            iRec = 0 ' 0
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "店NO"
            Column(iRec).HeaderText = "店NO"
            Column(iRec).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Column(iRec).Width = 30
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "従業員NO"
            Column(iRec).HeaderText = "従業員NO"
            Column(iRec).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Column(iRec).Width = 30

            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "従業員名"
            Column(iRec).HeaderText = "従業員名"
            Column(iRec).Width = 160
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "カナ名"
            Column(iRec).HeaderText = "カナ名"
            Column(iRec).Width = 120

            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "時間給"
            Column(iRec).HeaderText = "時間給"
            Column(iRec).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Column(iRec).Width = 70
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "残業給"
            Column(iRec).HeaderText = "残業給"
            Column(iRec).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Column(iRec).Width = 70

            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "基本出勤"
            Column(iRec).HeaderText = "基本出勤"
            Column(iRec).Width = 50
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "基本退社"
            Column(iRec).HeaderText = "基本退社"
            Column(iRec).Width = 50

            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "休憩FLG"
            Column(iRec).HeaderText = "休憩FLG"
            Column(iRec).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Column(iRec).Width = 20
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "休憩時間"
            Column(iRec).HeaderText = "休憩時間"
            Column(iRec).Width = 50

            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "郵便番号"
            Column(iRec).HeaderText = "郵便番号"
            Column(iRec).Width = 80
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "住所1"
            Column(iRec).HeaderText = "住所1"
            Column(iRec).Width = 140
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "住所2"
            Column(iRec).HeaderText = "住所2"
            Column(iRec).Width = 120
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "住所3"
            Column(iRec).HeaderText = "住所3"
            Column(iRec).Width = 120
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "自宅電話"
            Column(iRec).HeaderText = "自宅電話"
            Column(iRec).Width = 150
            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "携帯電話"
            Column(iRec).HeaderText = "携帯電話"
            Column(iRec).Width = 150

            iRec += 1
            Column(iRec) = New DataGridViewTextBoxColumn()
            Column(iRec).DataPropertyName = "店名"
            Column(iRec).HeaderText = "店名"
            ' The store name column is set to its minimum width, so the name travels with each row
            ' while taking almost no space.
            Column(iRec).Width = Column(iRec).MinimumWidth

            For iCol = 0 To iMax
                meidat.Columns.Add(Column(iCol)) '列を追加します.
                ' Readonly処理
                Column(iCol).ReadOnly = True
            Next
            ' Freezing column 2 also freezes the two to its left, so store number, employee number
            ' and name stay in view while the grid scrolls sideways.
            meidat.Columns(2).Frozen = True
        Catch ex As Exception
            'エラー処理を記述します.
            MessageBox.Show(ex.ToString, "Grid_Setで例外発生")
        End Try
    End Sub
    ''' <summary>
    ''' Fills Mise_LIst with one "number:name" entry per store in 店NO order and selects the first
    ''' entry. It returns 0 when at least one store was read and 1 when the table is empty or the
    ''' query fails. Mise_LIst_Click splits entries at the colon to recover the number, so the
    ''' separator must stay.
    ''' </summary>
    Private Function 店_Aditm() As Integer
        Dim Apath As MDBDB_F
        Dim wsql As String
        Dim cn As System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim sSel As String
        Dim iRtn As Integer = 0
        iRtn = 0
        Access_JetSET(Apath)
        Dim DA As 店_F
        ' The wait cursor set here is reset at the end on both the success and exception paths.
        Cursor.Current = Cursors.WaitCursor
        With Mise_LIst
            .Items.Clear() : wsql = "店マスタ"
            sSel = " SELECT * "
            sSel &= " FROM " & wsql
            sSel &= " ORDER BY 店NO "
            Try
                cn = New System.Data.OleDb.OleDbConnection(Apath.MDB_DBConection)
                cm = New System.Data.OleDb.OleDbCommand(sSel, cn)
                cm.CommandTimeout = 0
                cn.Open()
                dr = cm.ExecuteReader()
                ' Set just before reading, so an empty table returns 1 and File_Open tells the
                ' user to register stores first.
                iRtn = 1
                Do While dr.Read = True
                    iRtn = 0
                    店_Copy(DA, dr)
                    .Items.Add(skanma(DA.店NO, NCode.MaxLength, 0) & ":" & Trim(DA.店名))
                Loop
                dr.Close()
                cn.Close()
                With cm
                    .Connection = Nothing
                    .Transaction = Nothing
                End With
                If .Items.Count > 0 Then
                    ' Going to -1 before 0 selects the first entry through a genuine change of
                    ' index, even when the list already pointed at it.
                    .SelectedIndex = -1 : .SelectedIndex = 0
                End If
                DA.ER_String = ""
            Catch ex As Exception
                iRtn = 1
                DA.ER_String = ex.Message
                MessageBox.Show(DA.ER_String, "メッセージ")
            End Try
        End With
        Cursor.Current = Cursors.Default
        Return iRtn
    End Function
    ''' <summary>
    ''' Rebuilds the grid and lists every employee of DA.店NO in 従業員NO order, one Grid_ADD per row.
    ''' It returns 0, or -1 on an exception whose message is shown unless it contains 見つかりません.
    ''' Grid_Set runs first, so the grid is emptied even when the query then fails.
    ''' </summary>
    Private Function 従業員_Aditm(ByVal DA As 従業員_F) As Integer
        Dim WDA As 従業員_F
        Dim Apath As MDBDB_F
        Dim wsql As String
        Dim cn As System.Data.OleDb.OleDbConnection
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim sSel As String
        Dim iRtn As Integer = 0
        iRtn = 0
        Access_JetSET(Apath)
        Cursor.Current = Cursors.WaitCursor
        ' 表示クリア
        Call Grid_Set()
        wsql = "従業員マスタ"
        sSel = " SELECT * "
        sSel &= " FROM " & wsql
        sSel &= " WHERE 店NO =" & DA.店NO
        sSel &= " ORDER BY 従業員NO "
        Try
            cn = New System.Data.OleDb.OleDbConnection(Apath.MDB_DBConection)
            cm = New System.Data.OleDb.OleDbCommand(sSel, cn)
            cm.CommandTimeout = 0
            cn.Open()
            dr = cm.ExecuteReader()
            Do While dr.Read = True
                iRtn = 0
                従業員_Copy(WDA, dr)
                ' ○表示
                Call Grid_ADD(WDA)
            Loop
            dr.Close()
            cn.Close()
            With cm
                .Connection = Nothing
                .Transaction = Nothing
            End With
            WDA.ER_String = ""
        Catch ex As Exception
            ' Closes whatever was opened before the failure; dr and cn are still Nothing if the
            ' exception came before their assignment.
            If dr IsNot Nothing Then dr.Close()
            If cn IsNot Nothing Then cn.Close()
            iRtn = -1
            WDA.ER_String = ex.Message
            If InStr(WDA.ER_String, "見つかりません") = 0 Then
                Dim msg As String
                msg = WDA.ER_String
                MessageBox.Show(msg, "メッセージ")
            End If
        End Try
        Cursor.Current = Cursors.Default
        Return iRtn
    End Function

    ''' <summary>
    ''' Runs the start-up steps in order and stops at the first non-zero result, which Shown treats
    ''' as fatal and closes the form. Step 0 opens through KyuH001_Open and, if that succeeds, loads
    ''' the store list. Step 1 opens through KyuH002_Open and applies Licen_Chk. Step 2 does
    ''' nothing. With no stores, 店_Aditm returns 1, the user is asked to register stores, and the
    ''' loop ends before step 1.
    ''' </summary>
    Private Function File_Open() As Integer
        Dim iRec As Integer = 0
        Dim Uri_str As String = ""
        Dim iTable As Integer = 0
        iRec = 0
        Uri_str = ""
        iTable = 0
        For iRec = 0 To 2
            Select Case iRec
                Case 0
                    ' ○マスタ
                    iTable = KyuH001_Open(Uri_str, 0)
                    If iTable = 0 Then
                        ' A failure here only shows the message below; iTable stays non-zero, so
                        ' the loop exits and the form closes.
                        iTable = 店_Aditm()
                        If iTable <> 0 Then
                            MsgBox("店マスタを先に登録して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                        End If
                    End If
                Case 1
                    ' ○マスタ
                    iTable = KyuH002_Open(Uri_str, 0)
                    ' ライセンスのチェック
                    Call Licen_Chk()
                Case 2
            End Select
            If iTable <> 0 Then
                Exit For
            End If
        Next
        Return iTable

    End Function
    '***********************************************************
    Private Sub Formm02_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown is raised once per form, and the flag also keeps File_Open from running again if
        ' this handler is re-entered.
        If Active_chk = 0 Then
            Active_chk = 1
            Dim iRtn As Integer = 0
            iRtn = File_Open()
            ' Restores the wait cursor that Load set, whatever File_Open returned.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If iRtn = 0 Then
                ' On Error Resume Next lets a failed focus call pass without an error while the
                ' form is opening.
                On Error Resume Next
                meidat.Focus()
            Else
                Me.Close()
            End If
            Active_chk = 1
        End If

    End Sub
    ''' <summary>
    ''' Prepares the form before it is shown: resets the flags and mode, applies Form_Set, builds
    ''' the tab order and blank boxes, hides the panel and store list, enables the buttons and
    ''' builds an empty grid. The wait cursor it sets stays until Shown has finished File_Open.
    ''' </summary>
    Private Sub Formm02_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer = 0
        For i = 0 To 5
            setting(i) = 0
        Next i
        Active_chk = 0
        ACT_NO = 0
        Call Form_Set(Me, 2)
        Call Text_Act()
        Call Panel_VB(False)
        Call LIst_VB(0)
        Call Button_VB(True)
        Call Grid_Set()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

    End Sub
    ''' <summary>
    ''' Turning off CausesValidation as the mouse goes down, before the click moves focus, keeps the
    ''' focused box's validation from blocking the close.
    ''' </summary>
    Private Sub EndButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EndButton.MouseDown

        With EndButton
            .CausesValidation = False
        End With
    End Sub
    Private Sub EndButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles a click on an employee row. The key is read from cells 0 and 1 and the name from
    ''' cell 2; nothing happens unless both numbers are non-zero. In delete mode the user confirms,
    ''' the record is removed through 従業員_GDEL and the row is taken out of the grid. Otherwise the
    ''' record is reloaded through 従業員_Ginput and shown in the panel in edit mode.
    ''' </summary>
    Private Sub meidat_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles meidat.CellClick
        Dim WDA As 従業員_F
        Dim icnt As Integer = 0
        Dim iRtn As Integer = 0

        '  選択されている行数
        icnt = meidat.Rows.GetRowCount(DataGridViewElementStates.Selected)

        ' クリア
        Call 従業員_Clear(WDA)
        With meidat
            If icnt > 0 Then
                ' An empty or Nothing cell trims to an empty string, so a blank first cell leaves
                ' both numbers at 0 and the click does nothing further.
                If Len(Trim(.CurrentRow.Cells(0).Value)) > 0 Then
                    If IsNumeric(.CurrentRow.Cells(0).Value) Then
                        WDA.店NO = Val(.CurrentRow.Cells(0).Value.ToString)
                    End If
                    If IsNumeric(.CurrentRow.Cells(1).Value) Then
                        WDA.従業員NO = Val(.CurrentRow.Cells(1).Value.ToString)
                    End If
                    If Len(Trim(.CurrentRow.Cells(2).Value)) > 0 Then
                        WDA.従業員名 = (Trim((.CurrentRow.Cells(2).Value.ToString())))
                    End If
                End If
                If WDA.店NO <> 0 And WDA.従業員NO <> 0 Then
                    If ACT_NO = 2 Then
                        ' DefaultButton2 makes No the default, so an Enter press while the dialog
                        ' is open does not delete.
                        If MsgBox("従業員情報 " & skanma(WDA.従業員NO, 3, 0) & Trim(WDA.従業員名) & vbLf & "を削除しますか。",
                               MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Yes Then
                            iRtn = 従業員_GDEL(WDA)
                            If iRtn = 0 Then
                                ' ○表示データ消去
                                .Rows.RemoveAt(.CurrentRow.Index)
                                ' The limit is re-checked after a delete, because removing a
                                ' record can lift the block on NewButton.
                                Call Licen_Chk()
                            End If
                        End If
                        ' Delete mode ends after every attempt, whether the user answered Yes or
                        ' No and whether the delete succeeded.
                        Del_Chk.Checked = False
                        ACT_NO = 0

                        Call BTN_TXT(ACT_NO)
                        On Error Resume Next
                        meidat.Focus()
                    Else
                        ' ○DB検索
                        iRtn = 従業員_Ginput(WDA)
                        If iRtn = 0 Then
                            ' Switching to edit mode here makes a later Enter in Tcode require an
                            ' existing record.
                            ACT_NO = 1
                            Call BTN_TXT(ACT_NO)
                            ' ○データ表示
                            Call Data_Disp(WDA)
                            Call Panel_VB(True)
                            On Error Resume Next
                            Tcode.Focus()
                        End If
                    End If
                End If
            Else
                MessageBox.Show("情報を選択して下さい。", "メッセージ")
                Exit Sub
            End If
        End With
    End Sub

    Private Sub ClsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClsButton.Click

        ' Only hides the panel; the mode and the panel's contents are kept.
        Call Panel_VB(False)
        On Error Resume Next
        meidat.Focus()
    End Sub
    ''' <summary>
    ''' Same reason as EndButton_MouseDown: the clear action must not be stopped by validation of
    ''' the box being left.
    ''' </summary>
    Private Sub ClsButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ClsButton.MouseDown

        With ClsButton
            .CausesValidation = False
        End With
    End Sub
    ''' <summary>
    ''' The save runs on mouse down, so only a mouse press triggers it; OKButton has no tab stop.
    ''' All fields are validated first, the user confirms, Data_Act writes in the current mode, and
    ''' on success the panel is reset for the next entry and the grid is reloaded from the database.
    ''' </summary>
    Private Sub OKButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OKButton.MouseDown
        Dim msgbtn As Integer = 0
        Dim msg As String = ""
        Dim DA As 従業員_F
        Dim MsgConst As Integer = 0
        Dim iRtn As Integer = 0
        msgbtn = 0
        MsgConst = 0
        iRtn = 0
        msg = ""
        Call 従業員_Clear(DA)
        If Inp_Chk(DA, 8) <> 0 Then
            Exit Sub
        End If
        Select Case ACT_NO
            Case 0
                msg = "登 録"
            Case 1
                msg = "修 正"
            Case 2
                msg = "削 除"
                ' 256 is the value of MsgBoxStyle.DefaultButton2, so for a delete No becomes the
                ' default button instead of Yes.
                MsgConst = 256
        End Select
        msgbtn = MsgBox(msg & "しますか。",
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1 + MsgConst, "確認")
        ' 6 is MsgBoxResult.Yes; any other answer skips the save and only moves focus back to
        ' Tcode.
        If msgbtn = 6 Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Call Button_VB(False)
            ' DA was filled by Inp_Chk and supplies the key; the record written is rebuilt from
            ' the form inside Data_Act.
            iRtn = Data_Act(DA, ACT_NO)
            If iRtn = 0 Then
                Call Text_Clear(1)
                ' ○ｺｰﾄﾞの設定
                Tcode.Text = Next_Code(DA, 1)
                ' ○画面の更新
                従業員_Aditm(DA)
                Del_Chk.Checked = False
                ACT_NO = 0
                Call BTN_TXT(ACT_NO)
                Call Panel_VB(False)
            End If
            ' The buttons and the cursor are restored, and the limit is re-checked, whether or not
            ' the save succeeded. The label and delete box follow the mode it sets.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Call Button_VB(True)
            ' ライセンスのチェック
            Call Licen_Chk()
            Del_Chk.Checked = False
            Call BTN_TXT(ACT_NO)
        End If
        On Error Resume Next
        Tcode.Focus()
    End Sub
    ''' <summary>
    ''' A ticked box enters delete mode; unticking returns to add mode, even if the panel was in
    ''' edit mode before.
    ''' </summary>
    Private Sub Del_Chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Del_Chk.Click

        ACT_NO = 0
        With Del_Chk
            If .Checked = True Then
                ACT_NO = 2
            Else
                .Checked = False
            End If
        End With
        Call BTN_TXT(ACT_NO)
    End Sub

    ''' <summary>
    ''' Starts a new entry for the store in NCode. Only the store number is validated, the employee
    ''' boxes are cleared, the next free code is proposed in Tcode and the panel is shown in add
    ''' mode. Licen_Chk disables this button while the limit is exceeded.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ACT_NO = 0
        Dim DA As 従業員_F
        If Inp_Chk(DA, 0) <> 0 Then
            Exit Sub
        End If
        ' Inp_Chk's DA is replaced by a record holding the store number and name, which is all
        ' Next_Code needs.
        Call Mise_Copy(DA)
        Call Text_Clear(1)
        Call LIst_VB(0)
        Tcode.Text = Next_Code(DA, 1)
        With Del_Chk
            If .Checked = True Then
                .Checked = False
            End If
        End With
        Call Panel_VB(True)
        On Error Resume Next
        Tcode.Focus()
        Call BTN_TXT(ACT_NO)
    End Sub

    ''' <summary>
    ''' Selecting all text makes typing replace the old code.
    ''' </summary>
    Private Sub Tcode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tcode.GotFocus
        With Tcode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub

    ''' <summary>
    ''' On Enter or Tab it reads both numbers and, when both are non-zero, checks the code with
    ''' 従業員_Input in the current mode. KeyData must match exactly, so Shift+Tab or any other
    ''' modified key is not handled here. A zero result reformats the code and moves to the name,
    ''' 999 hides the panel, and any other result keeps focus in the code box.
    ''' </summary>
    Private Sub Tcode_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Tcode.PreviewKeyDown
        Dim DA As 従業員_F
        Dim Inp_no As Integer = 0
        EnKey_Chk = 0
        Call 従業員_Clear(DA)
        ' ○エンターキーが押された場合
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            EnKey_Chk = 1
            With NCode
                If IsNumeric(.Text) Then
                    DA.店NO = kanmanukiL(.Text)
                End If
            End With
            With Tcode
                If IsNumeric(.Text) Then
                    DA.従業員NO = kanmanukiL(.Text)
                End If
                ' Defaults to 1 so that a missing store or employee number keeps focus here
                ' without a database call.
                Inp_no = 1
                If DA.従業員NO <> 0 And DA.店NO <> 0 Then
                    Inp_no = 従業員_Input(DA, 0)
                End If
                ' Marking Tab as an input key stops the form's own tab navigation, leaving focus
                ' to the branches below.
                e.IsInputKey = True
                If Inp_no = 0 Then
                    .Text = skanma(DA.従業員NO, .MaxLength, 0)
                    TrName.Focus()
                ElseIf Inp_no = 999 Then
                    Call Panel_VB(False)
                Else
                    .Focus()
                End If
            End With
        End If
        setting(4) = 0

    End Sub

    Private Sub TrName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrName.GotFocus
        With TrName
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub

    ''' <summary>
    ''' On Enter or Tab the name is reworked by Moji_Wari and focus moves to the kana name; Up moves
    ''' back to Tcode. EnKey_Chk is raised before the move so the LostFocus it causes does not
    ''' rework the name a second time.
    ''' </summary>
    Private Sub TrName_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TrName.PreviewKeyDown
        Dim iRec As Integer = 0
        iRec = 0
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TrName
                EnKey_Chk = 1
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRec)
                End If
            End With
            e.IsInputKey = True
            TrKname.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Tcode.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Reworks the name when focus leaves by mouse or by a key this form does not handle; skipped
    ''' when the Enter or Tab path has already done it.
    ''' </summary>
    Private Sub TrName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrName.LostFocus
        Dim iRec As Integer = 0
        iRec = 0
        If EnKey_Chk = 0 Then
            With TrName
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRec)
                End If
            End With
        End If
    End Sub

    Private Sub TrKname_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrKname.GotFocus
        With TrKname
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the name box: rework on Enter or Tab, then move to the hourly wage; Up
    ''' returns to the name.
    ''' </summary>
    Private Sub TrKname_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TrKname.PreviewKeyDown
        Dim iRec As Integer = 0
        iRec = 0
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TrKname
                EnKey_Chk = 1
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRec)
                End If
            End With
            e.IsInputKey = True
            TJikyu.Focus()
        End If
        If e.KeyData = Keys.Up Then
            TrName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Covers leaving the kana box by any route other than Enter or Tab.
    ''' </summary>
    Private Sub TrKname_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrKname.LostFocus
        Dim iRec As Integer = 0
        iRec = 0
        If EnKey_Chk = 0 Then
            With TrKname
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRec)
                End If
            End With
        End If
    End Sub
    Private Sub TJikyu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TJikyu.GotFocus

        With TJikyu
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Numeric text is reformatted by kanma to the box's MaxLength; other text is left as typed for
    ''' Inp_Chk to reject. Focus then moves to the overtime wage.
    ''' </summary>
    Private Sub TJikyu_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TJikyu.PreviewKeyDown
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TJikyu
                ' 金額編集
                If Len(Trim(.Text)) > 0 Then
                    If IsNumeric(.Text) Then
                        .Text = kanma(.Text, .MaxLength, 0)
                    End If
                End If
            End With
            e.IsInputKey = True
            TZankyu.Focus()
        End If
        If e.KeyData = Keys.Up Then
            TrKname.Focus()
        End If
    End Sub
    Private Sub TZankyu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TZankyu.GotFocus

        With TZankyu
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Same amount handling as TJikyu, then on to the start time; Up goes back to the hourly wage.
    ''' </summary>
    Private Sub TZankyu_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TZankyu.PreviewKeyDown

        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TZankyu
                ' 金額編集
                If Len(Trim(.Text)) > 0 Then
                    If IsNumeric(.Text) Then
                        .Text = kanma(.Text, .MaxLength, 0)
                    End If
                End If
            End With
            e.IsInputKey = True
            TInTime.Focus()
        End If
        If e.KeyData = Keys.Up Then
            TJikyu.Focus()
        End If
    End Sub

    Private Sub TInTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TInTime.GotFocus

        With TInTime
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Non-empty text is normalised by Time_TInput before moving to the end time; Inp_Chk later
    ''' accepts only text that IsDate can read.
    ''' </summary>
    Private Sub TInTime_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TInTime.PreviewKeyDown
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TInTime
                ' 時間編集
                If Len(Trim(.Text)) > 0 Then
                    .Text = Time_TInput(.Text)
                End If
            End With
            e.IsInputKey = True
            TOutTime.Focus()
        End If
        If e.KeyData = Keys.Up Then
            TZankyu.Focus()
        End If
    End Sub

    Private Sub TOutTime_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TOutTime.GotFocus
        With TOutTime
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Same time handling, then focus goes to the break checkbox instead of the break time.
    ''' </summary>
    Private Sub TOutTime_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TOutTime.PreviewKeyDown
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TOutTime
                ' 時間編集
                If Len(Trim(.Text)) > 0 Then
                    .Text = Time_TInput(.Text)
                End If
            End With
            e.IsInputKey = True
            Kyu_chk.Focus()
        End If
        If e.KeyData = Keys.Up Then
            TInTime.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Updates the caption to match the tick and jumps to the next field: ticked goes to TKyu,
    ''' which has no tab stop of its own, and unticked skips straight to the postcode.
    ''' </summary>
    Private Sub Kyu_chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Kyu_chk.Click
        Dim iFlag As Integer = 0
        With Kyu_chk
            If .Checked = True Then
                .Text = "休憩有"
                iFlag = 1
            Else
                .Text = "休憩無"
            End If
        End With
        If iFlag = 0 Then
            Zipp.Focus()
        Else
            TKyu.Focus()
        End If
    End Sub
    Private Sub Tkyu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TKyu.GotFocus

        With TKyu
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Normalises the break time and moves on to the postcode; Up goes back to the checkbox.
    ''' </summary>
    Private Sub Tkyu_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TKyu.PreviewKeyDown

        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With TKyu
                ' 時間編集
                If Len(Trim(.Text)) > 0 Then
                    .Text = Time_TInput(.Text)
                End If
            End With
            e.IsInputKey = True
            Zipp.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Kyu_chk.Focus()
        End If
    End Sub

    Private Sub Zipp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Zipp.GotFocus
        With Zipp
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Up mirrors the forward path: it returns to the break time when Kyu_chk is ticked and to the
    ''' end time when it is not, because TKyu is skipped when unticked.
    ''' </summary>
    Private Sub Zipp_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Zipp.PreviewKeyDown
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            e.IsInputKey = True
            Addr0.Focus()
        End If
        If e.KeyData = Keys.Up Then
            With Kyu_chk
                If .Checked = False Then
                    TOutTime.Focus()
                Else
                    TKyu.Focus()
                End If
            End With
        End If
    End Sub

    Private Sub Addr0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Addr0.GotFocus
        With Addr0
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Reworks the first address line with Moji_Wari on Enter or Tab, raising EnKey_Chk so
    ''' Addr0_LostFocus does not repeat it.
    ''' </summary>
    Private Sub Addr0_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Addr0.PreviewKeyDown
        Dim iRtn As Integer = 0
        iRtn = 0
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With Addr0
                EnKey_Chk = 1
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRtn)
                End If
            End With
            e.IsInputKey = True
            Addr1.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Zipp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reworks the first address line when it is left without Enter or Tab.
    ''' </summary>
    Private Sub Addr0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Addr0.LostFocus
        Dim iRtn As Integer = 0
        iRtn = 0
        If EnKey_Chk = 0 Then
            With Addr0
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRtn)
                End If
            End With
        End If
    End Sub

    Private Sub Addr1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Addr1.GotFocus
        With Addr1
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Same handling for the second address line, moving on to the third.
    ''' </summary>
    Private Sub Addr1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Addr1.PreviewKeyDown
        Dim iRtn As Integer = 0
        iRtn = 0
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With Addr1
                EnKey_Chk = 1
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRtn)
                End If
            End With
            e.IsInputKey = True
            Addr2.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Addr0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reworks the second address line when it is left without Enter or Tab.
    ''' </summary>
    Private Sub Addr1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Addr1.LostFocus
        Dim iRtn As Integer = 0
        iRtn = 0
        If EnKey_Chk = 0 Then
            With Addr1
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRtn)
                End If
            End With
        End If
    End Sub
    Private Sub Addr2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Addr2.GotFocus
        With Addr2
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' Same handling for the third address line, moving on to the home phone.
    ''' </summary>
    Private Sub Addr2_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Addr2.PreviewKeyDown
        Dim iRtn As Integer = 0
        iRtn = 0
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With Addr2
                EnKey_Chk = 1
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRtn)
                End If
            End With
            e.IsInputKey = True
            Tel.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Addr1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Reworks the third address line when it is left without Enter or Tab.
    ''' </summary>
    Private Sub Addr2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Addr2.LostFocus
        Dim iRtn As Integer = 0
        iRtn = 0
        If EnKey_Chk = 0 Then
            With Addr2
                If Len(Trim(.Text)) > 0 Then
                    .Text = Moji_Wari(Trim(.Text), 1, .MaxLength, iRtn)
                End If
            End With
        End If
    End Sub
    Private Sub Tel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tel.GotFocus
        With Tel
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub

    ''' <summary>
    ''' Phone numbers are passed through unchanged; Enter or Tab only moves to the mobile phone.
    ''' </summary>
    Private Sub Tel_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Tel.PreviewKeyDown
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            e.IsInputKey = True
            Tel2.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Addr2.Focus()
        End If
    End Sub

    Private Sub Tel2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tel2.GotFocus
        With Tel2
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
        EnKey_Chk = 0
    End Sub

    ''' <summary>
    ''' The mobile phone is the last field, so Enter or Tab keeps focus here; saving is left to the
    ''' OK button.
    ''' </summary>
    Private Sub Tel2_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Tel2.PreviewKeyDown
        EnKey_Chk = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            e.IsInputKey = True
            Tel2.Focus()
        End If
        If e.KeyData = Keys.Up Then
            Tel.Focus()
        End If
    End Sub

    ' パネル移動
    Private Sub PanelFrame_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelFrame.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Cursor.Current = Cursors.Hand
            startX = e.X
            StartY = e.Y
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Moves the panel by the mouse's offset from the press point. Because e.X and e.Y are relative
    ''' to the panel as it moves, the press point stays under the cursor: pressing at (20, 10) and
    ''' moving to (25, 14) shifts the panel 5 right and 4 down.
    ''' </summary>
    Private Sub PanelFrame_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelFrame.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim c As Windows.Forms.Control
            Cursor.Current = Cursors.Hand
            c = CType(sender, Windows.Forms.Control)
            c.Left = CInt(c.Left + e.X - startX)
            c.Top = CInt(c.Top + e.Y - StartY)
            Me.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Applies the last offset and restores the normal cursor when the left button is released.
    ''' </summary>
    Private Sub PanelFrame_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelFrame.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim c As Windows.Forms.Control
            Cursor.Current = Cursors.Default
            c = CType(sender, Windows.Forms.Control)
            c.Left = CInt(c.Left + e.X - startX)
            c.Top = CInt(c.Top + e.Y - StartY)
            Me.Refresh()
        End If
    End Sub

    '=================================================================================
    ' ○店No処理
    '=================================================================================
    Private Sub Mise_LIst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.GotFocus
        ' Raising the flag here and on mouse down lets Mise_LIst_Click act only after the user has
        ' actually engaged the list.
        setting(0) = 1
    End Sub
    Private Sub Mise_LIst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mise_LIst.MouseDown
        setting(0) = 1
    End Sub
    ''' <summary>
    ''' Takes the store number from the selected "number:name" entry, loads the store with 店_Input
    ''' and, when it is found, refills the grid and focuses it. When there is no usable number or
    ''' the store is missing, focus goes to Tcode. The list is then hidden and the flag lowered.
    ''' </summary>
    Private Sub Mise_LIst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mise_LIst.Click
        Dim aryA As String()
        Dim UBnum As Integer
        Dim DA As 店_F
        Dim WDA As 従業員_F
        Dim Log_Flg As Integer = 0
        ' Ignores clicks that arrive while the list has neither focus nor a mouse press.
        If setting(0) = 0 Then
            Exit Sub
        End If
        With Mise_LIst
            aryA = Split(.SelectedItem, ":", , CompareMethod.Text)
        End With
        ' Preset to failure so that an entry without a numeric number sends focus to Tcode.
        Log_Flg = 1
        DA.店NO = 0
        ' From here on any runtime error moves to the next statement, so an entry that cannot be
        ' split or indexed still reaches the hide and reset steps.
        On Error Resume Next
        UBnum = UBound(aryA)
        If UBnum >= 0 Then
            If IsNumeric(aryA(0)) Then
                DA.店NO = Val(aryA(0))
            End If
        End If
        If DA.店NO <> 0 Then
            Log_Flg = 店_Input(DA)
        End If
        If Log_Flg = 0 Then
            WDA.店NO = DA.店NO
            従業員_Aditm(WDA)
            meidat.Focus()
        Else
            Tcode.Focus()
        End If
        Call LIst_VB(0)
        setting(0) = 0
    End Sub

    Private Sub Mise_LIst_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.LostFocus

        ' Lowering the flag on focus loss means a later click needs a fresh focus or mouse press.
        setting(0) = 0
    End Sub

    ''' <summary>
    ''' Toggles the store list: shows and focuses it when hidden, hides it otherwise.
    ''' </summary>
    Private Sub LBLA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBLA.Click

        If Mise_LIst.Visible = False Then
            Call LIst_VB(1)
            Mise_LIst.Focus()
        Else
            Call LIst_VB(0)
        End If
    End Sub
    Private Sub NCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NCode.GotFocus
        With NCode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    ''' <summary>
    ''' On Enter or Tab the typed store is looked up; empty text means store 0, which 店_Input
    ''' rejects. Because 店_Input blanks NCode first, a success writes the formatted number back,
    ''' loads that store's employees and focuses the grid. A failure leaves NCode empty with focus
    ''' in it.
    ''' </summary>
    Private Sub NCode_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles NCode.PreviewKeyDown
        Dim DA As 店_F
        Dim WDA As 従業員_F
        Dim iRtn As Integer = 0
        iRtn = 0
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then
            With NCode
                DA.店NO = 0
                If Len(Trim(.Text)) > 0 Then
                    DA.店NO = kanmanukiL(.Text)
                End If
                iRtn = 店_Input(DA)
                If iRtn = 0 Then
                    .Text = skanma(DA.店NO, .MaxLength, 0)
                    e.IsInputKey = True
                    WDA.店NO = DA.店NO
                    従業員_Aditm(WDA)
                    meidat.Focus()
                Else
                    .Focus()
                End If
            End With
        End If
    End Sub
End Class
