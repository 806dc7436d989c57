' Prints an employee list report, either for one store or for all stores. When the form is shown
' it opens the store, employee and print work files and fills the store list. The user then picks
' a store by typing its number and pressing Enter or Tab, or by clicking a list entry. The print
' button checks the input, refills the 従業員一覧 work table from the employee master joined to store
' names, and passes that table to the report printer. setting(0) acts as a flag so that a list
' click is handled only after the list got focus or a mouse press.
Option Compare Text
Public Class FormP01
    Private EnKey_Chk As Integer = 0
    Private Event_chk As Integer = 0
    ''' <summary>
    ''' Six flags (indices 0 to 5), all zeroed on Load. Only setting(0) is used: GotFocus and
    ''' MouseDown on the list set it to 1, and a handled click or LostFocus resets it to 0.
    ''' </summary>
    Dim setting(5) As Integer


    '*****************************************
    '***************** Disply Print ******
    '*****************************************

    Private Sub ManuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManuButton.Click
        HelpBas.HELP_Read(Me)
    End Sub

    ''' <summary>
    ''' Passes the report file name, 100 and the work table name to Report.Report_Out and returns
    ''' its result. PriButton_Click calls this only after Data_Set returned 0 and ignores the value
    ''' returned.
    ''' </summary>
    Private Function Print_Out(ByVal PtblName As String, ByVal NameRPT As String) As Integer
        Dim rtn As Integer = 0
        Dim stSQL As String = ""

        stSQL = NameRPT
        rtn = Report.Report_Out(stSQL, 100, PtblName)
        Return rtn
    End Function
    '******************************************
    '****** Ｐ01 Input Check        ************
    '******************************************
    Private Function Inp_Chk(ByRef DA As 従業員_F) As Integer
        Dim rtn As Integer = 0
        Dim intWK1 As Integer = 0

        従業員_Clear(DA)

        ' Only pass 0 does any work; pass 1 falls through the Select. The loop stops at the first
        ' nonzero result.
        For intWK1 = 0 To 1

            Select Case intWK1

                Case 0
                    If MIse_Chk.Checked = True Then
                        With NCode
                            If Not IsNumeric(.Text) Then
                                MsgBox("店NOを確認して下さい。", MsgBoxStyle.Exclamation, "メッセージ")
                                rtn = 1
                                .Focus()
                            Else
                                DA.店NO = Val(.Text)
                            End If
                        End With
                    End If

            End Select

            If rtn <> 0 Then
                Exit For
            End If

        Next
        Return rtn

    End Function

    ''' <summary>
    ''' Maps one employee record onto a fresh payroll record for the work table, including the
    ''' hourly and overtime rates and the standard start and leave times.
    ''' </summary>
    Private Sub 給与_従業Copy(ByRef RA As 給与_F, ByVal DA As 従業員_F)
        Dim stWork As String = ""

        給与_Clear(RA)
        RA.店NO = DA.店NO
        RA.店名 = DA.店名
        RA.従業員NO = DA.従業員NO
        RA.従業員名 = DA.従業員名
        RA.基本時間給 = DA.時間給
        RA.基本残業給 = DA.残業給

        ' The start time is formatted as four digits and split into hour and minute. For example,
        ' 08:30 gives "0830", so 定時時 = 8 and 定時分 = 30. Any result that is not four characters
        ' leaves both fields as cleared.
        stWork = Format(DA.基本出勤, "HHmm")
        If Len(Trim(stWork)) = 4 Then
            RA.定時時 = Val(Microsoft.VisualBasic.Left(Trim(stWork), 2))
            RA.定時分 = Val(Microsoft.VisualBasic.Right(Trim(stWork), 2))
        End If


        ' The leave time is split the same way into 残業時 and 残業分. For example, 17:45 gives 17 and
        ' 45.
        stWork = Format(DA.基本退社, "HHmm")
        If Len(Trim(stWork)) = 4 Then
            RA.残業時 = Val(Microsoft.VisualBasic.Left(Trim(stWork), 2))
            RA.残業分 = Val(Microsoft.VisualBasic.Right(Trim(stWork), 2))
        End If

        RA.基本出勤 = DA.基本出勤
        RA.基本退社 = DA.基本退社

    End Sub

    ''' <summary>
    ''' Rebuilds the print work table and returns 0 when every insert succeeded, or -1 when the
    ''' query failed. If the table already holds rows, KyuP00_UPDEL runs on it first. Each employee
    ''' row is then copied, given its store name, converted by 給与_従業Copy and inserted with 給与_GPINS.
    ''' The loop stops at the first nonzero insert result, and that result is returned. If no rows
    ''' match, rtn keeps the value it had before the query.
    ''' </summary>
    Private Function Data_Set(ByVal DA As 従業員_F) As Integer
        Dim WK As New 従業員_F
        Dim db As New MDBDB_F
        Dim tableName As String
        Dim Command As OleDb.OleDbCommand
        Dim Connection As OleDb.OleDbConnection
        Dim Reader As OleDb.OleDbDataReader
        Dim KR As New 給与_F

        Dim stTName As String = "従業員一覧"
        Dim stSQL As String
        Dim rtn As Integer = 0

        Access_JetSET(db)

        If KyuP00_Max(stTName) > 0 Then
            rtn = KyuP00_UPDEL(stTName)
        End If

        tableName = "従業員マスタ"
        stSQL = " SELECT "
        stSQL = stSQL & " JYU.* "
        stSQL = stSQL & ",STR.店名"
        stSQL = stSQL & " FROM " & tableName & " AS JYU "
        ' The LEFT JOIN keeps employees whose store number has no row in 店マスタ. Those rows get no
        ' store name from the reader.
        stSQL = stSQL & " LEFT JOIN 店マスタ AS STR "
        stSQL = stSQL & " ON JYU.店NO = STR.店NO"

        If DA.店NO <> 0 Then
            stSQL = stSQL & " WHERE JYU.店NO = " & DA.店NO
        End If

        ' Orders rows by store, then by employee, so the work table is filled in that order.
        stSQL = stSQL & " ORDER BY JYU.店NO,JYU.従業員NO "

        Try

            Connection = New OleDb.OleDbConnection(db.MDB_DBConection)
            Command = New OleDb.OleDbCommand(stSQL, Connection)
            ' A timeout of 0 lets the command wait with no time limit.
            Command.CommandTimeout = 0
            Connection.Open()

            Reader = Command.ExecuteReader()

            Do While Reader.Read()
                rtn = 0
                従業員_Copy(WK, Reader)

                If IsDBNull(Reader("店名")) = False Then
                    ' 店名 is set only when the joined column is not null, so an employee without a
                    ' matching store keeps the name that 従業員_Copy produced.
                    WK.店名 = Gomi_Nuki(CStr(Reader("店名")))
                End If
                給与_従業Copy(KR, WK)
                rtn = 給与_GPINS(stTName, KR)
                If rtn <> 0 Then
                    Exit Do
                End If
            Loop
            ' 処理終了		
            ' ---------------------------
            Reader.Close()
            Connection.Close()
            Command.Connection = Nothing
            Command.Transaction = Nothing
            WK.ER_String = ""

        Catch SQLexc As Exception
            If Reader IsNot Nothing Then Reader.Close()
            If Connection IsNot Nothing Then Connection.Close()
            rtn = -1
            WK.ER_String = SQLexc.Message
            ' The error text is shown unless it contains 見つかりません. CompareMethod.Binary makes this
            ' one search exact, overriding Option Compare Text.
            If InStr(WK.ER_String, "見つかりません", CompareMethod.Binary) = 0 Then
                MessageBox.Show(WK.ER_String, "メッセージ")
            End If

        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Return rtn

    End Function

    ''' <summary>
    ''' Empties both store boxes. 店_Input calls this before every lookup, so a failed lookup leaves
    ''' the boxes blank.
    ''' </summary>
    Private Sub Mise_Clear()

        With NCode
            .Text = ""
        End With
        With TMName
            .Text = ""
        End With
    End Sub
    '*****************************************
    '******* 店 TENポ表示  *********
    '*****************************************
    Private Sub Mise_Disp(ByVal DA As 店_F)
        With NCode
            .Text = skanma(DA.店NO, .MaxLength, 0)
        End With

        With TMName
            .Text = Trim(DA.店名)
        End With

    End Sub

    '*****************************************
    '***** 店情報 Set       ********
    '*****************************************
    Private Sub Mise_Copy(ByRef DA As 従業員_F)

        従業員_Clear(DA)

        With NCode
            If IsNumeric(.Text) Then
                DA.店NO = Val(.Text)
            End If
        End With

        With TMName
            DA.店名 = Trim(.Text)
        End With

    End Sub

    '*****************************************
    '************* Button Visual *************
    '*****************************************
    Private Sub Button_VB(ByVal mode As Boolean)
        PriButton.Enabled = mode
        EndButton.Enabled = mode
    End Sub
    '*****************************************
    '************ 店事情報 Read 全件 *********
    '*****************************************
    Private Function 店_Aditm() As Integer
        Dim db As New MDBDB_F

        Dim WK As New 店_F
        Dim tableName As String
        Dim Command As OleDb.OleDbCommand
        Dim Connection As OleDb.OleDbConnection
        Dim Reader As OleDb.OleDbDataReader


        Dim stSQL As String
        Dim rtn As Integer = 0

        Access_JetSET(db)

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With Mise_LIst

            .Items.Clear()

            tableName = "店マスタ"
            stSQL = " SELECT * "
            stSQL = stSQL & " FROM " & tableName
            stSQL = stSQL & " ORDER BY 店NO "

            Try

                Connection = New OleDb.OleDbConnection(db.MDB_DBConection)
                Command = New OleDb.OleDbCommand(stSQL, Connection)
                Command.CommandTimeout = 0
                Connection.Open()

                Reader = Command.ExecuteReader()

                rtn = 1
                Do While Reader.Read()
                    rtn = 0
                    店_Copy(WK, Reader)
                    ' Each entry is "number:name". Mise_LIst_Click relies on this format by
                    ' splitting on ":" and reading element 0 as the store number.
                    .Items.Add(skanma(WK.店NO, NCode.MaxLength, 0) & ":" & Trim(WK.店名))
                Loop
                ' 処理終了		
                ' ---------------------------
                Reader.Close()
                Connection.Close()
                Command.Connection = Nothing
                Command.Transaction = Nothing
                If .Items.Count > 0 Then
                    ' Setting -1 before 0 makes the selection actually change, so change events
                    ' are raised even when index 0 was already selected.
                    .SelectedIndex = -1
                    .SelectedIndex = 0
                End If
                WK.ER_String = ""

            Catch SQLexc As Exception
                If Reader IsNot Nothing Then Reader.Close()
                If Connection IsNot Nothing Then Connection.Close()
                rtn = 1
                WK.ER_String = SQLexc.Message
                MessageBox.Show(WK.ER_String, "メッセージ")
            End Try

        End With
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Return rtn


    End Function
    '*****************************************
    '***************** 店事情報 Read *********
    '*****************************************
    Private Function 店_Input(ByRef DA As 店_F) As Integer
        Dim db As New MDBDB_F
        Dim WK As New 店_F
        Dim tableName As String
        Dim Command As OleDb.OleDbCommand
        Dim Connection As OleDb.OleDbConnection
        Dim Reader As OleDb.OleDbDataReader

        Dim stSQL As String
        Dim rtn As Integer = 0

        Access_JetSET(db)

        rtn = 1
        店_Clear(WK)
        WK = DA
        Mise_Clear()
        If WK.店NO = 0 Then
            Return rtn
        End If

        tableName = "店マスタ"
        stSQL = " SELECT * "
        stSQL = stSQL & " FROM " & tableName
        stSQL = stSQL & " WHERE 店NO = " & WK.店NO

        Try

            Connection = New OleDb.OleDbConnection(db.MDB_DBConection)
            Command = New OleDb.OleDbCommand(stSQL, Connection)
            Command.CommandTimeout = 0
            Connection.Open()

            Reader = Command.ExecuteReader()

            If (Reader.Read() = True) Then
                店_Copy(DA, Reader)
                Mise_Disp(DA)
                rtn = 0
            Else
                MsgBox("店NO未登録です。", MsgBoxStyle.Exclamation, "メッセージ")
            End If
            ' 処理終了		
            ' ---------------------------
            Reader.Close()
            Connection.Close()
            Command.Connection = Nothing
            Command.Transaction = Nothing
            DA.ER_String = ""

        Catch SQLexc As Exception
            If Reader IsNot Nothing Then Reader.Close()
            If Connection IsNot Nothing Then Connection.Close()
            rtn = 1
            DA.ER_String = SQLexc.Message

        End Try

        Return rtn

    End Function
    '*****************************************
    '************** Data Open ****************
    '*****************************************
    Private Function File_Open() As Integer
        Dim intWK1 As Integer
        Dim stPass As String = ""
        Dim rtn As Integer = 0

        stPass = ""
        rtn = 0

        For intWK1 = 0 To 2

            Select Case intWK1
                Case 0 '店ファイル
                    rtn = KyuH001_Open(stPass, 0)

                    If rtn = 0 Then
                        rtn = 店_Aditm() '店マスタ
                    End If

                Case 1 '従業員マスタ
                    rtn = KyuH002_Open(stPass, 0)
            End Select
            If rtn <> 0 Then
                Exit For
            End If
        Next
        Return rtn

    End Function
    '*****************************************
    '*********** P Data Open *****************
    '*****************************************
    Private Function File_POpen() As Integer
        Dim stPass As String = ""
        Dim intWK1 As Integer
        Dim rtn As Integer = 0

        stPass = "従業員一覧"
        rtn = 0

        For intWK1 = 0 To 1

            Select Case intWK1

                Case 0 '従業員一覧
                    rtn = KyuP001_Open(stPass, 0)

            End Select
            If rtn <> 0 Then
                Exit For
            End If
        Next
        Return rtn
    End Function
    '*****************************************
    '*********** Text Active *****************
    '*****************************************
    Private Sub Text_Act()
        Dim zi_tno As Integer = 0

        With MIse_Chk
            .Checked = True
            .TabIndex = zi_tno
            .TabStop = True
        End With
        zi_tno = zi_tno + 1
        With NCode
            .Text = ""
            .TabIndex = zi_tno
            .TabStop = True
        End With
        zi_tno = zi_tno + 1
        With TMName
            .Text = ""
            .TabIndex = zi_tno
            .TabStop = True
            .ReadOnly = True
        End With
        zi_tno = zi_tno + 1

        With PriButton
            .TabIndex = zi_tno
            .TabStop = False
        End With
        zi_tno = zi_tno + 1
        With EndButton
            .TabIndex = zi_tno
            .TabStop = False
        End With
        zi_tno = zi_tno + 1

        With Mise_LIst
            .TabIndex = zi_tno
            .TabStop = False
        End With
        zi_tno = zi_tno + 1
        With ManuButton
            .TabIndex = zi_tno
            .TabStop = False
        End With
        zi_tno = zi_tno + 1

    End Sub

    '*****************************************
    '************ 店名称 SELECT **************
    '*****************************************
    Private Sub Mise_LIst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.GotFocus
        setting(0) = 1
    End Sub
    Private Sub Mise_LIst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mise_LIst.MouseDown
        setting(0) = 1
    End Sub

    ''' <summary>
    ''' Turns the selected list entry into a store lookup. For example, "12:Main" splits into "12"
    ''' and "Main", and 12 is looked up through 店_Input. Success moves focus to the print button and
    ''' failure moves it to NCode. The click is ignored when setting(0) is 0, and it only clears the
    ''' boxes when the store check is off.
    ''' </summary>
    Private Sub Mise_LIst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mise_LIst.Click
        Dim stListWk() As String
        Dim rtn As Integer = 0
        Dim DA As New 店_F
        Dim JR As New 従業員_F
        Dim INTMAX As Integer

        If MIse_Chk.Checked = False Then
            Mise_Clear()
            Exit Sub
        End If

        If setting(0) = 0 Then
            Exit Sub
        End If

        With Mise_LIst
            stListWk = Split(.SelectedItem, ":")
        End With

        rtn = 1
        DA.店NO = 0
        ' From here on, errors are skipped, so an unusable selection falls through with 店NO 0 and
        ' rtn 1 and focus goes to NCode.
        On Error Resume Next
        INTMAX = UBound(stListWk)

        If INTMAX >= 0 Then
            If IsNumeric(stListWk(0)) Then
                DA.店NO = Val(stListWk(0))
            End If
        End If


        If DA.店NO <> 0 Then
            rtn = 店_Input(DA)
        End If

        If rtn = 0 Then
            JR.店NO = DA.店NO
            PriButton.Focus()
        Else
            NCode.Focus()
        End If

        ' Clears the flag, so a later click counts only after another GotFocus or MouseDown.
        setting(0) = 0

    End Sub
    Private Sub Mise_LIst_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mise_LIst.LostFocus
        setting(0) = 0
    End Sub

    Private Sub EndButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles EndButton.MouseDown
        With EndButton
            ' With CausesValidation off, pressing End does not run validation on the control that
            ' has focus before the click closes the form.
            .CausesValidation = False
        End With

    End Sub
    Private Sub EndButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the flags, lays out the form and tab order, and shows a wait cursor. The Shown
    ''' handler clears that cursor once the files are open.
    ''' </summary>
    Private Sub FormP01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cntFor As Integer = 0
        For cntFor = 0 To 5
            setting(cntFor) = 0
        Next cntFor
        Form_Set(Me, 2.0)
        Text_Act()
        Button_VB(True)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Opens the master files, then the print work table, stopping at the first failure. Any
    ''' nonzero result closes the form. Otherwise focus goes to NCode for store entry.
    ''' </summary>
    Private Sub FormP01_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim intWK1 As Integer
        Dim Rtn As Integer

        For intWK1 = 0 To 1

            Select Case intWK1
                Case 0
                    Rtn = File_Open()
                Case 1
                    Rtn = File_POpen()
            End Select

            If Rtn <> 0 Then
                Exit For
            End If

        Next
        Me.Cursor = System.Windows.Forms.Cursors.Default

        If Rtn = 0 Then
            On Error Resume Next
            NCode.Focus()

        Else
            Me.Close()
        End If


    End Sub
    '*****************************************
    '************ 店CODE Input ***************
    '*****************************************
    Private Sub NCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NCode.GotFocus
        With NCode
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With

    End Sub
    ''' <summary>
    ''' Enter or Tab looks up the typed store. Commas are removed by kanmanukiL, and empty text
    ''' gives 0, which 店_Input rejects. On success the number is rewritten in display format,
    ''' IsInputKey is set, and focus moves to the print button. On failure focus stays on NCode.
    ''' While the store check is off, any key simply clears the boxes.
    ''' </summary>
    Private Sub NCode_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles NCode.PreviewKeyDown

        Dim rtn As Integer = 0
        Dim DA As New 店_F

        If MIse_Chk.Checked = False Then
            Mise_Clear()
            Exit Sub
        End If

        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Tab Then

            With NCode
                DA.店NO = 0
                If Len(Trim(.Text)) > 0 Then
                    DA.店NO = kanmanukiL(.Text)
                End If
                rtn = 店_Input(DA)
                If rtn = 0 Then
                    .Text = skanma(DA.店NO, .MaxLength, 0)
                    e.IsInputKey = True
                    PriButton.Focus()
                Else
                    .Focus()
                End If
            End With

        End If

    End Sub
    '*****************************************
    '************ 店CODE NO=ALL **************
    '*****************************************
    Private Sub MIse_Chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MIse_Chk.Click
        With MIse_Chk
            If .Checked = False Then
                Mise_Clear()

                PriButton.Focus()
            Else
                NCode.Focus()
            End If
        End With

    End Sub
    '*****************************************
    '********** PRINT START ******************
    '*****************************************
    Private Sub PriButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriButton.Click
        Dim WK As New 従業員_F
        Dim intWK1 As Integer = 0
        Dim PtblName As String = "従業員一覧"
        Dim NameRPT As String = "\従業一覧.rpt"

        Event_chk = 0

        If Inp_Chk(WK) <> 0 Then Exit Sub

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Button_VB(False)

        intWK1 = Data_Set(WK)

        If intWK1 = 0 Then
            Print_Out(PtblName, NameRPT)
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Button_VB(True)

    End Sub


End Class
