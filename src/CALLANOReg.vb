Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Module CALLANOReg
    ''' <summary>
    ''' Writes to HKCU\Software\BraroLia\webhws and creates the key if it is missing. A blank KeyNO
    ''' stores GKEY. The function always returns 0.
    ''' </summary>
    Public Function Reg_Writ(ByVal KeyNO As String, _
                                   ByVal LMIse As Integer, _
                                   ByVal LJyu As Integer) As Integer

        '機能　　：レジストリに書き込み
        '返り　　：０=正常


        '変数宣言
        Dim WK As String        'キー文字列保存
        Dim RW As Integer       '戻り値
        Dim lRET As Integer
        Dim rkey As RegistryKey 'レジストリキークラス

        '初期セット
        RW = 0
        lRET = 0
        WK = ""

        'ソフトウェアキーを開く、またはソフトウェアキーが無い場合
        'そのパスのキーを作成
        rkey = Registry.CurrentUser.CreateSubKey("Software\BraroLia\webhws")

        'キー文字列設定
        WK = "GKEY"
        If Len(Trim(KeyNO)) > 0 Then
            WK = Trim(KeyNO)
        End If

        'レジストリに書き込み
        rkey.SetValue("pakyuyovb", WK)
        ' For any key other than YOUR-MASTER-KEY, each limit is written only while its in-memory
        ' value is still 0. A limit already set is neither replaced nor written again.
        If Trim(WK) <> "YOUR-MASTER-KEY" Then

            '個々に設定されている値
            If OGATAMAXMISE = 0 Then
                OGATAMAXMISE = LMIse
                rkey.SetValue("GKEYMISE", OGATAMAXMISE)
            End If

            '個々に設定されている値
            If OGATAMAXJYU = 0 Then
                OGATAMAXJYU = LJyu
                rkey.SetValue("GKEYJYU", OGATAMAXJYU)
            End If
        End If

        'クローズ
        rkey.Close()

        Reg_Writ = RW


    End Function

    ''' <summary>
    ''' Returns 1 if the key does not exist, and then every VALMEDEX_ value is left unchanged.
    ''' </summary>
    Public Function Reg_Read() As Integer

        '機能　　：レジストリから読み込み
        '返り　　：０=正常


        '変数宣言
        Dim RW As Integer       '戻り値
        Dim rkey As RegistryKey 'レジストリキークラス
        Dim wstr As String      'ワーク文字列
        Dim wint As Integer     'ワーク整数

        '初期セット
        RW = 0
        wstr = ""
        wint = 0

        'キーを開く
        rkey = Registry.CurrentUser.OpenSubKey("Software\BraroLia\webhws", False)

        'エラー処理エラー発生時の動作
        If rkey Is Nothing Then
            Reg_Read = 1
            Exit Function
        End If

        wstr = DirectCast(rkey.GetValue("pakyuyovb"), String)
        VALMEDEX_KEYSTR = wstr

        ' This key sets VALMEDEX_KEY to 999 and both limits to -1. Any other key sets VALMEDEX_KEY to 99
        ' and takes the limits from GKEYMISE and GKEYJYU as Reg_Writ stored them.
        If Trim(VALMEDEX_KEYSTR) = "YOUR-MASTER-KEY" Then
            VALMEDEX_KEY = 999

            '個々に設定されている値
            OGATAMAXMISE = -1
            OGATAMAXJYU = -1
        Else

            '個々に設定されている値
            OGATAMAXMISE = rkey.GetValue("GKEYMISE")
            OGATAMAXJYU = rkey.GetValue("GKEYJYU")
            '個々に設定されている値
            VALMEDEX_KEY = 99
        End If

        'クローズ
        rkey.Close()

        Reg_Read = RW


    End Function

End Module
