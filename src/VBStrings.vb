Public Class VBStrings
    '----------------------------------------------------------------------------
    ' 関数名 : ByteLen
    ' 機能 : 文字列のバイト数を返す。
    '           vb : LenB(String)
    '
    ' 戻り値 : Integer
    '
    '----------------------------------------------------------------------------
    ' 機能説明
    ' * VBにある関数 LenB の Shift_JIS 版。
    '----------------------------------------------------------------------------
    ' 備考
    ' * 戻り値:文字列のバイト数
    ' * 引数1:対象の文字列
    '----------------------------------------------------------------------------
    Public Shared Function LenB(ByVal stTarget As String) As Integer
        ' Counts bytes in Shift_JIS. ASCII characters count 1 and full-width characters count 2,
        ' so "AB" plus one kana gives 4.
        LenB = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function


End Class
