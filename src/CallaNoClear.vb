''' <summary>
''' Each _Clear puts a record back to its defaults. Every _Copy calls the matching one first, so
''' these are the values a NULL column leaves behind.
''' </summary>
Module CallaNoClear
    Public Sub 和暦_Clear(ByRef DA As CallaNoType.和暦_F)
        Dim Ntime As Date
        ' A string with only a time gives midnight of 0001/01/01, so formatting it with
        ' "yyyy/MM/dd" yields "0001/01/01".
        Ntime = "00:00:00"

        DA.年号NO = 0           ' 年号-NO
        DA.和暦名 = ""          '  和暦名
        DA.開始西暦 = Format(Ntime, "yyyy/MM/dd")        ' 開始西暦
        DA.終了西暦 = Format(Ntime, "yyyy/MM/dd")        ' 終了西暦
        DA.西暦 = 0             '  その年の西暦
        DA.予備 = ""            '  予備
        ' Both timestamps default to today as "yyyy/MM/dd", with no time part.
        DA.最終更新日付 = Format(Now, "yyyy/MM/dd")      '     最終更新日付
        DA.初回データ登録日 = Format(Now, "yyyy/MM/dd")      '      初回データ登録日
        DA.ER_String = ""             '  Ｅ＿String
        ' Only this record takes O_YMD from FormSrv.VALMEDEX_SV. The other records below set a fixed
        ' O_YMD.
        If FormSrv.VALMEDEX_SV = 0 Then
            DA.O_YMD = "#"
        Else
            DA.O_YMD = "'"
        End If
    End Sub
    Public Sub DBBackUP_Clear(ByRef DA As CallaNoType.DBBackUP_F)
        DA.登録番号 = 0        '      登録番号
        DA.元フォルダ = ""        '       元フォルダ
        DA.MHDB = ""        '       元フォルダＤＢ
        DA.先フォルダ = ""        '       先フォルダ
        DA.ER_String = ""        '       Ｅ＿String
    End Sub
    Public Sub 円以下_Clear(ByRef DA As CallaNoType.円以下_F)
        ' The default 登録番号 here is 1, where the other records start at 0.
        DA.登録番号 = 1        '      登録番号
        DA.切上捨 = 0       '      切上捨
        DA.ER_String = ""        '       Ｅ＿String
    End Sub
    ''' <summary>
    ''' Sno = 0 also clears the header: shop, employee, month, 補助NO, base wages and hours. Any other
    ''' value keeps the header and resets only the daily fields and totals.
    ''' </summary>
    Public Sub 明細_Clear(ByRef DA As CallaNoType.明細_F, ByVal Sno As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Ntime As Date
        Ntime = "00:00:00"
        If Sno = 0 Then
            DA.店NO = 0
            DA.店名 = ""
            DA.従業員NO = 0
            DA.従業員名 = ""
            DA.年月 = ""       '     年月
            DA.補助NO = 0      '     補助ＮＯ
            DA.締日 = ""        '     締日
            DA.基本時間給 = 0        '      基本時間給
            DA.基本残業給 = 0     '      基本残業給
            DA.基本出勤 = Ntime        '      基本出勤
            DA.基本退社 = Ntime        ' 基本退社
        End If
        ' ReDim drops the previous contents. There are 32 slots, so day numbers 1 to 31 index
        ' directly. Slot 0 is cleared but 明細_Copy never fills it.
        ReDim DA.日(31)
        ReDim DA.曜日(31)
        ReDim DA.色(31)
        ReDim DA.就業(31)
        ReDim DA.残業(31)
        ReDim DA.休憩(31)
        ' The first index is the 補助NO row, 0 to 2, that 明細_Copy writes into.
        ReDim DA.始業(2, 31)       '    始業
        ReDim DA.終業(2, 31)       '    終業
        ReDim DA.休憩TIme(31)       ' 休憩時間
        Try
            For i = 0 To 31
                DA.日(i) = 0
                DA.曜日(i) = ""
                DA.色(i) = 0
                For j = 0 To 2
                    DA.始業(j, i) = Ntime
                    DA.終業(j, i) = Ntime
                Next
                DA.休憩(i) = Ntime
                DA.就業(i) = 0
                DA.残業(i) = 0
                DA.休憩TIme(i) = 0
            Next
        Catch E As Exception
            DA.ER_String = E.Message
        End Try
        DA.定時時 = 0
        DA.定時分 = 0
        DA.残業時 = 0      '   残業
        DA.残業分 = 0      '   残業
        DA.出勤日数 = 0        '      出勤日数
        DA.定時金額 = 0      ' 定時金額
        DA.残業金額 = 0      ' 残業金額
        DA.手当金額 = 0      ' 手当金額
        DA.支給金額 = 0      ' 支給金額
        DA.最終更新日付 = Format(Now, "yyyy/MM/dd")     '     最終更新日付
        DA.初回データ登録日 = Format(Now, "yyyy/MM/dd")    '     初回データ登録日
        ' Three rows by two columns, all set to zero.
        ReDim DA.D_有無(2, 1)
        DA.D_有無(0, 0) = 0
        DA.D_有無(0, 1) = 0
        DA.D_有無(1, 0) = 0
        DA.D_有無(1, 1) = 0
        DA.D_有無(2, 0) = 0
        DA.D_有無(2, 1) = 0
        DA.開始Date = Ntime       '   開始Date
        DA.終了Date = Ntime       '      終了Date
        DA.終了日 = 0      ' 終了日
        DA.休憩FLG = 0      '  休憩FLG
        DA.休憩時間 = Ntime       '     休憩時間
        DA.ER_String = ""       ' E＿String
        DA.Select_no = 0       '       Select no
        DA.O_YMD = "#"       '        日付キー

    End Sub
    Public Sub 給与_Clear(ByRef DA As CallaNoType.給与_F)
        Dim i As Integer
        Dim ntime As Date
        ntime = "00:00:00"
        DA.店NO = 0      ' 店ＮＯ
        DA.店名 = ""      ' 店名
        DA.従業員NO = 0      '     従業員ＮＯ
        DA.従業員名 = ""      '      従業員名
        DA.年月 = ""      ' 年月
        DA.合計額 = 0
        ' Nine slots, indices 0 to 8, as many as the denomination fields in 金種_F.
        ReDim DA.金種(8)
        For i = 0 To 8
            DA.金種(i) = 0
        Next
        DA.定時時 = 0      '   定時時給
        DA.定時分 = 0     '      定時分給
        DA.基本時間給 = 0      '      基本時間給
        DA.定時金額 = 0      ' 定時金額
        DA.残業時 = 0      '   残業
        DA.残業分 = 0      '   残業
        DA.基本残業給 = 0      '    基本残業給
        DA.残業金額 = 0      ' 残業金額
        DA.手当金額 = 0      ' 手当金額
        DA.支給金額 = 0      ' 支給金額
        DA.基本出勤 = ntime     '   基本出勤
        DA.基本退社 = ntime     '      基本退社
        DA.出勤日数 = 0      ' 出勤日数
        DA.最終日 = 0      ' 最終日
        ' Unlike the other records, both dates here default to Ntime, not to today.
        DA.最終更新日付 = ntime     '      最終更新日付
        DA.初回データ登録日 = ntime       '      初回データ登録日
        DA.Select_no = 0       '       Select no
        DA.action = 0      '    action
        DA.ER_String = ""      '    Ｅ＿String
        DA.O_YMD = ""      '    O_YMD
    End Sub
    Public Sub 店_Clear(ByRef DA As CallaNoType.店_F)
        DA.店NO = 0        ' 店ＮＯ
        DA.店名 = ""        ' 店名
        DA.締日 = ""        '  締日
        DA.最終更新日付 = Format(Now, "yyyy/MM/dd")     '     最終更新日付
        DA.初回データ登録日 = Format(Now, "yyyy/MM/dd")       '      初回データ登録日
        DA.ER_String = ""        ' ER_String
        DA.SELECT_NO = 0        ' SELECT_NO
        DA.O_YMD = "#"        ' O_YMD
    End Sub
    Public Sub 従業員_Clear(ByRef DA As CallaNoType.従業員_F)
        Dim ntime As Date
        ntime = "00:00:00"
        DA.店NO = 0        ' 店ＮＯ
        DA.従業員NO = 0        ' 従業員NO
        DA.カナ名 = ""        ' カナ名
        DA.従業員名 = ""        ' 従業員名
        DA.郵便番号 = ""        '  郵便番号
        DA.住所1 = ""        '  住所1
        DA.住所2 = ""        '  住所2
        DA.住所3 = ""        '  住所3
        DA.自宅電話 = ""        '  自宅電話
        DA.携帯電話 = ""        '  携帯電話
        DA.生年月日 = ntime        '  生年月日
        DA.時間給 = 0        '  時間給
        DA.残業給 = 0        '  残業給
        DA.基本出勤 = ntime        '  基本出勤
        DA.基本退社 = ntime        '  基本退社
        DA.休憩FLG = 0        '  休憩FLG
        DA.休憩時間 = ntime        '  休憩時間
        DA.最終更新日付 = Format(Now, "yyyy/MM/dd")     '     最終更新日付
        DA.初回データ登録日 = Format(Now, "yyyy/MM/dd")     '     初回データ登録日
        DA.店名 = ""        '  店名
        DA.SELECT_NO = 0        '  SELECT_NO
        DA.ER_String = ""        '  Ｅ＿String
        DA.O_YMD = "#"        '  O_YMD
    End Sub
    Public Sub 金種_Clear(ByRef DA As CallaNoType.金種_F)
        DA.万円 = 0
        DA.五千円 = 0
        DA.千円 = 0
        DA.五百円 = 0
        DA.百円 = 0
        DA.五十円 = 0
        DA.十円 = 0
        DA.五円 = 0
        DA.一円 = 0
    End Sub
End Module
