''' <summary>
''' Breaks a yen amount into a count for each note and coin in a 金種_F record, and adds such records
''' field by field, so that several broken-down amounts can be summed into one running total.
''' </summary>
Module Kinsyu
    ''' <summary>
    ''' Splits the amount into notes and coins, largest first. 18765 gives 1 ten-thousand, 1
    ''' five-thousand, 3 thousand, 1 five-hundred, 2 hundred, 1 fifty, 1 ten and 1 five.
    ''' </summary>
    Public Sub Money_Set(ByRef DA As 金種_F, ByVal Tmoney As Long)
        Call 金種_Clear(DA)

        DA.万円 = Tmoney \ 10000
        DA.五千円 = (Tmoney Mod 10000) \ 5000
        ' Each Mod chain strips off the larger denominations first; for 18765, Mod 10000 Mod 5000
        ' leaves 3765, and \ 1000 gives 3.
        DA.千円 = (Tmoney Mod 10000 Mod 5000) \ 1000
        DA.五百円 = (Tmoney Mod 10000 Mod 5000 Mod 1000) \ 500
        DA.百円 = (Tmoney Mod 10000 Mod 5000 Mod 1000 Mod 500) \ 100
        DA.五十円 = (Tmoney Mod 10000 Mod 5000 Mod 1000 Mod 500 Mod 100) \ 50
        DA.十円 = (Tmoney Mod 10000 Mod 5000 Mod 1000 Mod 500 Mod 100 Mod 50) \ 10
        DA.五円 = (Tmoney Mod 10000 Mod 5000 Mod 1000 Mod 500 Mod 100 Mod 50 Mod 10) \ 5
        ' What remains after the five-yen step is always 0 to 4, which is the one-yen count.
        DA.一円 = Tmoney Mod 10000 Mod 5000 Mod 1000 Mod 500 Mod 100 Mod 50 Mod 10 Mod 5

    End Sub

    ''' <summary>
    ''' TA is updated in place, one denomination at a time, so repeated calls build up a total.
    ''' </summary>
    Public Sub Money_ADD(ByRef TA As 金種_F, ByVal DA As 金種_F)
        TA.万円 = TA.万円 + DA.万円
        TA.五千円 = TA.五千円 + DA.五千円
        TA.千円 = TA.千円 + DA.千円
        TA.五百円 = TA.五百円 + DA.五百円
        TA.百円 = TA.百円 + DA.百円
        TA.五十円 = TA.五十円 + DA.五十円
        TA.十円 = TA.十円 + DA.十円
        TA.五円 = TA.五円 + DA.五円
        TA.一円 = TA.一円 + DA.一円
    End Sub
End Module
