''' <summary>
''' Time arithmetic on durations held as HHMM numbers, such as 830 for 8 hours 30 minutes. The _ADD
''' routines add or deduct these in the hour and minute fields of a 明細_F record passed ByRef,
''' carrying minutes of 60 or more into hours. Time_Keisan and Time_KeisanT measure the span between
''' two "HH:mm" strings. Time_Input and Time_TInput turn typed digits into "HH:mm" text.
''' </summary>
Module Jikan_Bas
    ''' <summary>
    ''' Splits the HHMM value by padding its text to four digits: 830 gives "0830", so 8 hours and
    ''' 30 minutes are added. Values of 99 or less count as minutes only. With 定時分 at 50, adding 830
    ''' makes 80 minutes, which the loop turns into one more hour and 20 minutes.
    ''' </summary>
    Public Sub 就業_ADD(ByRef DA As 明細_F, ByVal 就業Sng As Single)

        Dim DefHouS As String
        Dim DefMinS As String
        Dim StoreS As String

        DefHouS = "0"

        StoreS = Right$("0000" & CStr(就業Sng), 4)

        If 就業Sng > 99 Then
            DefHouS = Strings.Left(StoreS, 2)
            DefMinS = Strings.Right(StoreS, 2)
        Else
            DefMinS = Strings.Right(StoreS, 2)
        End If

        DA.定時時 = DA.定時時 + Val(DefHouS)
        DA.定時分 = DA.定時分 + Val(DefMinS)

        While DA.定時分 >= 60
            DA.定時時 = DA.定時時 + 1
            DA.定時分 = DA.定時分 - 60
        End While

    End Sub

    ''' <summary>
    ''' Same split and carry as 就業_ADD, applied to 残業時 and 残業分.
    ''' </summary>
    Public Sub 残業_ADD(ByRef DA As 明細_F, ByVal 残業Sng As Single)

        Dim DefHouS As String
        Dim DefMinS As String
        Dim StoreS As String

        DefHouS = "0"

        StoreS = Right$("0000" & CStr(残業Sng), 4)

        If 残業Sng > 99 Then
            DefHouS = Strings.Left(StoreS, 2)
            DefMinS = Strings.Right(StoreS, 2)
        Else
            DefMinS = Strings.Right(StoreS, 2)
        End If

        DA.残業時 = DA.残業時 + Val(DefHouS)
        DA.残業分 = DA.残業分 + Val(DefMinS)

        While DA.残業分 >= 60
            DA.残業時 = DA.残業時 + 1
            DA.残業分 = DA.残業分 - 60
        End While

    End Sub

    ''' <summary>
    ''' Deducts a break from the 定時 fields. For minutes it borrows an hour, adds 60 minus the break
    ''' minutes, then renormalises. With 8:00, a 45-minute break gives 7 hours 15 minutes, and 8:30
    ''' gives 7 hours 45 minutes.
    ''' </summary>
    Public Sub 休憩_ADD(ByRef DA As 明細_F, ByVal 休憩Sng As Single)
        Dim DefMin As Integer = 0

        Dim DefHouS As String
        Dim DefMinS As String
        Dim StoreS As String

        DefHouS = "0"

        StoreS = Right$("0000" & CStr(休憩Sng), 4)

        DefHouS = Strings.Left(StoreS, 2)
        DefMinS = Strings.Right(StoreS, 2)


        If Val(DefHouS) <> 0 Then
            DA.定時時 = DA.定時時 - Val(DefHouS)
        End If

        If Val(DefMinS) <> 0 Then
            DA.定時時 = DA.定時時 - 1
            DefMin = (60 - Val(DefMinS))
            DA.定時分 = DA.定時分 + DefMin

            While DA.定時分 >= 60
                DA.定時時 = DA.定時時 + 1
                DA.定時分 = DA.定時分 - 60
            End While

        End If


    End Sub

    ''' <summary>
    ''' Returns the span between two "HH:mm" strings as an HHMM number, or 0 when either string is
    ''' not five characters long. A later start wraps past midnight: 22:30 to 06:15 gives
    ''' TimeSerial(8, -15, 0), formatted "0745", which is returned as 745.
    ''' </summary>
    Public Function Time_Keisan(ByVal sjikan As String, ByVal ejikan As String) As Single
        Dim Temp1 As Object
        Dim Temp2 As Object
        Dim Temp0 As Object

        Dim WSNum As Single = 0
        Dim WENum As Single = 0

        If (Len(sjikan) = 5) And (Len(ejikan) = 5) Then

            WSNum = InStr(1, sjikan, ":", CompareMethod.Binary)
            WENum = InStr(1, ejikan, ":", CompareMethod.Binary)

            If (Not (WSNum = 0)) And (Not (WENum = 0)) Then

                Temp1 = Format(CDate(sjikan), "HHmm")
                Temp2 = Format(CDate(ejikan), "HHmm")

                ' Both are fixed-width "HHmm" text, so text order matches time order.
                If Temp1 > Temp2 Then
                    Temp0 = Format(TimeSerial(24 - Val(Left$(Temp1, 2)) + Val(Left$(Temp2, 2)), 0 - Val(Right$(Temp1, 2)) + Val(Right$(Temp2, 2)), 0), "HHmm")
                    WSNum = Val(Temp0)
                Else
                    Temp0 = Format(TimeSerial(Val(Left$(Temp2, 2)) - Val(Left$(Temp1, 2)), Val(Right$(Temp2, 2)) - Val(Right$(Temp1, 2)), 0), "HHmm")
                    WSNum = Val(Temp0)
                End If
            End If
        End If
        Return (WSNum)
    End Function

    ''' <summary>
    ''' Like Time_Keisan but with no midnight wrap, and it returns the "HHmm" text: 09:00 to 17:30
    ''' gives "0830". Temp1 stays Nothing when the inputs are rejected.
    ''' </summary>
    Public Function Time_KeisanT(ByVal sjikan As String, ByVal ejikan As String) As String
        Dim Temp1 As Object = Nothing
        Dim Temp2 As Object

        Dim WSNum As Single = 0
        Dim WENum As Single = 0

        If (Len(sjikan) = 5) And (Len(ejikan) = 5) Then

            WSNum = InStr(1, sjikan, ":", CompareMethod.Binary)
            WENum = InStr(1, ejikan, ":", CompareMethod.Binary)

            If (Not (WSNum = 0)) And (Not (WENum = 0)) Then

                Temp1 = Format(CDate(sjikan), "HHmm")
                Temp2 = Format(CDate(ejikan), "HHmm")

                Temp1 = Format(TimeSerial(Val(Left$(Temp2, 2)) - Val((Left$(Temp1, 2))), Val(Right$(Temp2, 2)) - Val(Right$(Temp1, 2)), 0), "HHmm")
            End If
        End If
        Return CStr(Temp1)
    End Function

    ''' <summary>
    ''' Reads typed digits as minutes, or as hours and minutes, and returns "HH:mm". Input longer
    ''' than five characters gives an empty string. "45" becomes "00:45", "130" becomes "01:30", and
    ''' five-character text passes through unchanged.
    ''' </summary>
    Public Function Time_Input(ByVal stime As String) As String
        Dim DefHou, DefMin As Integer
        Dim Wppp As Integer = 0
        Dim DefHouS As String
        Dim StoreS As String

        StoreS = stime
        If ((Len(stime) > 0) And (Len(stime) < 5)) Then
            If (Len(stime) < 3) Then
                ' "100" plus a number is a numeric sum, so its last two digits are zero-padded: 5
                ' gives 105 and then "05".
                StoreS = "00:" & Right$("100" + Val(stime), 2)
            Else
                StoreS = Right$("100" + CDbl(Left$(stime, Len(stime) - 2)), 2) & ":" & Right$(stime, 2)
            End If
        Else
            If Len(stime) > 5 Then
                Return ("")
            End If
        End If

        DefHouS = Left$(StoreS, 2)


        Wppp = InStr(1, StoreS, ":", CompareMethod.Binary)
        If Wppp > 0 Then
            DefHou = Left$(StoreS, Wppp - 1)
            DefMin = Right$(StoreS, Len(StoreS) - (InStr(1, StoreS, ":", CompareMethod.Binary)))
            Wppp = 1
            ' TimeSerial carries excess minutes, so "00:75" becomes "01:15", and the format drops
            ' the added second. An hour that wraps to 00 is restored from the original text, which
            ' keeps "24:10" instead of "00:10".
            StoreS = Format(TimeSerial(DefHou, DefMin, Wppp), "HH:mm")
            If Val(Left$(StoreS, 2)) = 0 Then
                StoreS = DefHouS & Right$(StoreS, 3)
            End If
        End If

        Return (StoreS)
    End Function

    ''' <summary>
    ''' Like Time_Input, but one or two digits mean whole hours: "9" gives "09:00" and "23" gives
    ''' "23:00". Four digits split two and two. Three digits starting with 1 take two hour digits
    ''' and pad the minute, so "115" gives "11:50", while "930" gives "09:30".
    ''' </summary>
    Public Function Time_TInput(ByVal stime As String) As String
        Dim DefHou, DefMin As Integer
        Dim Wppp As Integer


        Dim DefHouS As String
        Dim StoreS As String

        StoreS = stime
        If ((Len(stime) > 0) And (Len(stime) < 5)) Then
            If (Len(stime) < 3) Then
                If Val(Left$(stime, 1)) = 1 Then
                    StoreS = Right$("100" + Val(stime), 2) & ":00"
                Else
                    If Len(Trim(stime)) = 1 Then
                        StoreS = "0" & Right$("100" + Val(stime), 1) & ":00"
                    Else
                        StoreS = Right$("100" + Val(stime), 2) & ":00"
                    End If
                End If
            Else
                If (Len(Trim(stime)) = 4) Then
                    StoreS = Right$("100" + Val(Left$(stime, 2)), 2) & ":" & Left$(Mid(stime, 3, Len(stime) - 2) & "00", 2)
                ElseIf Val(Left$(stime, 1)) = 1 Then
                    StoreS = Right$("100" + Val(Left$(stime, 2)), 2) & ":" & Left$(Mid(stime, 3, Len(stime) - 2) & "00", 2)
                Else
                    StoreS = "0" & Left$(stime, 1) & ":" & Left$(Mid(stime, 2, Len(stime) - 1) & "00", 2)
                End If
            End If
        Else
            If Len(stime) > 5 Then
                Return ("")
            End If
        End If

        DefHouS = Left$(StoreS, 2)


        Wppp = InStr(1, StoreS, ":", CompareMethod.Binary)
        If Wppp > 0 Then
            DefHou = Left$(StoreS, Wppp - 1)
            DefMin = Right$(StoreS, Len(StoreS) - (InStr(1, StoreS, ":", CompareMethod.Binary)))
            Wppp = 1
            StoreS = Format(TimeSerial(DefHou, DefMin, Wppp), "HH:mm")
            If Val(Left$(StoreS, 2)) = 0 Then
                StoreS = DefHouS & Right$(StoreS, 3)
            End If
        End If
        Return (StoreS)
    End Function
End Module
