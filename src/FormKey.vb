' Collects a license key typed as five fixed-length groups, checks it, and stores the outcome in
' shared globals before the dialog closes. Load clears the boxes and sets the tab order, and Shown
' puts focus in the first box. Each box uppercases its text and moves focus forward once it is
' full or on Enter or Tab, and Up moves focus back. OK and Trial both default the store and
' employee limits, then call KEY_Chk. KEY_Chk joins the groups with hyphens, compares the result
' with a fixed string and, on any mismatch, asks whether to continue as a trial. The button
' handler then passes the key and limits to Reg_Writ and sets VALMEDEX_KEY from the result.
Option Strict Off
Option Explicit On

''' <summary>
''' Key entry dialog. It always ends by closing itself. A caller reads VALMEDEX_KEY afterwards: 1
''' when closed or declined, 0 after trial is chosen, 999 after a valid key is recorded.
''' </summary>
Public Class FormKey

    ''' <summary>
    ''' Keyチェック
    ''' </summary>
    ''' <param name="Key_Str">キー出力ポインタ</param>
    ''' <returns>0:正常 -1:試用 1:ｴﾗｰ</returns>
    ''' <remarks></remarks>
    Private Function KEY_Chk(ByRef Key_Str As String, ByVal LMIse As Integer, ByVal LJyu As Integer, ByVal Sno As Integer) As Integer
        ' chk stays 0 only if all five groups have full length and the joined text matches the
        ' fixed key in pass 5. The first failure ends the loop.
        Dim chk As Integer = 0
        Dim Dix As Integer
        Dim Mes As String = ""
        ' Key_Str is rebuilt from scratch. On an early failure it holds only the groups read so
        ' far: with MaxLength 4 and the third box short, it is "ABCD-EFGH". That partial string is
        ' what the caller passes to Reg_Writ in trial mode.
        Key_Str = ""
        ' Passes 0 to 4 read the five boxes in order, and pass 5 only compares.
        For Dix = 0 To 5
            Select Case Dix
                Case 0
                    With TKey0
                        ' Length is measured after Trim, so surrounding blanks don't count, and it
                        ' must equal MaxLength exactly. A shorter group fails here.
                        If Len(Trim(.Text)) = .MaxLength Then
                            Key_Str = UCase(Trim(.Text))
                        Else
                            chk = 1
                        End If
                    End With
                Case 1
                    With TKey1
                        If Len(Trim(.Text)) = .MaxLength Then
                            Key_Str = Key_Str & "-" & UCase(Trim(.Text))
                        Else
                            chk = 1
                        End If
                    End With
                Case 2
                    With TKey2
                        If Len(Trim(.Text)) = .MaxLength Then
                            Key_Str = Key_Str & "-" & UCase(Trim(.Text))
                        Else
                            chk = 1
                        End If
                    End With
                Case 3
                    With TKey3
                        If Len(Trim(.Text)) = .MaxLength Then
                            Key_Str = Key_Str & "-" & UCase(Trim(.Text))
                        Else
                            chk = 1
                        End If
                    End With
                Case 4
                    With TKey4
                        If Len(Trim(.Text)) = .MaxLength Then
                            Key_Str = Key_Str & "-" & UCase(Trim(.Text))
                        Else
                            chk = 1
                        End If
                    End With
                Case 5
                    ' Reached only when all five groups passed. The uppercased, hyphen-joined text
                    ' must equal this literal exactly.
                    If Trim(Key_Str) <> "XCSQ-DIUG-REKF-HPXM-RHXR" Then
                        chk = 1
                    End If
            End Select
            ' A failure is handled in the same pass that found it, so the prompt appears at most
            ' once per call.
            If chk = 1 Then
                Dim Res As Integer = 0
                ' When VALMEDEX_OVER is not 0 no prompt is shown, and a failed key is taken as Yes,
                ' meaning trial mode.
                If VALMEDEX_OVER = 0 Then
                    ' Sno 0 (OK button) says the key is wrong and Sno 1 (Trial button) only asks
                    ' about trial. Any other value leaves Mes empty.
                    Select Case (Sno)
                        Case 0
                            Mes = "ライセンスキーが違っています。" & vbLf & "試用として実行しますか。"
                        Case 1
                            Mes = "試用として実行しますか。"
                    End Select
                    ' The prompt defaults to No, so pressing Enter declines trial. The limits
                    ' shown are the values the caller passed, formatted by skanma.
                    Res = MsgBox(Mes & vbLf & vbLf & "試用時の最大登録件数は、" & vbLf & "[店]　　　" & skanma(LMIse, 2, 0) & vbLf & "[従業員]　" & skanma(LJyu, 2, 0) & "　です。", _
                                  MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "確認")
                Else
                    Res = vbYes
                End If
                ' Yes maps to -1 (trial) and No to 1, so a caller sees 0 only for a matching key.
                If Res = vbYes Then
                    chk = -1
                Else
                    chk = 1
                End If
                Exit For
            End If
        Next Dix
        Return chk
    End Function

    ''' <summary>
    ''' Textオプジェクト設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Text_Act()
        Dim Dix As Integer
        Dim Wobj As Object
        Dim W_TB As TextBox
        Dim W_BT As Button
        '
        Dix = 0
        ' Clears each box and numbers the tab stops 0 to 4 in box order.
        Wobj = TKey0 : W_TB = CType(Wobj, TextBox)
        With W_TB
            .Text = ""
            .TabIndex = Dix
            .TabStop = True
            Dix = Dix + 1
        End With
        Wobj = TKey1 : W_TB = CType(Wobj, TextBox)
        With W_TB
            .Text = ""
            .TabIndex = Dix
            .TabStop = True
            Dix = Dix + 1
        End With
        Wobj = TKey2 : W_TB = CType(Wobj, TextBox)
        With W_TB
            .Text = ""
            .TabIndex = Dix
            .TabStop = True
            Dix = Dix + 1
        End With
        Wobj = TKey3 : W_TB = CType(Wobj, TextBox)
        With W_TB
            .Text = ""
            .TabIndex = Dix
            .TabStop = True
            Dix = Dix + 1
        End With
        Wobj = TKey4 : W_TB = CType(Wobj, TextBox)
        With W_TB
            .Text = ""
            .TabIndex = Dix
            .TabStop = True
            Dix = Dix + 1
        End With
        ' The three buttons take tab indexes 5, 6 and 7 but are not tab stops, so Tab alone cycles
        ' through the boxes. The key handlers below move focus to OkButton directly.
        Wobj = OkButton : W_BT = CType(Wobj, Button)
        With W_BT
            .TabIndex = Dix
            .TabStop = False
            Dix = Dix + 1
        End With
        Wobj = TstButton : W_BT = CType(Wobj, Button)
        With W_BT
            .TabIndex = Dix
            .TabStop = False
            Dix = Dix + 1
        End With
        Wobj = EndButton : W_BT = CType(Wobj, Button)
        With W_BT
            .TabIndex = Dix
            .TabStop = False
            Dix = Dix + 1
        End With
        '
        Wobj = Nothing : W_TB = Nothing : W_BT = Nothing
    End Sub

    ''' <summary>
    ''' [終了]押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EndButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndButton.Click
        ' Closing without a choice leaves VALMEDEX_KEY at 1.
        VALMEDEX_KEY = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormKey_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Undoes the wait cursor set in FormKey_Load once the form is visible.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Any error from setting focus is ignored for the rest of this handler.
        On Error Resume Next
        TKey0.Focus()  'Tkey[0]への初期フォーカスセット
    End Sub

    Private Sub FormKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Text_Act runs on every load, so the boxes always start empty.
        Form_Set(Me, 2.0) : Call Text_Act()                               'Formｻｲｽﾞの再設定
    End Sub

    Private Sub TKey0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TKey0.GotFocus
        With TKey0
            ' Selecting the whole text on entry lets new typing replace an earlier group.
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    Private Sub TKey0_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TKey0.KeyUp
        With TKey0
            ' Once the trimmed text reaches MaxLength it is uppercased and focus moves to the next
            ' box. This lets a whole key be typed without pressing Tab.
            If Len(Trim(.Text)) >= .MaxLength Then
                .Text = UCase(Trim(.Text))
                TKey1.Focus()
            End If
        End With
    End Sub

    Private Sub TKey0_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TKey0.PreviewKeyDown
        ' Enter or Tab moves forward even when the group is short or empty. Length is checked only
        ' later, in KEY_Chk.
        If (e.KeyData = (System.Windows.Forms.Keys.Enter)) Or (e.KeyData = (System.Windows.Forms.Keys.Tab)) Then
            With TKey0
                If Len(Trim(.Text)) > 0 Then
                    .Text = UCase(Trim(.Text))
                End If
            End With
            ' Marking the key as an input key makes the box receive it instead of the form's
            ' dialog-key handling. The move is then the one made by the Focus call below.
            e.IsInputKey = True  'キー入力を受け入れます
            TKey1.Focus()        'Tkey[1]へのフォーカスセット
        End If
    End Sub

    Private Sub TKey1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TKey1.GotFocus
        With TKey1
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    Private Sub TKey1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TKey1.KeyUp
        With TKey1
            If Len(Trim(.Text)) >= .MaxLength Then
                .Text = UCase(Trim(.Text))
                TKey2.Focus()
            End If
        End With
    End Sub

    Private Sub TKey1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TKey1.PreviewKeyDown
        If (e.KeyData = (System.Windows.Forms.Keys.Enter)) Or (e.KeyData = (System.Windows.Forms.Keys.Tab)) Then
            With TKey1
                If Len(Trim(.Text)) > 0 Then
                    .Text = UCase(Trim(.Text))
                End If
            End With
            e.IsInputKey = True  'キー入力を受け入れます
            TKey2.Focus()        'Tkey[2]へのフォーカスセット
        End If
        ' Up moves back one box. The first box has no such handler.
        If (e.KeyData = (System.Windows.Forms.Keys.Up)) Then TKey0.Focus()  'Tkey[0]への戻りフォーカスセット
    End Sub

    Private Sub TKey2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TKey2.GotFocus
        With TKey2
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    Private Sub TKey2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TKey2.KeyUp
        With TKey2
            If Len(Trim(.Text)) >= .MaxLength Then
                .Text = UCase(Trim(.Text))
                TKey3.Focus()
            End If
        End With
    End Sub

    Private Sub TKey2_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TKey2.PreviewKeyDown
        If (e.KeyData = (System.Windows.Forms.Keys.Enter)) Or (e.KeyData = (System.Windows.Forms.Keys.Tab)) Then
            With TKey2
                If Len(Trim(.Text)) > 0 Then
                    .Text = UCase(Trim(.Text))
                End If
            End With
            e.IsInputKey = True    'キー入力を受け入れます
            TKey3.Focus()          'Tkey[3]へのフォーカスセット
        End If
        If (e.KeyData = (System.Windows.Forms.Keys.Up)) Then TKey1.Focus()  'Tkey[1]への戻りフォーカスセット
    End Sub

    Private Sub TKey3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TKey3.GotFocus
        With TKey3
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    Private Sub TKey3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TKey3.KeyUp
        With TKey3
            If Len(Trim(.Text)) >= .MaxLength Then
                .Text = UCase(Trim(.Text))
                TKey4.Focus()
            End If
        End With
    End Sub

    Private Sub TKey3_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TKey3.PreviewKeyDown
        If (e.KeyData = (System.Windows.Forms.Keys.Enter)) Or (e.KeyData = (System.Windows.Forms.Keys.Tab)) Then
            With TKey3
                If Len(Trim(.Text)) > 0 Then
                    .Text = UCase(Trim(.Text))
                End If
            End With
            e.IsInputKey = True    'キー入力を受け入れます
            TKey4.Focus()          'Tkey[4]へのフォーカスセット
        End If
        If (e.KeyData = (System.Windows.Forms.Keys.Up)) Then TKey2.Focus()  'Tkey[2]への戻りフォーカスセット
    End Sub

    Private Sub TKey4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TKey4.GotFocus
        With TKey4
            .SelectionStart = 0
            .SelectionLength = .MaxLength
        End With
    End Sub

    Private Sub TKey4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TKey4.KeyUp
        With TKey4
            If Len(Trim(.Text)) >= .MaxLength Then
                .Text = UCase(Trim(.Text))
                ' The last box moves focus to OkButton rather than to another box.
                OkButton.Focus()
            End If
        End With
    End Sub

    Private Sub TKey4_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles TKey4.PreviewKeyDown
        If (e.KeyData = (System.Windows.Forms.Keys.Enter)) Or (e.KeyData = (System.Windows.Forms.Keys.Tab)) Then
            With TKey4
                If Len(Trim(.Text)) > 0 Then
                    .Text = UCase(Trim(.Text))
                End If
            End With
            e.IsInputKey = True    'キー入力を受け入れます
            OkButton.Focus()       'OkButtonへのフォーカスセット
        End If
        If (e.KeyData = (System.Windows.Forms.Keys.Up)) Then TKey3.Focus()  'Tkey[3]への戻りフォーカスセット
    End Sub

    ''' <summary>
    ''' Runs the same flow as OkButton_Click but with Sno 1. If the boxes already hold the matching
    ''' key, KEY_Chk returns 0 and the key is recorded as if OK had been pressed.
    ''' </summary>
    Private Sub TstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TstButton.Click
        Dim Key_Str As String = ""
        Dim LMISE, LJYU, chk As Integer
        '
        LMISE = 0 : LJYU = 0
        ' A limit still 0 becomes 1 store and 2 employees; the limits in force are passed on.
        If OGATAMAXMISE = 0 Then
            OGATAMAXMISE = 1
        End If
        If OGATAMAXJYU = 0 Then
            OGATAMAXJYU = 2
        End If
        LMISE = OGATAMAXMISE : LJYU = OGATAMAXJYU
        ' With limits 0 and 5 on entry, LMISE becomes 1 and LJYU 5. The prompt shows these values,
        ' and Reg_Writ receives them even though the trial branch then resets the globals to 0.
        chk = KEY_Chk(Key_Str, LMISE, LJYU, 1)
        ' On trial, both global limits are reset to 0. VALMEDEX_KEY becomes 0 whatever Reg_Writ
        ' returns.
        If chk < 0 Then
            OGATAMAXMISE = 0
            OGATAMAXJYU = 0
            chk = Reg_Writ(Key_Str, LMISE, LJYU)
            VALMEDEX_KEY = 0
        ElseIf chk = 0 Then
            chk = Reg_Writ(Key_Str, LMISE, LJYU)
            ' VALMEDEX_KEY becomes 999 only when Reg_Writ returns 0. On any other result it keeps its
            ' earlier value.
            If chk = 0 Then VALMEDEX_KEY = 999
        Else
            ' Declining trial sets 1, the same as closing with EndButton.
            VALMEDEX_KEY = 1
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sno 0 makes a failed check say the key is wrong before offering trial. Otherwise this
    ''' matches TstButton_Click.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Dim Key_Str As String = ""
        Dim LMISE, LJYU, chk As Integer
        '
        LMISE = 0 : LJYU = 0
        If OGATAMAXMISE = 0 Then
            OGATAMAXMISE = 1
        End If
        If OGATAMAXJYU = 0 Then
            OGATAMAXJYU = 2
        End If
        LMISE = OGATAMAXMISE : LJYU = OGATAMAXJYU
        chk = KEY_Chk(Key_Str, LMISE, LJYU, 0)
        If chk < 0 Then
            OGATAMAXMISE = 0
            OGATAMAXJYU = 0
            ' The trial path records whatever Key_Str holds, which may be a partial or unmatched
            ' key, together with the defaulted limits.
            chk = Reg_Writ(Key_Str, LMISE, LJYU)
            VALMEDEX_KEY = 0
        ElseIf chk = 0 Then
            chk = Reg_Writ(Key_Str, LMISE, LJYU)
            ' VALMEDEX_KEY becomes 999 only when Reg_Writ returns 0.
            If chk = 0 Then VALMEDEX_KEY = 999
        Else
            VALMEDEX_KEY = 1
        End If
        Me.Close()
    End Sub
End Class
