''' <summary>
''' Runs the application's main menu: Load calls Kihon_Dir, reads the registry through Reg_Read, may
''' show the FormKey dialog, and then fills the right-hand panel for the first group. The four
''' menubutton handlers set MAIN_MENU and relabel the six right-hand buttons through Menu_Set. Each
''' right-hand click passes MAIN_MENU and its own index to RMenu_Load, which opens the matching
''' screen as a modal dialog. The shared VALMEDEX_END flag is set and cleared by the end button's
''' focus events, and it decides whether a right-hand click opens a screen or only returns focus to
''' the end button. VALMEDEX_KEY, written by FormKey, decides whether the trial-limit label and key
''' button stay visible.
''' </summary>
Public Class Formmenu
    Private Mstate As Integer = 0           '１度だけ初期処理を行う為のフラグ
    Private Timestate As Integer = 0
    Private Actvestate As Integer = 0
    ''' <summary>
    ''' Index of the selected main group, 0 to 3. Load and the menubutton handlers set it, and every
    ''' right-hand click passes it to RMenu_Load, so it must always match the group that Menu_Set
    ''' last drew.
    ''' </summary>
    Private MAIN_MENU As Integer = 0
    '//	メニューの表示処理
    Private Sub Menu_Set(ByVal sIndex As Integer)
        ' Each group sets the title label and all six right-hand texts, so switching groups leaves
        ' no label from the previous group behind. Blank buttons still raise Click, but RMenu_Load
        ' has no action for those indexes, so clicking them does nothing.
        Select Case sIndex
            Case 0
                Lbrmm.Text = "入力処理"
                RMenuButton0.Text = "始業・終業時間登録"
                RMenuButton1.Text = "手当入力"
                RMenuButton2.Text = ""
                RMenuButton3.Text = ""
                RMenuButton4.Text = ""
                RMenuButton5.Text = ""
            Case 1
                Lbrmm.Text = "出力処理"
                RMenuButton0.Text = "給与一覧"
                RMenuButton1.Text = "従業員一覧"
                RMenuButton2.Text = ""
                RMenuButton3.Text = ""
                RMenuButton4.Text = ""
                RMenuButton5.Text = ""
            Case 2
                Lbrmm.Text = "マスタ保守"
                RMenuButton0.Text = "従業員マスタ保守"
                RMenuButton1.Text = "店マスタ保守"
                RMenuButton2.Text = ""
                RMenuButton3.Text = ""
                RMenuButton4.Text = ""
                RMenuButton5.Text = ""
            Case 3
                Lbrmm.Text = "随時処理"
                RMenuButton0.Text = "データ保存"
                RMenuButton1.Text = ""
                RMenuButton2.Text = ""
                RMenuButton3.Text = ""
                RMenuButton4.Text = ""
                RMenuButton5.Text = "レポートランタイムツール"
        End Select
    End Sub
    '//	メニュースイッチ
    Private Sub RMenu_Load(ByVal MAIN_MENU As Integer, ByVal R_MEnuNo As Integer)
        ' The MAIN_MENU parameter hides the field of the same name. Each screen is shown modally
        ' with this form as owner and disposed once it closes, so the menu is blocked until the
        ' user returns. For example, group 2 with index 0 opens Formm02, while index 1 opens
        ' Formm01.
        Select Case MAIN_MENU
            Case 0
                Select Case R_MEnuNo
                    Case 0
                        Dim f001 As New Form001
                        f001.ShowDialog(Me)
                        f001.Dispose()
                    Case 1
                        Dim f002 As New Form002
                        f002.ShowDialog(Me)
                        f002.Dispose()
                    Case 2
                    Case 3
                    Case 4
                End Select
            Case 1
                Select Case R_MEnuNo
                    Case 0
                        Dim f003 As New Form003
                        f003.ShowDialog(Me)
                        f003.Dispose()
                    Case 1
                        Dim P01 As New FormP01
                        P01.ShowDialog(Me)
                        P01.Dispose()
                    Case 2
                    Case 3
                    Case 4
                End Select
            Case 2
                Select Case R_MEnuNo
                    Case 0
                        Dim M02 As New Formm02
                        M02.ShowDialog(Me)
                        M02.Dispose()
                    Case 1
                        Dim M01 As New Formm01
                        M01.ShowDialog(Me)
                        M01.Dispose()
                    Case 2
                    Case 3
                    Case 4
                    Case 5
                End Select
            Case 3
                Select Case R_MEnuNo
                    Case 0              'データバックアップ
                        Dim F01 As New CALLANOBackUP
                        F01.ShowDialog(Me)
                        F01.Dispose()
                    Case 1
                    Case 2
                    Case 5
                        Dim strMsg As String
                        strMsg = "レポートランタイムツール" & vbLf & _
                                "CRRedist2008_x86.msi　を" & vbLf & _
                                "セットアップします。"
                        ' DefaultButton2 makes No the default button, so pressing Enter declines,
                        ' and Cry_Read runs only after an explicit Yes.
                        If MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or _
                                 MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Yes Then
                            Cry_Read(Me)
                        End If
                End Select
        End Select
    End Sub
    '//	バージョン情報
    Private Sub Virjyon()
        Dim thisAssembly As System.Reflection.Assembly = _
            System.Reflection.Assembly.GetExecutingAssembly()
        Dim ver As Version = thisAssembly.GetName().Version
        ' Only the first eight characters of the version string are kept, so version 1.2.3456.7890
        ' is shown as Ver 1.2.3456. A shorter version string is shown whole.
        LBVer.Text = "Ver " & Strings.Left(ver.ToString, 8)
    End Sub
    ''' <summary>
    ''' Runs its body only on the first Shown event, because Load resets Actvestate to 0. Setting
    ''' VALMEDEX_END to 1 lets the right-hand buttons work before the end button has ever had focus.
    ''' </summary>
    Private Sub Formmenu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Actvestate = 0 Then
            Actvestate = 1
            VALMEDEX_END = 1
        End If
    End Sub

    Private Sub Formmenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim LBline As Integer = 0
        Dim LBix As Integer
        Dim LB_SysKey As Long
        Dim LB_TokuKey As Long
        Dim SendStr As String
        Dim outofmode As String
        Dim LB_hidukeXX As DateTime
        LB_TokuKey = 0
        LB_SysKey = 0
        SendStr = ""
        outofmode = ""
        '
        Call Kihon_Dir()                'ディレクトリのセット

        '--------------------------> 検索データの有無
        SendStr = "店マスタ"
        ' KyuD000_Max is asked for a value for each master table. A result of 0 becomes 1 here,
        ' and for the employee table below a 0 becomes 2. Both values are later passed to
        ' Reg_Writ.
        LB_TokuKey = KyuD000_Max(SendStr)
        If LB_TokuKey = 0 Then
            LB_TokuKey = 1
        End If

        SendStr = "従業員マスタ"
        LB_SysKey = KyuD000_Max(SendStr)
        If LB_SysKey = 0 Then
            LB_SysKey = 2
        End If
        LB_hidukeXX = Format(Now, "yyyy/MM/dd")   '日付のセット

        Call Form_Set(Me, 2)            'フォームのセット
        '--------------------------->
        MAIN_MENU = 0
        Mstate = 0                      '処理フラグクリアー
        Actvestate = 0
        ' VALMEDEX_OVER stays 0 until the license handling below has finished, then becomes 1.
        VALMEDEX_OVER = 0
        '-------------------------->
        Call Virjyon()
        '-------------------------->
        If Mstate = 0 Then
            ' Mstate was cleared just above, so this block runs on every load.
            Dim F1000 As New Initform
            F1000.Show()
            F1000.Dispose()
        End If
        ' A nonzero result from Reg_Read sends the user to FormKey before the menu can be used.
        LBline = Reg_Read()     '-------------> レジストリチェック
        '
        If LBline <> 0 Then
            ' VALMEDEX_KEY is cleared first so that the checks below see only what FormKey sets.
            VALMEDEX_KEY = 0
            Dim f00 As New FormKey
            f00.ShowDialog(Me)
            f00.Dispose()
            ' End stops the program here, inside Load, when the user declines the key.
            If VALMEDEX_KEY = 1 Then
                End
            End If
        End If

        ' When VALMEDEX_KEY is 999, the key label and key button are hidden. For any other value,
        ' the label shows the trial registration limits for stores and employees.
        If VALMEDEX_KEY = 999 Then
            With LBKey
                .Visible = False
            End With
            With KeyButton
                .Visible = False
            End With
        Else
            With LBKey
                .Text = "試用時の最大登録件数 [店] " & LibMain.skanma(OGATAMAXMISE, 2, 0) & _
                                             "[従業員] " & LibMain.skanma(OGATAMAXJYU, 2, 0)
            End With
        End If

        VALMEDEX_OVER = 1
        ' Reg_Writ runs only when VALMEDEX_KEY is not 999. It stores VALMEDEX_KEYSTR together with
        ' the two values read from the master tables.
        If VALMEDEX_KEY <> 999 Then
            SendStr = VALMEDEX_KEYSTR
            LBline = Reg_Writ(SendStr, LB_TokuKey, LB_SysKey)
        End If

        ' Starts on group 0, matching the MAIN_MENU value set above.
        Call Menu_Set(0)                '--> 個別メニューの表示
    End Sub

    Private Sub menubutton0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menubutton0.Click
        ' Setting MAIN_MENU together with calling Menu_Set keeps the labels and the routing of the
        ' right-hand clicks in step.
        MAIN_MENU = 0
        Call Menu_Set(0)
    End Sub

    Private Sub menubutton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menubutton1.Click
        MAIN_MENU = 1
        Call Menu_Set(1)
    End Sub

    Private Sub menubutton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menubutton2.Click
        MAIN_MENU = 2
        Call Menu_Set(2)
    End Sub

    Private Sub menubutton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menubutton3.Click
        MAIN_MENU = 3
        Call Menu_Set(3)
    End Sub

    ''' <summary>
    ''' A right-hand button opens its screen only while VALMEDEX_END is not 0. Otherwise the click
    ''' just moves focus to the end button, whose GotFocus sets the flag back to 1, so the next
    ''' click goes through.
    ''' </summary>
    Private Sub RMenuButton0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RMenuButton0.Click
        Dim code As Integer = 0
        If VALMEDEX_END = 0 Then
            Endbutton.Focus()
        Else
            RMenu_Load(MAIN_MENU, code)
        End If
    End Sub

    Private Sub RMenuButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RMenuButton1.Click
        ' Same guard as RMenuButton0; only the index passed to RMenu_Load differs.
        Dim code As Integer = 1
        If VALMEDEX_END = 0 Then
            Endbutton.Focus()
        Else
            RMenu_Load(MAIN_MENU, code)
        End If
    End Sub

    Private Sub RMenuButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RMenuButton2.Click
        Dim code As Integer = 2
        If VALMEDEX_END = 0 Then
            Endbutton.Focus()
        Else
            RMenu_Load(MAIN_MENU, code)
        End If
    End Sub

    Private Sub RMenuButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RMenuButton3.Click
        Dim code As Integer = 3
        If VALMEDEX_END = 0 Then
            Endbutton.Focus()
        Else
            RMenu_Load(MAIN_MENU, code)
        End If
    End Sub

    Private Sub RMenuButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RMenuButton4.Click
        Dim code As Integer = 4
        If VALMEDEX_END = 0 Then
            Endbutton.Focus()
        Else
            RMenu_Load(MAIN_MENU, code)
        End If
    End Sub

    Private Sub RMenuButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RMenuButton5.Click
        ' Index 5 acts only in group 3, where it asks before running the report runtime setup.
        Dim code As Integer = 5
        If VALMEDEX_END = 0 Then
            Endbutton.Focus()
        Else
            RMenu_Load(MAIN_MENU, code)
        End If
    End Sub

    Private Sub Endbutton_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Endbutton.GotFocus
        VALMEDEX_END = 1
    End Sub

    Private Sub Endbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Endbutton.Click
        VALMEDEX_END = 1
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub Endbutton_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Endbutton.LostFocus
        ' Focus moves on mouse-down, before Click is raised. So clicking a right-hand button while
        ' the end button holds focus clears the flag first, and that click only sends focus back
        ' to the end button.
        VALMEDEX_END = 0
    End Sub
    '//	キーボタンクリック
    Private Sub KeyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyButton.Click
        ' Cleared before the dialog so that, if the dialog sets nothing, the code falls into the
        ' trial-limit branch below.
        VALMEDEX_KEY = 0
        Dim f00 As New FormKey
        f00.ShowDialog(Me)
        f00.Dispose()

        ' A result of 1 closes the application through Application.Exit. A result of 999 thanks
        ' the user and hides the key label and button, the same state Load sets for 999. Any other
        ' value refreshes the trial-limit text.
        If VALMEDEX_KEY = 1 Then
            System.Windows.Forms.Application.Exit()                           ' --> 終了
        ElseIf VALMEDEX_KEY = 999 Then
            MsgBox("有難うございます。" & vbLf & "ライセンスキー入力を確認したしました。", MsgBoxStyle.Exclamation, "メッセージ")
            With LBKey
                .Visible = False
            End With
            With KeyButton
                .Visible = False
            End With
        Else
            With LBKey
                .Text = "試用時の最大登録件数 [店] " & LibMain.skanma(OGATAMAXMISE, 2, 0) & _
                                             "[従業員] " & LibMain.skanma(OGATAMAXJYU, 2, 0)
            End With
        End If


    End Sub

    Private Sub ManuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManuButton.Click
        HELP_Read(Me)           ' --> HELPの呼び出し

    End Sub
End Class
