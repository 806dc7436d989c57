Imports System.Reflection

' Gives each test a data folder of its own and reaches the screens' private steps.
Friend Module TestData
    ' Points the program at a new folder and runs the start's InitApplication there.
    Friend Function NewDataFolder() As String
        ' Each call makes a new folder under the temp directory named with a hyphen-free GUID, so
        ' tests never share data.
        FormSrv.G_PATH = IO.Path.Combine(IO.Path.GetTempPath(), "brarolia-" & Guid.NewGuid().ToString("N"))
        ' The test fails at once unless InitApplication returns 0.
        Assert.Equal(0, FormSrv.InitApplication())
        ' The returned path is upper-cased, with backslashes turned into forward slashes.
        Return UCase(FormSrv.G_PATH & FormSrv.jetDBDirectry).Replace("\"c, "/"c)
    End Function

    ''' <summary>
    ''' Only non-public instance methods are searched, so an unknown name gives Nothing and Invoke
    ''' then throws, and an overloaded name raises AmbiguousMatchException.
    ''' </summary>
    Friend Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Starts from cleared defaults, so only the number, name and closing day differ.
    ''' </summary>
    Friend Function Store(ByVal no As Integer, ByVal name As String, ByVal closing As String) As CallaNoType.店_F
        Dim da As CallaNoType.店_F
        CallaNoClear.店_Clear(da)
        da.店NO = no : da.店名 = name : da.締日 = closing
        Return da
    End Function

    Friend Function Employee(ByVal store As Integer, ByVal no As Integer, ByVal name As String) As CallaNoType.従業員_F
        Dim da As CallaNoType.従業員_F
        CallaNoClear.従業員_Clear(da)
        da.店NO = store : da.従業員NO = no : da.従業員名 = name : da.カナ名 = name
        ' Fixed pay rates and 9:00–18:00 standard hours give every employee the same baseline.
        da.時間給 = 1000 : da.残業給 = 1250
        da.基本出勤 = #9:00:00 AM# : da.基本退社 = #6:00:00 PM#
        Return da
    End Function

    Friend Function MonthRow(ByVal store As Integer, ByVal employee As Integer, ByVal yyyymm As String) As CallaNoType.明細_F
        Dim da As CallaNoType.明細_F
        CallaNoClear.明細_Clear(da, 0)
        da.店NO = store : da.従業員NO = employee : da.年月 = yyyymm
        Return da
    End Function
End Module
