' Declares record structures for backup paths, rounding mode, era rows, shops, employees, monthly
' timesheet detail, payroll totals and a yen denomination breakdown. Assigning a Structure copies
' its fields, but array fields are copied as references, so two copies of 明細_F or 給与_F share the
' same arrays. Most of the records also carry an ER_String, and several carry an O_YMD string plus
' last-updated and first-registered dates.
Option Strict Off
Option Explicit On 

Module CallaNoType
    '旧SKPBASE.BAS
#Const Const_Def = True
    ''' <summary>
    ''' Pairs a 登録番号 with the 元フォルダ, MHDB and 先フォルダ strings. Each String field stays Nothing until
    ''' it is assigned.
    ''' </summary>
    Public Structure DBBackUP_F
        Dim 登録番号 As Integer
        Dim 元フォルダ As String
        Dim MHDB As String
        Dim 先フォルダ As String
        Dim ER_String As String
    End Structure
	
	Public Structure 円以下_F
        Dim 登録番号 As Integer
        Dim 切上捨 As Integer
        Dim ER_String As String
    End Structure
	
	Public Structure 和暦_F
		Dim 年号NO As Integer
		Dim 和暦名 As String
		''' <summary>
		''' The era's span is held as two Dates, while 西暦 is a plain Integer year.
		''' </summary>
		Dim 開始西暦 As Date
		Dim 終了西暦 As Date
		Dim 西暦 As Integer
		Dim 予備 As String
		Dim 最終更新日付 As Date
		Dim 初回データ登録日 As Date
		Dim ER_String As String
		Dim O_YMD As String
	End Structure

	Public Structure 店_F
        Dim 店NO As Integer
        Dim 店名 As String
        ''' <summary>
        ''' 締日 is a String, not a number, so any arithmetic on it needs a conversion first.
        ''' </summary>
        Dim 締日 As String
        Dim 最終更新日付 As Date
        Dim 初回データ登録日 As Date
        Dim ER_String As String
        Dim SELECT_NO As Integer
        Dim O_YMD As String
    End Structure
	
	Public Structure 従業員_F
		Dim 店NO As Integer
		Dim 従業員NO As Integer
		Dim カナ名 As String
		Dim 従業員名 As String
		Dim 郵便番号 As String
        Dim 住所1 As String
        Dim 住所2 As String
		Dim 住所3 As String
		Dim 自宅電話 As String
		Dim 携帯電話 As String
		Dim 生年月日 As Date
        Dim 時間給 As Long
        Dim 残業給 As Long
        Dim 基本出勤 As Date
        Dim 基本退社 As Date
        ''' <summary>
        ''' 休憩FLG is an Integer flag kept next to a Date-typed 休憩時間. 明細_F repeats the same pair.
        ''' </summary>
        Dim 休憩FLG As Integer
        Dim 休憩時間 As Date
		Dim 最終更新日付 As Date
		Dim 初回データ登録日 As Date
		Dim 店名 As String
		Dim SELECT_NO As Integer
		Dim ER_String As String
		Dim O_YMD As String
	End Structure
	
	Public Structure 明細_F
        Dim 店NO As Integer
        Dim 店名 As String
        Dim 従業員NO As Integer
        Dim 従業員名 As String
        Dim 年月 As String
        Dim 補助NO As Integer
        Dim 締日 As String
        Dim 基本時間給 As Long
        Dim 基本残業給 As Long
        Dim 基本出勤 As Date
        Dim 基本退社 As Date
        ''' <summary>
        ''' These per-day arrays are declared without bounds and are Nothing until ReDim, so they
        ''' must be sized before any index or Length use.
        ''' </summary>
        Dim 日() As Integer
        Dim 曜日() As String
        Dim 色() As Long
        ''' <summary>
        ''' 始業, 終業 and D_有無 are two-dimensional, so a ReDim must give both bounds.
        ''' </summary>
        Dim 始業(,) As Date
        Dim 終業(,) As Date
        Dim 休憩() As Date
        Dim 就業() As Single
        Dim 残業() As Single
        Dim 休憩TIme() As Single
        ''' <summary>
        ''' Hours and minutes are kept in separate Single fields rather than as one duration.
        ''' </summary>
        Dim 定時時 As Single
        Dim 定時分 As Single
        Dim 残業時 As Single
        Dim 残業分 As Single
        Dim 出勤日数 As Integer
        Dim 定時金額 As Long
        Dim 残業金額 As Long
        Dim 手当金額 As Long
        Dim 支給金額 As Long
        Dim 最終日 As Integer
        Dim 最終更新日付 As Date
        Dim 初回データ登録日 As Date
        Dim D_有無(,) As Integer
        Dim 開始Date As Date
        Dim 終了Date As Date
        Dim 終了日 As Integer
        Dim 休憩FLG As Integer
        Dim 休憩時間 As Date
        Dim Select_no As Integer
        Dim action As Integer
        Dim ER_String As String
        Dim O_YMD As String
    End Structure
	
	Public Structure 給与_F
        Dim 店NO As Integer
        Dim 店名 As String
        Dim 従業員NO As Integer
        Dim 従業員名 As String
        Dim 年月 As String
        Dim 合計額 As Long
        ''' <summary>
        ''' 金種 is an unbounded Long array that is Nothing until sized. It is separate from the named
        ''' fields of 金種_F.
        ''' </summary>
        Dim 金種() As Long
        Dim 定時時 As Single
        Dim 定時分 As Single
        Dim 基本時間給 As Long
        Dim 定時金額 As Long
        Dim 残業時 As Single
        Dim 残業分 As Single
        Dim 基本残業給 As Long
        Dim 残業金額 As Long
        Dim 手当金額 As Long
        Dim 支給金額 As Long
        Dim 基本出勤 As Date
        Dim 基本退社 As Date
        Dim 出勤日数 As Integer
        Dim 最終日 As Integer
        Dim 最終更新日付 As Date
        Dim 初回データ登録日 As Date
        Dim Select_no As Integer
        Dim action As Integer
        Dim ER_String As String
        Dim O_YMD As String
    End Structure

	''' <summary>
	''' Holds one Long per yen denomination, from 万円 down to 一円.
	''' </summary>
	Public Structure 金種_F
		Dim 万円 As Long
		Dim 五千円 As Long
		Dim 千円 As Long
		Dim 五百円 As Long
		Dim 百円 As Long
		Dim 五十円 As Long
		Dim 十円 As Long
		Dim 五円 As Long
		Dim 一円 As Long
	End Structure
	'旧SKPBASE.BAS　ここまで



End Module
