' A grab-bag of helpers for a Windows Forms program. They strip paths, place forms on the primary
' screen, delete files, quote SQL text, clean and measure strings, convert comma-formatted numbers
' both ways, build dates from yyyyMM and yyyyMMdd text, check for a second running instance,
' compute tax and map weekdays to colors. The module keeps no shared state, and the methods work
' together only through their arguments and results: kanma uses kanmanukiS, kana_Input uses
' Moji_Len, the Col that Youbi_Ret returns feeds Color_Get, and the "末" or two-digit day that
' Shime_Input produces is the closing-day form 開始末日_Get accepts. Option Strict Off lets Format
' strings and "00:00:00" be assigned straight to DateTime and mixed string/number comparisons
' compile.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module LibMain
    '*******************************************
    '*  FORUDAパス分解ルーチン                 *
    '*******************************************
    '-------------------------------------------------------------------------------
    'モジュール名       ： Foruda_Read
    'モジュール名(日本語)： Forudaドメイン取得
    '-------------------------------------------------------------------------------
    Public Function Foruda_Read(ByVal D_PATH As String) As String
        Dim i, P As Integer
        Dim ss As String

        Dim PP As String

        PP = D_PATH
        ss = ""
        ' Returns the text after the first ":\", or "" when there is none; for example
        ' "C:\data\a.txt" gives "data\a.txt".
        P = InStr(1, PP, ":\")
        If P <> 0 Then
            For i = P + 2 To VB.Len(PP)
                ss = ss & Mid(PP, i, 1)
            Next
        End If
        Foruda_Read = ss
    End Function
    '----------------------------------------------------------------------------
    'モジュール名        : Form_SetF
    'モジュール名(日本語): Formフォームセット
    '機能                : 小さい画面Default位置
    '----------------------------------------------------------------------------
    Public Sub Form_SetF(ByVal DA As System.Windows.Forms.Form, ByVal Sno As Single, ByVal Tno As Single)

        With DA

            ' Left works out to screen width times Sno/100, so Sno is a percentage; with a
            ' 1920-pixel screen and Sno 75, Left is 1920 - 480 = 1440.
            .Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - _
                    System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * ((100 - Sno) / 100)
            ' Top is (screen height - form height) / Tno, so Tno 2 centres the form vertically and
            ' larger values move it up.
            .Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / Tno - .Height / Tno
        End With
    End Sub

    Public Sub Form_Set(ByVal DA As System.Windows.Forms.Form, ByVal Sno As Single)
        With DA
            ' Manual start position is required, or Windows Forms would replace the Left and Top
            ' set below when the form is shown.
            .StartPosition = System.Windows.Forms.FormStartPosition.Manual
            ' (screen - form) / Sno: Sno 2 centres the form; with a 1920 screen and an 800 form
            ' that gives Left 560.
            .Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / Sno - .Width / Sno
            .Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / Sno - .Height / Sno
        End With
    End Sub

    '＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
    Function File_Del(ByVal PathFname As String, ByVal Fname As String) As Integer
        ' ＊　機　能　：　存在チェック・削除
        ' ＊　引　数　：　ファイル
        ' ＊　戻り値　：　0　　　　　：　正常
        '               1      　 　：　エラー
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim Smsg As String
        Dim Ftype As String
        Dim WPath As String
        Dim R As Integer

        WPath = ""
        Ftype = ""
        Smsg = ""
        R = 0

        Ftype = ""
        WPath = PathFname
        ' Dir with attribute 0 returns the file name when a normal file exists and "" otherwise,
        ' so a missing file is not an error and the result stays 0.
        Ftype = Dir(WPath, 0)

        Try
            If Len(Trim(Ftype)) > 0 Then
                Kill(WPath)
            End If
            Smsg = ""
        Catch ex As Exception
            ' A failing Kill, such as on a locked file, is reported in a message box naming Fname,
            ' and the function returns 1 instead of throwing.
            R = 1
            Smsg = ex.Message

            MessageBox.Show(Smsg & vbLf & "[" & Fname & "]削除エラー", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        File_Del = R
    End Function
    '*******************************************
    '*  単引編集ルーチン                       *
    '*******************************************
    Public Function es(ByVal s As String) As String
        Dim D As Object
        Dim F As String

        ' ＳＱＬ文字列用  単引編集
        F = ""
        ' Because s is declared String, a non-Nothing argument reports VarType 8 and takes the
        ' quoting branch.
        D = VarType(s)
        If D = 0 Then
            F = "'"
        ElseIf D = 1 Then
            F = "NULL"
        ElseIf D = 2 Or D = 3 Or D = 4 Or D = 5 Or D = 6 Then
            F = s
        ElseIf D = 7 Then  '(日付型)
            ' Builds an ODBC timestamp escape of the form {ts 'yyyy-MM-dd hh:mm:ss'}, zero-padding
            ' each part.
            F = "{ts '" & Right("000" & Year(s), 4) & "-" & Right("0" & Month(s), 2) & "-" & Right("0" & Microsoft.VisualBasic.Day(s), 2) & " " & Right("0" & Hour(s), 2) & ":" & Right("0" & Minute(s), 2) & ":" & Right("0" & Second(s), 2) & "'}"
        ElseIf D = 8 Then
            ' Doubles every single quote, using all occurrences and binary compare, then wraps the
            ' result in quotes, so O'Brien becomes 'O''Brien'.
            F = "'" & Replace(s, "'", "''", , -1, 0) & "'"
        ElseIf D = 9 Then
            F = s
        ElseIf D = 10 Then
            F = s
        ElseIf D = 11 Then
            F = s
        ElseIf D = 12 Then
            F = s
        ElseIf D = 13 Then
            F = s
        Else
            F = s
        End If
        es = F
    End Function
    Function Sura_NUki(ByVal smoji As Object) As String
        Dim ss As String
        Dim t As String
        Dim i As Integer
        ss = ""
        t = ""
        t = Trim(smoji)
        ' Removes every "/" after trimming, so " 2024/01/05 " becomes "20240105".
        For i = 1 To Len(Trim(t))

            If Mid(t, i, 1) <> "/" Then
                ss = ss & Mid(t, i, 1)
            End If
        Next
        Sura_NUki = ss
    End Function
    '*******************************************
    '*  文字列変換ルーチン                     *
    '*******************************************
    Function Gomi_Nuki(ByVal Smoji As String) As String
        Dim ss As String
        Dim t As String
        Dim i As Integer
        ss = ""
        t = ""
        t = Trim(Smoji)
        For i = 1 To Len(Trim(t))

            ' Keeps only characters that compare at or above a space, dropping tabs, CR, LF and
            ' other control characters; only spaces are trimmed beforehand.
            If Mid(t, i, 1) >= " " Then
                ss = ss & Mid(t, i, 1)
            End If
        Next
        Gomi_Nuki = ss

    End Function
    '*******************************************
    '*  文字チェック　（半角チェック）         *
    '*******************************************
    Public Function kana_Input(ByVal Kmoji As String) As String
        Dim mlen1 As Integer
        Dim mlen2 As Integer

        mlen1 = Moji_Len(Kmoji)
        mlen2 = VB.Len(Kmoji)


        ' Moji_Len counts any character outside Asc 1 to &HFF as 2, so a mismatch with the plain
        ' length means such a character is present, and the whole input is rejected as "".
        If mlen1 <> mlen2 Then
            Kmoji = ""

        End If
        kana_Input = Kmoji
    End Function
    '*******************************************
    '*  文字チェック　（切捨日入力）           *
    '*******************************************
    Public Function Shime_Input(ByVal sday As String) As String


        ' Non-numeric input, including "", is taken as "末", the end-of-month closing.
        If VB.IsNumeric(sday) = False Then
            sday = "末"
        Else
            ' Right(100 + n, 2) zero-pads to two digits: "5" gives "05". Out-of-range values wrap,
            ' so "150" gives "50" and "-5" gives "95"; the check below then turns both into "末".
            sday = VB.Right(100 + VB.Val(sday), 2)

        End If
        If Len(Trim(sday)) > 0 Then
            If Trim(sday) <> "末" Then
                If VB.Val(sday) = 0 Then
                    sday = "01"
                End If
                ' Days 0 become "01", and any day above 26 is treated as month end, so "28"
                ' returns "末".
                If VB.Val(sday) > 26 Then
                    sday = "末"
                End If
            End If

        Else
            sday = "末"
        End If
        Shime_Input = sday

    End Function
    '*******************************************
    '*  西暦変換　（切捨日開始日出力）         *
    '*******************************************
    Public Function 開始末日_Get(ByVal W年月 As String, ByVal Shime As String, ByRef eDate As DateTime, ByRef state As Integer) As DateTime
        Dim sDate As DateTime
        Dim nen, tuki, nissu As Integer

        sDate = "00:00:00"

        nissu = 0
        tuki = 0
        nen = 0


        eDate = "00:00:00"
        state = 0

        ' W年月 is read as yyyyMM, with the year from characters 1 to 4 and the month from 5 to 6.
        nen = VB.Val(VB.Left((Trim(W年月)), 4))
        tuki = VB.Val(VB.Mid(Trim(W年月), 5, 2))


        ' For "末" the end date is DateSerial(year, month + 1, 0), the last day of the month;
        ' 202402 gives 2024/02/29. The start day is 1 of the same month, because tuki is reduced
        ' again below.
        If Trim(Shime) = "末" Then
            nen = VB.Val(VB.Left((Trim(W年月)), 4))
            tuki = VB.Val(VB.Mid(Trim(W年月), 5, 2)) + 1
            nissu = 0


            ' Format yields a yyyy/MM/dd string that is implicitly converted back to DateTime,
            ' which leaves the time at midnight.
            eDate = Format(DateSerial(nen, tuki, nissu), "yyyy/MM/dd")


            nissu = 1
        Else

            nen = VB.Val(VB.Left((Trim(W年月)), 4))
            tuki = VB.Val(VB.Mid(Trim(W年月), 5, 2))
            nissu = VB.Val(Shime)

            eDate = Format(DateSerial(nen, tuki, nissu), "yyyy/MM/dd")

        End If

        ' A numeric closing day starts the period the day after it in the previous month; for
        ' 202402 with closing day 20, the end is 2024/02/20 and the start is 2024/01/21.
        If VB.IsNumeric(Shime) Then
            nissu = VB.Val(Shime) + 1
        End If
        ' Month 0 or month 13 is fine here, because DateSerial rolls it into the adjacent year.
        tuki = tuki - 1
        sDate = Format(DateSerial(nen, tuki, nissu), "yyyy/MM/dd")


        ' state 1 flags a start date before 1950, which is what an empty or malformed W年月 yields.
        If VB.Val(Format(sDate, "yyyy")) < 1950 Then
            state = 1
        End If

        開始末日_Get = sDate
    End Function
    '*******************************************
    '*  年月西暦　（切捨日終了日出力）         *
    '*******************************************
    Public Function 年月_Get(ByVal W年月 As String, ByRef state As Integer) As DateTime
        Dim sDate As DateTime
        Dim nen, tuki, nissu As Integer
        sDate = "00:00:00"
        nissu = 0
        tuki = 0
        nen = 0
        state = 0
        nen = VB.Val(VB.Left((Trim(W年月)), 4))
        tuki = VB.Val(VB.Mid(Trim(W年月), 5, 2))
        nissu = 1

        ' Returns the first day of the yyyyMM month; 202402 gives 2024/02/01, with state 1 if the
        ' year is before 1950.
        sDate = Format(DateSerial(nen, tuki, nissu), "yyyy/MM/dd")
        If VB.Val(Format(sDate, "yyyy")) < 1950 Then
            state = 1
        End If
        年月_Get = sDate

    End Function
    '*******************************************
    '*  金額編集ルーチン                       *
    '*******************************************
    Public Function kanmanukiI(ByVal mstr) As Integer
        ' ＊
        ' ＊　機　能　：　カンマを取り除く（Integer)
        ' ＊
        ' ＊　引　数　：　mstr     ゼロサプレスの基になる数値
        ' ＊
        ' ＊　戻り値　：　編集後の値
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim i, ilen As Integer
        Dim w As String
        ' w starts with a space, which IsNumeric and Val both ignore; "1,234" becomes " 1234",
        ' then 1234.
        w = " "
        ilen = VB.Len(mstr)
        For i = 1 To ilen
            If Mid(mstr, i, 1) <> "," Then
                w = w & Mid(mstr, i, 1)

            End If
        Next
        ' Text that stays non-numeric after the commas are removed yields 0.
        If Not VB.IsNumeric(w) Then
            w = "0"
        End If
        ' Val returns a Double, and the implicit conversion to Integer rounds to even, so "12.5"
        ' gives 12 and "13.5" gives 14.
        kanmanukiI = VB.Val(w)
    End Function
    '*******************************************
    '*  金額編集ルーチン                       *
    '*******************************************
    Public Function kanmanukiL(ByVal mstr) As Long
        ' ＊
        ' ＊　機　能　：　カンマを取り除く（Long)
        ' ＊
        ' ＊　引　数　：　mstr     ゼロサプレスの基になる数値
        ' ＊
        ' ＊　戻り値　：　編集後の値
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim i, ilen As Integer
        Dim w As String
        w = " "
        ilen = VB.Len(mstr)
        For i = 1 To ilen
            If Mid(mstr, i, 1) <> "," Then
                w = w & Mid(mstr, i, 1)
            End If
        Next
        If Not VB.IsNumeric(w) Then
            w = "0"
        End If
        ' Same comma stripping; the Long result holds values beyond the Integer range.
        kanmanukiL = VB.Val(w)
    End Function
    '*******************************************
    '*  金額編集ルーチン                       *
    '*******************************************
    Public Function kanmanukiSng(ByVal mstr) As Single
        ' ＊
        ' ＊　機　能　：　カンマを取り除く（Single)
        ' ＊
        ' ＊　引　数　：　mstr     ゼロサプレスの基になる数値
        ' ＊
        ' ＊　戻り値　：　編集後の値
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim i, ilen As Integer
        Dim w As String
        w = " "
        ilen = VB.Len(mstr)
        For i = 1 To ilen
            If Mid(mstr, i, 1) <> "," Then
                w = w & Mid(mstr, i, 1)
            End If
        Next
        If Not VB.IsNumeric(w) Then
            w = "0"
        End If
        ' Same comma stripping, keeping the fraction: "1,234.5" gives 1234.5.
        kanmanukiSng = VB.Val(w)
    End Function
    '*******************************************
    '*  金額編集ルーチン                       *
    '*******************************************
    Public Function kanmanukiS(ByVal mstr) As String
        ' ＊
        ' ＊　機　能　：　文字列　カンマを取り除く
        ' ＊
        ' ＊　引　数　：　mstr     文字列
        ' ＊
        ' ＊　戻り値　：　編集後の値
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim i, ilen As Integer
        Dim w As String
        w = ""
        ilen = VB.Len(mstr)
        For i = 1 To ilen
            If Mid(mstr, i, 1) <> "," Then
                w = w & Mid(mstr, i, 1)
            End If
        Next
        ' Returns the stripped text rather than a number; "-1,000" gives "-1000", and "" or "abc"
        ' give "0".
        If Not VB.IsNumeric(w) Then
            w = "0"
        End If
        kanmanukiS = w
    End Function
    '*******************************************
    '*  金額編集ルーチン                       *
    '*******************************************
    Public Function kanma(ByVal DA As String, ByVal w As Integer, ByVal p As Integer) As String
        ' ＊
        ' ＊　機　能　：　文字列　カンマ小数点を付ける
        ' ＊
        ' ＊　引　数　：　DA     文字列　ゼロは効かない
        ' ＊　          ：　w   総桁数
        ' ＊　　　　　：　p   小数点以下桁数
        ' ＊
        ' ＊　戻り値　：　編集後の値
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        If Not VB.IsNumeric(DA) Then
            DA = "0"
        Else
            DA = kanmanukiS(DA)
        End If

        Dim S, グルーピング文字, 少数点以下桁数 As String
        グルーピング文字 = "###,###,###,##0"
        少数点以下桁数 = ".0000000000"
        ' Takes the first p + 1 characters of ".0000000000", so p = 2 adds ".00" and at most 10
        ' decimals are available.
        If p <> 0 Then
            少数点以下桁数 = VB.Left(少数点以下桁数, p + 1)
            グルーピング文字 = グルーピング文字 & 少数点以下桁数
        End If
        S = Format(Val(DA), グルーピング文字)
        ' Pads to the left and keeps the rightmost w characters: kanma("1234.5", 10, 2) gives "
        ' 1,234.50". A longer result loses its leading characters; 1234567 with w 5 gives "4,567".
        S = VB.Right(Space(w) & S, w)
        kanma = S
    End Function

    Public Function skanma(ByVal DA As String, ByVal w As Integer, ByVal p As Integer) As String
        ' ＊
        ' ＊　機　能　：　文字列　小数点を付ける
        ' ＊
        ' ＊　引　数　：　DA     文字列　ゼロを返す
        ' ＊　          ：　w   総桁数
        ' ＊　　　　　：　p   小数点以下桁数
        ' ＊
        ' ＊　戻り値　：　編集後の値
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim D As String
        D = ""
        Dim S, 少数点以下桁数 As String

        S = ""
        D = ""
        S = "##############0"
        少数点以下桁数 = ".00000"
        If p <> 0 Then
            少数点以下桁数 = VB.Left(少数点以下桁数, p + 1)
            S = S & 少数点以下桁数
        End If
        ' No grouping and no comma stripping: Val stops at the first comma, so "1,234" prints as
        ' 1, and non-numeric text prints as 0. p above 5 still gives only 5 decimals.
        D = Format(Val(DA), S)
        D = VB.Right(Space(w) & D, w)
        skanma = D
    End Function
    '*＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
    Public Function PrevInstance() As Boolean
        ' ＊　機　能　：　二重起動の判定関数
        ' ＊　引　数　：　なし
        ' ＊　戻り値　：　True  二重起動している
        ' ＊　　　    ：　False 二重起動していない
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            PrevInstance = True
            Exit Function
        End If

        PrevInstance = False

    End Function
    '*＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
    Public Function Moji_Len(ByVal smoji As String) As Integer
        Dim i As Integer
        Dim b As Integer
        Dim s As String

        b = 0
        Moji_Len = 0
        ' The loop stops either at that bound or as soon as Mid runs past the end of the string.
        For i = 1 To VBStrings.LenB(smoji)
            s = Mid(smoji, i, 1)
            If Len(s) = 0 Then Exit For
            ' Characters with Asc 1 to &HFF count as one column; anything else, including code 0,
            ' counts as two.
            If Asc(s) > 0 And Asc(s) < &H100 Then
                b = 1
            Else
                b = 2
            End If
            Moji_Len = Moji_Len + b
        Next

    End Function

    Public Function Moji_Wari(ByVal Smoji As String, ByVal s As Integer, ByVal w As Integer, ByVal r As Integer) As String

        Dim b As Integer
        Dim me1 As String
        Dim L3, L4 As Integer
        Dim k As Integer

        L3 = 0
        b = 0
        L4 = 0
        k = 0
        ' A start position (s + r) beyond the string yields "".
        If (s + r) > VB.Len(Smoji) Then
            Moji_Wari = ""
            r = 0
            Exit Function
        End If

        ' When slicing starts at the first character, the carried offset r is ignored.
        If s = 1 Then r = 0

        b = 0
        L4 = 0
        Moji_Wari = ""
        ' Walks at most w characters from s + r while adding up their column widths.
        For k = (s + r) To ((s + (w - 1)) + r)

            me1 = Mid(Smoji, k, 1)
            If Len(me1) = 0 Then Exit For
            If Asc(me1) > 0 And Asc(me1) < &H100 Then
                b = 1
            Else
                ' A character with code 0 is dropped from the output but still counted as two
                ' columns.
                If Asc(me1) = 0 Then
                    me1 = ""
                End If
                b = 2
            End If
            L3 = L3 + b
            ' Stops before a character that would exceed w columns, so "あいう" with s 1 and w 5
            ' returns "あい" when each counts two.
            If L3 > w Then Exit For
            L4 = L4 + 1
            Moji_Wari = Moji_Wari & me1

        Next
        r = r + L4 - w
    End Function

    Public Function Lng_to_Day(ByVal Symd As Long) As DateTime

        Dim daynen, daytuki, dayhi As Integer

        ' Left on a Long converts it to text, so 20240215 gives "2024" and then the year 2024.
        daynen = VB.Left(Symd, 4)
        If daynen < 1900 Then
            ' Years before 1900 return "00:00:00", which converts to a DateTime with no date part.
            Lng_to_Day = "00:00:00"
            Exit Function
        End If

        ' Expects yyyyMMdd; DateSerial rolls invalid parts over, so 20240231 becomes 2024/03/02.
        daytuki = Mid(Symd, 5, 2)
        dayhi = VB.Right(Symd, 2)
        Lng_to_Day = Format(DateSerial(daynen, daytuki, dayhi), "yyyy/MM/dd")
    End Function

    Public Function Str_to_Day(ByVal Symd As String) As DateTime
        Dim ss As String

        Dim daynen, daytuki, dayhi As Integer

        If VB.IsNumeric(Symd) = False Then

            Str_to_Day = "00:00:00"
            Exit Function
        End If

        If Len(Trim(Symd)) > 0 Then
            ss = Symd
            ' Input shorter than 8 characters is zero-padded to yyMMdd, with the century from a 90
            ' pivot: "950101" gives 1995/01/01, "10215" gives 2001/02/15.
            If Len(ss) < 8 Then
                ss = VB.Right(1000000 + VB.Val(ss), 6)
                Dim gestr As String
                If VB.Val(VB.Left(ss, 2)) >= 90 Then
                    gestr = "19"
                Else
                    gestr = "20"
                End If
                ss = gestr & ss
            Else
                ' Str adds a leading space, so adding 100000000 and taking the last 8 characters
                ' keeps exactly 8 digits; longer input keeps only its last 8.
                ss = VB.Right(Str(100000000 + VB.Val(ss)), 8)
            End If

            daynen = VB.Val(VB.Left(ss, 4))
            daytuki = VB.Val(VB.Mid(ss, 5, 2))
            dayhi = VB.Val(VB.Right(ss, 2))

            Str_to_Day = Format(DateSerial(daynen, daytuki, dayhi), "yyyy/MM/dd")

        End If
    End Function

    Public Function Zero_Chk(ByVal Sbar As String) As Integer

        Dim j As Integer
        Zero_Chk = 0

        ' Returns 1 at the first character that is not "0"; "000" and "" give 0, and "0010" gives
        ' 1.
        For j = 1 To Len(Sbar)
            If Mid(Sbar, j, 1) <> "0" Then
                Zero_Chk = 1
                Exit For
            End If

        Next

    End Function
    Function strDate(ByVal Hiduke) As Object
        Dim s As Date
        Dim Ryymm As Integer
        Dim w As Object
        Dim Rgetu As Integer
        Dim Rhi As Integer

        Dim Rkigen As Object

        Ryymm = 0
        Rgetu = 0
        Rhi = 0

        ' Values that already parse as dates are returned unchanged as Date.
        If IsDate(Hiduke) Then  ' データベース上の日付に対して
            s = Hiduke
            strDate = s
            Exit Function
        ElseIf IsNumeric(Hiduke) Then ' Numeric値のフィールドの場合

            Rkigen = VB.Val(Hiduke)

            ' Whole numbers 1 to 31 are read as a day of the current month and year.
            If 0 < Rkigen And Rkigen < 32 Then  ' 日付としてありえない日の場合日のみの比較と見なす
                Ryymm = Trim(VB.Str(Year(Now)))
                Rgetu = Trim(VB.Str(Month(Now)))
                Rhi = Trim(VB.Str(Rkigen))
            ElseIf Len(Hiduke) = 4 Then
                ' Four-digit input is read as MMdd in the current year; "0105" is January 5.
                Ryymm = Trim(VB.Str(Year(Now)))
                Rgetu = VB.Left(Hiduke, 2)
                Rhi = VB.Mid(Hiduke, 3, 2)


            ElseIf Len(Hiduke) = 8 Then
                Ryymm = VB.Left(Hiduke, 4)
                Rgetu = VB.Mid(Hiduke, 5, 2)
                Rhi = VB.Mid(Hiduke, 7, 2)
            ElseIf Len(Hiduke) = 6 Then
                Ryymm = VB.Left(Hiduke, 2)

                If Ryymm >= "90" Then
                    Ryymm = 1900 + Ryymm
                Else
                    Ryymm = 2000 + Ryymm
                End If
                Rgetu = VB.Mid(Hiduke, 3, 2)
                Rhi = VB.Mid(Hiduke, 5, 2)

            End If
        Else ' 数値でも日付でもないフィールド
            w = ""
            strDate = w
            Exit Function
        End If

        ' Numeric inputs of other lengths leave zeros, giving "0/0/0", which fails IsDate and
        ' returns "".
        w = Ryymm & "/" & Rgetu & "/" & Rhi

        ' The assembled y/m/d text must be a real date; "2024/2/30" returns "".
        If IsDate(w) Then

            s = w
            w = s
        Else
            w = ""
        End If
        strDate = w
    End Function

    Public Function Hizuke_ParaSet(ByVal symd As DateTime, ByVal PYY As Integer, ByVal PMM As Integer, ByVal Pdd As Integer, ByVal Sno As Integer) As DateTime
        Dim i As Integer

        Dim dhiduke As DateTime
        Dim wmm, DDHIDUKE As Integer
        dhiduke = symd
        i = 0
        If IsDate(dhiduke) = False Then
            dhiduke = "'00:00:00'"
            Exit Function
        End If

        ' Adds PYY years and PMM months; with Sno 0 it adds Pdd days, and otherwise Pdd is the
        ' target day of the month.
        DDHIDUKE = Val(Format(dhiduke, "yyyy")) + PYY

        wmm = Val(Format(dhiduke, "MM")) + PMM
        If Sno = 0 Then
            i = Val(Format(dhiduke, "dd")) + Pdd
        Else
            i = Pdd
        End If
        ' DateSerial normalises overflow: 2024/01/31 plus one month gives 2024/03/02, and Sno 1
        ' with Pdd 0 on 2024/03/15 gives 2024/02/29.
        Hizuke_ParaSet = Format(DateSerial(DDHIDUKE, wmm, i), "yyyy/MM/dd")

    End Function
    Public Function 開始西暦_Ret(ByVal sDay As DateTime) As Integer
        Dim ss1 As Integer

        ss1 = 0
        ' Returns the year of sDay minus one; 2024/05/01 gives 2023.
        ss1 = CInt(Val(Format(sDay, "yyyy")))
        ss1 = ss1 - 1

        開始西暦_Ret = ss1

    End Function
    Public Function 外_Keisan(ByVal Kakaku As Long, ByVal S_zei As Single) As Long
        Dim S_Per As Single
        Dim S_Zeigaku, wZeigaku As Decimal

        S_Per = S_zei

        ' Rates below 1 are used as fractions and larger ones as percentages, so 0.1 and 10 both
        ' mean 10%.
        If S_zei < 1 Then
            S_Per = S_zei
        Else
            S_Per = S_zei / 100
        End If

        wZeigaku = Kakaku
        ' Negative amounts get +0.5 before the Int floor below: -1999 at 10% gives -200, and -1995
        ' gives -199.
        If Kakaku < 0 Then
            S_Zeigaku = (wZeigaku * CDec(S_Per)) + 0.5
        Else

            S_Zeigaku = wZeigaku * CDec(S_Per)
        End If

        ' Positive amounts are truncated down: 1999 at 10% gives 199.
        S_Zeigaku = Int(S_Zeigaku)
        外_Keisan = CLng(S_Zeigaku)

    End Function

    Public Function Stop_Chk() As Integer
        ' ＊
        ' ＊　機　能　：処理の続行を確認する
        ' ＊
        ' ＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊
        Dim WYesNo As Integer

        Stop_Chk = 0
        WYesNo = 0
        ' The No answer is left as DialogResult.No (7) rather than 0, so callers must test for 1
        ' to detect Yes.
        WYesNo = MessageBox.Show("処理を中止しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If WYesNo = System.Windows.Forms.DialogResult.Yes Then
            WYesNo = 1
        End If

        Stop_Chk = WYesNo

    End Function
    '----------------------------------------------------------------------------
    'モジュール名		: Youbi_Ret
    'モジュール名(日本語)	: 日付集団処理
    '----------------------------------------------------------------------------

    Public Function Youbi_Ret(ByVal sDate As DateTime, ByRef Col As Long) As String
        Dim ss1 As Integer

        Youbi_Ret = ""
        ' Returns the abbreviated weekday name from the current culture, counting Sunday as the
        ' first day.
        Youbi_Ret = VB.WeekdayName(VB.Weekday(sDate, FirstDayOfWeek.Sunday), True, FirstDayOfWeek.Sunday)
        ' Col receives 1 for Sunday through 7 for Saturday, the codes Color_Get expects.
        ss1 = VB.Weekday(sDate, FirstDayOfWeek.Sunday)
        If ss1 = 1 Then
            Col = ss1
        ElseIf ss1 = 7 Then
            Col = ss1
        Else
            Col = ss1
        End If

    End Function

    Public Function Color_Get(ByVal Col As Long) As Color

        ' Sunday (1) is red, Saturday (7) is blue, and every other value is black.
        Select Case Col
            Case 1
                Color_Get = Color.Red
            Case 7
                Color_Get = Color.Blue
            Case Else
                Color_Get = Color.Black
        End Select

    End Function

End Module
