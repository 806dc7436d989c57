''' <summary>
''' Fills one record structure from the current row of an OleDbDataReader, with one routine per
''' record type. Each routine first calls the matching clear routine from CallaNoClear, then
''' overwrites only the fields whose column is not DBNull, so a null column leaves the cleared
''' default in place. The caller must already have moved the reader onto a row. Every column named
''' here must exist in the result set, because indexing a name that is absent throws. Date and time
''' columns are reformatted to text, and several text columns pass through Gomi_Nuki first.
''' </summary>
Module CallaNoCopy
    Public Sub 明細_Copy(ByRef DA As CallaNoType.明細_F, ByVal hT As System.Data.OleDb.OleDbDataReader)
        Dim i As Integer
        Dim wkey As String = ""
        Dim wKey1 As String = ""
        ' Sno 0 also resets the header fields. The clear sizes every day array to indexes 0
        ' through 31 and 始業/終業 to rows 0 through 2, which the loop below relies on.
        Call 明細_Clear(DA, 0)
        If Not IsDBNull(hT("店NO")) Then
            DA.店NO = hT("店NO")
        End If
        If Not IsDBNull(hT("従業員NO")) Then
            DA.従業員NO = hT("従業員NO")
        End If
        If Not IsDBNull(hT("年月")) Then
            DA.年月 = hT("年月")
        End If
        ' 補助NO is read before the day loop because it picks the row of 始業 and 終業 that the loop
        ' fills, so it has to be 0, 1 or 2 to fit those arrays.
        If Not IsDBNull(hT("補助NO")) Then
            DA.補助NO = hT("補助NO")
        End If
        If Not IsDBNull(hT("締日")) Then
            DA.締日 = hT("締日")
        End If
        If Not IsDBNull(hT("基本時間給")) Then
            DA.基本時間給 = hT("基本時間給")
        End If
        If Not IsDBNull(hT("基本残業給")) Then
            DA.基本残業給 = hT("基本残業給")
        End If
        If Not IsDBNull(hT("基本出勤")) Then
            DA.基本出勤 = hT("基本出勤")
        End If
        If Not IsDBNull(hT("基本退社")) Then
            DA.基本退社 = hT("基本退社")
        End If
        ' Days run from 1 to 31, so index 0 of each day array keeps its cleared value.
        For i = 1 To 31
            ' Right(100 + i, 2) gives a two-digit day. For example, i = 5 gives 105 and then "05",
            ' so the columns read are 日05, 曜日05 and so on.
            wKey1 = Right(100 + i, 2)
            wkey = "日" + wKey1
            If Not IsDBNull(hT(wkey)) Then
                DA.日(i) = hT(wkey)
            End If
            wkey = "曜日" + wKey1
            If Not IsDBNull(hT(wkey)) Then
                DA.曜日(i) = hT(wkey)
            End If
            wkey = "色" + wKey1
            If Not IsDBNull(hT(wkey)) Then
                DA.色(i) = hT(wkey)
            End If

            wkey = "始業" + wKey1
            If Not IsDBNull(hT(wkey)) Then
                ' Values that are not dates are skipped and keep midnight from the clear. Only row
                ' 補助NO is filled, so the other two rows of 始業 and 終業 stay at midnight.
                If IsDate(hT(wkey)) Then
                    DA.始業(DA.補助NO, i) = Format(hT(wkey), "HH:mm")
                End If
            End If
            wkey = "終業" + wKey1
            If Not IsDBNull(hT(wkey)) Then
                If IsDate(hT(wkey)) Then
                    DA.終業(DA.補助NO, i) = Format(hT(wkey), "HH:mm")
                End If
            End If
            wkey = "休憩" + wKey1
            If Not IsDBNull(hT(wkey)) Then
                If IsDate(hT(wkey)) Then
                    ' Only the time of day is kept, as "HH:mm", so 13:45:30 becomes "13:45".
                    DA.休憩(i) = Format(hT(wkey), "HH:mm")
                End If
            End If
        Next
        If Not IsDBNull(hT("定時時")) Then
            DA.定時時 = hT("定時時")
        End If
        If Not IsDBNull(hT("定時分")) Then
            DA.定時分 = hT("定時分")
        End If
        If Not IsDBNull(hT("残業時")) Then
            DA.残業時 = hT("残業時")
        End If
        If Not IsDBNull(hT("残業分")) Then
            DA.残業分 = hT("残業分")
        End If
        If Not IsDBNull(hT("出勤日数")) Then
            DA.出勤日数 = hT("出勤日数")
        End If
        If Not IsDBNull(hT("定時金額")) Then
            DA.定時金額 = hT("定時金額")
        End If
        If Not IsDBNull(hT("残業金額")) Then
            DA.残業金額 = hT("残業金額")
        End If
        If Not IsDBNull(hT("手当金額")) Then
            DA.手当金額 = hT("手当金額")
        End If
        If Not IsDBNull(hT("支給金額")) Then
            DA.支給金額 = hT("支給金額")
        End If
        ' When the column holds a value, the field gets the current date and time instead of that
        ' value. When the column is null, the date-only stamp from the clear remains.
        If Not IsDBNull(hT("最終更新日付")) Then
            DA.最終更新日付 = Format(Now, "yyyy/MM/dd HH:mm:ss")
        End If
        If Not IsDBNull(hT("初回データ登録日")) Then
            DA.初回データ登録日 = hT("初回データ登録日")
        End If

    End Sub
    Public Sub 店_Copy(ByRef DA As CallaNoType.店_F, ByVal hT As System.Data.OleDb.OleDbDataReader)
        Call 店_Clear(DA)
        If Not IsDBNull(hT("店NO")) Then
            DA.店NO = hT("店NO")
        End If
        ' 店名 passes through Gomi_Nuki before it is stored, while 店NO and 締日 are copied as read.
        If Not IsDBNull(hT("店名")) Then
            DA.店名 = Gomi_Nuki(hT("店名"))
        End If
        If Not IsDBNull(hT("締日")) Then
            DA.締日 = hT("締日")
        End If
        If Not IsDBNull(hT("最終更新日付")) Then
            DA.最終更新日付 = Format(Now, "yyyy/MM/dd HH:mm:ss")
        End If
        If Not IsDBNull(hT("初回データ登録日")) Then
            DA.初回データ登録日 = hT("初回データ登録日")
        End If
    End Sub
    Public Sub 従業員_Copy(ByRef DA As CallaNoType.従業員_F, ByVal hT As System.Data.OleDb.OleDbDataReader)
        Call 従業員_Clear(DA)
        If Not IsDBNull(hT("店NO")) Then
            DA.店NO = hT("店NO")
        End If
        If Not IsDBNull(hT("従業員NO")) Then
            DA.従業員NO = hT("従業員NO")
        End If
        ' All eight text columns go through Gomi_Nuki. 店名 is not read here and stays empty from
        ' the clear.
        If Not IsDBNull(hT("カナ名")) Then
            DA.カナ名 = Gomi_Nuki(hT("カナ名"))
        End If
        If Not IsDBNull(hT("従業員名")) Then
            DA.従業員名 = Gomi_Nuki(hT("従業員名"))
        End If
        If Not IsDBNull(hT("郵便番号")) Then
            DA.郵便番号 = Gomi_Nuki(hT("郵便番号"))
        End If
        If Not IsDBNull(hT("住所1")) Then
            DA.住所1 = Gomi_Nuki(hT("住所1"))
        End If
        If Not IsDBNull(hT("住所2")) Then
            DA.住所2 = Gomi_Nuki(hT("住所2"))
        End If
        If Not IsDBNull(hT("住所3")) Then
            DA.住所3 = Gomi_Nuki(hT("住所3"))
        End If
        If Not IsDBNull(hT("自宅電話")) Then
            DA.自宅電話 = Gomi_Nuki(hT("自宅電話"))
        End If
        If Not IsDBNull(hT("携帯電話")) Then
            DA.携帯電話 = Gomi_Nuki(hT("携帯電話"))
        End If
        ' The birth date is reduced to "yyyy/MM/dd", dropping any time part.
        If Not IsDBNull(hT("生年月日")) Then
            DA.生年月日 = Format(hT("生年月日"), "yyyy/MM/dd")
        End If
        If Not IsDBNull(hT("時間給")) Then
            DA.時間給 = hT("時間給")
        End If
        If Not IsDBNull(hT("残業給")) Then
            DA.残業給 = hT("残業給")
        End If
        ' Start, end and break times keep only "HH:mm".
        If Not IsDBNull(hT("基本出勤")) Then
            DA.基本出勤 = Format(hT("基本出勤"), "HH:mm")
        End If
        If Not IsDBNull(hT("基本退社")) Then
            DA.基本退社 = Format(hT("基本退社"), "HH:mm")
        End If
        If Not IsDBNull(hT("休憩FLG")) Then
            DA.休憩FLG = hT("休憩FLG")
        End If
        If Not IsDBNull(hT("休憩時間")) Then
            DA.休憩時間 = Format(hT("休憩時間"), "HH:mm")
        End If
        ' Here the update stamp is set to now without checking the column, unlike 明細_Copy and
        ' 店_Copy.
        DA.最終更新日付 = Format(Now, "yyyy/MM/dd HH:mm:ss")
        If Not IsDBNull(hT("初回データ登録日")) Then
            DA.初回データ登録日 = hT("初回データ登録日")
        End If
    End Sub
    Public Sub 和暦_Copy(ByRef DA As CallaNoType.和暦_F, ByVal hT As System.Data.OleDb.OleDbDataReader)
        ' The clear sets O_YMD from FormSrv.VALMEDEX_SV and nothing below overrides it, so the
        ' copied record keeps that setting.
        Call 和暦_Clear(DA)
        If Not IsDBNull(hT("年号NO")) Then
            DA.年号NO = hT("年号NO")
        End If
        If Not IsDBNull(hT("和暦名")) Then
            DA.和暦名 = hT("和暦名")
        End If
        If Not IsDBNull(hT("開始西暦")) Then
            DA.開始西暦 = hT("開始西暦")
        End If
        If Not IsDBNull(hT("終了西暦")) Then
            DA.終了西暦 = hT("終了西暦")
        End If
        If Not IsDBNull(hT("西暦")) Then
            DA.西暦 = hT("西暦")
        End If
        If Not IsDBNull(hT("予備")) Then
            DA.予備 = hT("予備")
        End If
        DA.最終更新日付 = Format(Now, "yyyy/MM/dd HH:mm:ss")
        If Not IsDBNull(hT("初回データ登録日")) Then
            DA.初回データ登録日 = hT("初回データ登録日")
        End If
    End Sub
    Public Sub DBBackUP_Copy(ByRef DA As CallaNoType.DBBackUP_F, ByVal hT As System.Data.OleDb.OleDbDataReader)
        ' A null column leaves 0 for 登録番号 and empty strings for the folder fields.
        Call DBBackUP_Clear(DA)
        If Not IsDBNull(hT("登録番号")) Then
            DA.登録番号 = hT("登録番号")
        End If
        If Not IsDBNull(hT("元フォルダ")) Then
            DA.元フォルダ = hT("元フォルダ")
        End If
        If Not IsDBNull(hT("MHDB")) Then
            DA.MHDB = hT("MHDB")
        End If
        If Not IsDBNull(hT("先フォルダ")) Then
            DA.先フォルダ = hT("先フォルダ")
        End If
    End Sub
    Public Sub 円以下_Copy(ByRef DA As CallaNoType.円以下_F, ByVal hT As System.Data.OleDb.OleDbDataReader)
        ' 円以下_Clear sets 登録番号 to 1, so a null 登録番号 column yields 1, not 0.
        Call 円以下_Clear(DA)
        If Not IsDBNull(hT("登録番号")) Then
            DA.登録番号 = hT("登録番号")
        End If
        If Not IsDBNull(hT("切上捨")) Then
            DA.切上捨 = hT("切上捨")
        End If
    End Sub

End Module
