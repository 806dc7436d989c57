' Builds one INSERT for a pay record and runs it through FormSrv.OLEWKexSQL, which receives
' DA.ER_String as its error argument and whose result is returned. The target table is TblName, or
' 給与一覧 when TblName is blank.
Option Strict Off
Option Explicit On
Module CallaNoInsP

    '--------------------------------------------------------------------------------
    'テーブルの'給与'を追加(canins)(canupd)
    '
    '　機能：テーブルの'給与'を追加(canins)(canupd)
    '  返り：0=正常終了    1=エラー
    '--------------------------------------------------------------------------------
    Public Function 給与_GPINS(ByRef TblName As String, ByRef DA As 給与_F) As Integer
        Dim SQLSTR As String
        Dim i As Integer
        Dim WTBL As String
        Dim RSTR As String


        給与_GPINS = 0
        SQLSTR = ""
        WTBL = ""
        RSTR = ""

        ' A blank or all-space TblName falls back to 給与一覧; any other value is used exactly as
        ' passed, without trimming, and SQLSTR holds the table name until the INSERT prefix is
        ' added.
        If Len(Trim(TblName)) > 0 Then
            SQLSTR = TblName
        Else
            SQLSTR = "給与一覧"
        End If

        DA.O_YMD = "#"

        ' SQL作成
        SQLSTR = "INSERT INTO " & SQLSTR
        SQLSTR = SQLSTR & " ("
        SQLSTR = SQLSTR & "店NO"
        SQLSTR = SQLSTR & ",店名"
        SQLSTR = SQLSTR & ",従業員NO"
        SQLSTR = SQLSTR & ",従業員名"
        SQLSTR = SQLSTR & ",年月"
        SQLSTR = SQLSTR & ",合計額"

        ' Right(100 + i, 1) gives a one-digit suffix: i=0 gives "100", so "0"; i=8 gives "8". This
        ' produces nine columns, 金種0 to 金種8.
        For i = 0 To 8
            WTBL = Microsoft.VisualBasic.Right(100 + i, 1)
            RSTR = "金種" & WTBL
            SQLSTR = SQLSTR & "," & RSTR
        Next i

        SQLSTR = SQLSTR & ",定時時"
        SQLSTR = SQLSTR & ",定時分"
        SQLSTR = SQLSTR & ",基本時間給"
        SQLSTR = SQLSTR & ",定時金額"
        SQLSTR = SQLSTR & ",残業時"
        SQLSTR = SQLSTR & ",残業分"
        SQLSTR = SQLSTR & ",基本残業給"
        SQLSTR = SQLSTR & ",残業金額"
        SQLSTR = SQLSTR & ",手当金額"
        SQLSTR = SQLSTR & ",支給金額"
        SQLSTR = SQLSTR & ",基本出勤"
        SQLSTR = SQLSTR & ",基本退社"
        SQLSTR = SQLSTR & ",出勤日数"
        SQLSTR = SQLSTR & ") VALUES ("
        SQLSTR = SQLSTR & "" & CStr(DA.店NO)
        SQLSTR = SQLSTR & "," & es(Trim(DA.店名))
        SQLSTR = SQLSTR & "," & CStr(DA.従業員NO)
        SQLSTR = SQLSTR & "," & es(Trim(DA.従業員名))
        SQLSTR = SQLSTR & ",'" & Replace(Trim(DA.年月), "'", "''") & "'"
        SQLSTR = SQLSTR & "," & CStr(DA.合計額)

        ' The nine values come from DA.金種(0) to DA.金種(8) in the same order as the column names, so
        ' the array must cover indexes 0 to 8.
        For i = 0 To 8
            SQLSTR = SQLSTR & "," & CStr(DA.金種(i))
        Next i

        SQLSTR = SQLSTR & "," & CStr(DA.定時時)
        SQLSTR = SQLSTR & "," & CStr(DA.定時分)
        SQLSTR = SQLSTR & "," & CStr(DA.基本時間給)
        SQLSTR = SQLSTR & "," & CStr(DA.定時金額)
        SQLSTR = SQLSTR & "," & CStr(DA.残業時)
        SQLSTR = SQLSTR & "," & CStr(DA.残業分)
        SQLSTR = SQLSTR & "," & CStr(DA.基本残業給)
        SQLSTR = SQLSTR & "," & CStr(DA.残業金額)
        SQLSTR = SQLSTR & "," & CStr(DA.手当金額)
        SQLSTR = SQLSTR & "," & CStr(DA.支給金額)
        ' 基本出勤 and 基本退社 keep only hours and minutes, as HH:mm.
        SQLSTR = SQLSTR & ",'" & Format(DA.基本出勤, "HH:mm") & "'"
        SQLSTR = SQLSTR & ",'" & Format(DA.基本退社, "HH:mm") & "'"
        SQLSTR = SQLSTR & "," & CStr(DA.出勤日数)
        SQLSTR = SQLSTR & ")"

        給与_GPINS = FormSrv.OLEWKexSQL(SQLSTR, DA.ER_String)
    End Function

End Module
