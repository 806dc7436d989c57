''' <summary>
''' A form that copies one database file from a source folder to a destination folder the user
''' picks, and keeps those settings in backup record number 1. On load, Text_Act fills the source
''' folder and file name from Access_JetSET and locks the fields. When the form is shown, File_Open
''' reads record 1 and displays it, or inserts it when the read returns nonzero; any failure closes
''' the form. BtnSend saves a chosen folder through Back_Input, and OK runs Inp_Chk and then
''' FCopy_Set.
''' </summary>
Public Class CALLANOBackUP

  Private EnKey_Chk As Integer = 0
  Dim Setting(10) As Integer

  Private Active_chk As Integer = 0
  Private Event_Chk As Integer = 0
  Private L_OVER As Integer = 0

  Private startX As Integer = 0
  Private StartY As Integer = 0

  '------------------------------------------------------------------------------------------------------------------
  'ファイル選択

  Private Sub ManuButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ManuButton.Click
    Call HELP_Read(Me)
  End Sub

  ''' <summary>
  ''' Reads record 1 only to choose between insert and update. Text_Copy then overwrites DA's three
  ''' folder and file fields from the text boxes. A caller's 先フォルダ therefore survives only if
  ''' TSendforuda already holds the same path. Returns the insert or update result.
  ''' </summary>
  Private Function Back_Input(ByRef DA As DBBackUP_F) As Integer

    Dim FD As DBBackUP_F = DA
    Dim xBC As Integer

    FD.登録番号 = 1
    xBC = DBBackUP_Ginput(FD)

    Call Text_Copy(DA)  '中身

    DA.登録番号 = 1
    ' A nonzero read result leads to an insert; zero leads to an update of the existing record.
    If xBC <> 0 Then
      xBC = DBBackUP_GINS(DA)
    Else
      xBC = DBBackUP_GUPD(DA)
    End If
    Return xBC

  End Function

  Private Function File_Open() As Integer
    Dim wDS As MDBDB_F
    Dim wBKF As DBBackUP_F

    Dim Status As Integer
    Dim xBACK As String = ""

    Call Access_JetSET(wDS)

    xBACK = ""

    Status = 0
    ' Only the ix = 0 pass does work, and the first nonzero status stops the loop.
    For ix As Integer = 0 To 1
      Select Case ix
        Case 0

          Status = KyuBack_OPen(xBACK, 0)
          If Status = 0 Then

            wBKF.登録番号 = 1
            Status = DBBackUP_Ginput(wBKF)

            ' When the read returns nonzero, record 1 is created from the Access_JetSET path and
            ' source name. Otherwise the stored values replace the defaults that Text_Act placed
            ' in the text boxes.
            If Status <> 0 Then
              wBKF.登録番号 = 1
              wBKF.元フォルダ = wDS.DBPATH
              wBKF.MHDB = wDS.MSourceName
              Status = DBBackUP_GINS(wBKF)
            Else
              Call Text_DSP(wBKF)
            End If
          End If
      End Select
      If Status <> 0 Then Exit For
    Next ix
    Return Status
  End Function

  Private Function FCopy_Set(DA As DBBackUP_F) As Integer
    Dim BackFile As String
    Dim errs As Long

    Dim FROFile As String
    Dim ERM As String

    Dim Status As Integer

    ERM = ""

    Status = 0
    ' BackFile is the source and FROFile the destination. For example, 元フォルダ "C:\Data" and MHDB
    ' "x.mdb" with 先フォルダ "D:\Bk" copy "C:\Data\x.mdb" to "D:\Bk\x.mdb".
    BackFile = DA.元フォルダ + "\" + Trim(DA.MHDB)
    FROFile = Trim(DA.先フォルダ) + "\" + Trim(DA.MHDB)

    ' Status stays 1 unless CopyFile returns nonzero. Because CopyFile either returns 1 or throws,
    ' an exception leaves errs at 0, and the exception text is shown.
    Status = 1
    Try
      errs = CopyFile(BackFile, FROFile, 0&)
    Catch oExcept As Exception
      ERM = oExcept.Message
      Status = 1
    End Try
    If errs <> 0 Then
      Status = 0
    End If
    If Status <> 0 Then
      MsgBox(ERM, vbExclamation, "メッセージ")
    End If
    Return Status

  End Function

  ' Managed copy in place of kernel32's CopyFileA: Exists 0 allows overwriting, nonzero is success.
  Private Function CopyFile(ByVal SrcFile As String, ByVal DestFile As String, ByVal Exists As Long) As Long
    ' Failures surface as exceptions rather than a zero return, so FCopy_Set's Catch handles them.
    System.IO.File.Copy(SrcFile, DestFile, Exists = 0)
    Return 1
  End Function

  ''' <summary>
  ''' This is the reverse of Text_DSP, but it stores trimmed text.
  ''' </summary>
  Private Sub Text_Copy(ByRef DA As DBBackUP_F)
    Dim wTEX As TextBox

    wTEX = Tforuda
    DA.元フォルダ = Trim(wTEX.Text)
    wTEX = Nothing

    wTEX = TFaile
    DA.MHDB = Trim(wTEX.Text)
    wTEX = Nothing

    wTEX = TSendforuda
    DA.先フォルダ = Trim(wTEX.Text)
    wTEX = Nothing

  End Sub

  Private Sub Text_DSP(ByVal DA As DBBackUP_F)
    Dim wTEX As TextBox

    wTEX = Tforuda
    wTEX.Text = DA.元フォルダ
    wTEX = Nothing

    wTEX = TFaile
    wTEX.Text = DA.MHDB
    wTEX = Nothing

    wTEX = TSendforuda
    wTEX.Text = DA.先フォルダ
    wTEX = Nothing

  End Sub

  ''' <summary>
  ''' cWork numbers the tab order 0 to 6 across the three boxes and four buttons. Every control has
  ''' TabStop False, so the Tab key skips them all. The destination box is read-only, so only the
  ''' folder dialog can fill it.
  ''' </summary>
  Private Sub Text_Act()
    Dim wDS As MDBDB_F
    Dim cWork As Integer = 0

    Call Access_JetSET(wDS)

    Dim wTEX As TextBox
    wTEX = Tforuda
    wTEX.Text = wDS.DBPATH
    wTEX.TabIndex = cWork
    wTEX.ReadOnly = True
    wTEX.TabStop = False
    cWork = cWork + 1
    wTEX = Nothing


    wTEX = TFaile
    wTEX.Text = wDS.MSourceName
    wTEX.TabIndex = cWork
    wTEX.ReadOnly = True
    wTEX.TabStop = False
    cWork = cWork + 1
    wTEX = Nothing

    wTEX = TSendforuda
    wTEX.Text = ""
    wTEX.TabStop = False
    wTEX.ReadOnly = True
    wTEX.TabIndex = cWork
    cWork = cWork + 1
    wTEX = Nothing

    Dim wBT As Button

    wBT = BtnSend
    wBT.TabIndex = cWork
    wBT.TabStop = False
    cWork = cWork + 1
    wBT = Nothing

    wBT = OKButton
    wBT.TabIndex = cWork
    wBT.TabStop = False
    cWork = cWork + 1
    wBT = Nothing

    wBT = EndButton
    wBT.TabIndex = cWork
    wBT.TabStop = False
    cWork = cWork + 1
    wBT = Nothing

    wBT = ManuButton
    wBT.TabIndex = cWork
    wBT.TabStop = False
    cWork = cWork + 1
    wBT = Nothing


  End Sub

  ''' <summary>
  ''' ManuButton is left out, so help stays usable while a copy runs.
  ''' </summary>
  Private Sub Button_VB(ByVal mode As Boolean)
    Me.BtnSend.Enabled = mode
    Me.EndButton.Enabled = mode
    Me.OKButton.Enabled = mode
  End Sub

  Private Sub CALLANOBackUP_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    Dim xBc As Integer = 0

    ' A nonzero result from reading or creating record 1 closes the form before any copy can
    ' start.
    xBc = File_Open()
    Cursor.Current = System.Windows.Forms.Cursors.Default
    If xBc <> 0 Then
      Me.Close()
      Exit Sub
    End If
    On Error Resume Next
    OKButton.Focus()
  End Sub

  Private Sub CALLANOBackUP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    For cnt As Integer = 0 To 10
      Setting(cnt) = 0
    Next

    Form_Set(Me, 2)
    Active_chk = 0
    L_OVER = 0
    EnKey_Chk = 0
    ' This runs before Shown, so File_Open can later overwrite these defaults with the stored
    ' record.
    Call Text_Act()
  End Sub

  Private Sub EndButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndButton.Click
    Me.Close()
  End Sub

  Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
    Dim FD As DBBackUP_F
    ' FD starts cleared, so any field whose text box is empty stays empty and fails validation.
    Call DBBackUP_Clear(FD)
    Dim xBC As Integer

    xBC = Inp_Chk(FD)

    If xBC <> 0 Then
      Exit Sub
    End If
    Event_Chk = 0

    ' The buttons are disabled for the copy and re-enabled before the result is checked.
    Call Button_VB(False)
    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    xBC = FCopy_Set(FD)
    Cursor.Current = System.Windows.Forms.Cursors.Default

    Call Button_VB(True)


    If Event_Chk <> 0 Then
      MsgBox("ユーザーにより中止されました。", vbExclamation, "メッセージ")
      Exit Sub
    End If
    ' FCopy_Set returns 0 on success. A failure has already shown its own message.
    If xBC = 0 Then
      MsgBox("処理終了しました。", vbExclamation, "メッセージ")
    End If
  End Sub
  ''' <summary>
  ''' Trimmed text fills a field only when it is non-empty. Checking stops at the first missing
  ''' value and returns 1.
  ''' </summary>
  Private Function Inp_Chk(ByRef DA As DBBackUP_F) As Integer
    Dim wTEX As TextBox
    Dim Status As Integer = 0

    For ix As Integer = 0 To 2
      Select Case ix

        Case 0
          wTEX = Tforuda
          If Len(Trim(wTEX.Text)) > 0 Then
            DA.元フォルダ = Trim(wTEX.Text)
          End If
          If Len(Trim(DA.元フォルダ)) = 0 Then
            MsgBox("データフォルダを確認して下さい。", vbExclamation, "メッセージ")
            Status = 1
          End If
          wTEX = Nothing

        Case 1
          wTEX = TFaile
          If Len(Trim(wTEX.Text)) > 0 Then
            DA.MHDB = Trim(wTEX.Text)
          End If
          If Len(Trim(DA.MHDB)) = 0 Then
            MsgBox("データファイルを選択して下さい。" + vbLf + "ファイル名は、[給与管理.mdb]です。", vbExclamation, "メッセージ")
            Status = 1
          End If
          wTEX = Nothing

        Case 2
          wTEX = TSendforuda
          If Len(Trim(wTEX.Text)) > 0 Then
            DA.先フォルダ = Trim(wTEX.Text)
          End If
          If Len(Trim(DA.先フォルダ)) = 0 Then
            MsgBox("保存先フォルダを選択して下さい。", vbExclamation, "メッセージ")
            Status = 1
            ' Focus goes to the dialog button because the destination box is read-only.
            Call BtnSend.Focus()

          End If
          wTEX = Nothing

      End Select

      If Status <> 0 Then Exit For
    Next ix

    Return Status

  End Function

  Private Sub BtnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSend.Click
    Dim FD As DBBackUP_F
    Dim wTEX As TextBox
    Dim wFD As String = ""
    Dim xBC As Integer = 0

    With SendDialog
      .ShowDialog()
      wFD = .SelectedPath
      If Len(Trim(wFD)) > 0 Then
        Call .Dispose()
      End If

    End With

    xBC = 1

    wTEX = TSendforuda
    ' Only a non-empty selected path updates the box and saves record 1.
    If Len(Trim(wFD)) > 0 Then
      wTEX.Text = Trim(wFD)
      FD.登録番号 = 1
      FD.先フォルダ = Trim(wFD)
      xBC = Back_Input(FD)
      On Error Resume Next
      OKButton.Focus()
    End If

    wTEX = Nothing

  End Sub


End Class
