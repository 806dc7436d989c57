''' <summary>
''' Start-up form that prepares itself on load, shows the running assembly's version and resets a
''' progress bar. On activation it runs application initialisation and advances the bar, and
''' Activestate keeps initialisation to one run.
''' </summary>
Public Class Initform
    Dim Activestate As Integer = 0
    Dim sLong As Long = 0

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()


        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Shows the first eight characters of the executing assembly's version, so 1.0.7654.321
    ''' appears as "Ver 1.0.7654".
    ''' </summary>
    Private Sub Virjyon()
        Dim VirName As System.Reflection.AssemblyName
        Dim VirAssem As System.Reflection.Assembly
        Dim VirVer As System.Version

        VirAssem = System.Reflection.Assembly.GetExecutingAssembly

        VirName = VirAssem.GetName

        VirVer = VirName.Version

        LBVer.Text = "Ver " & Strings.Left(VirVer.ToString, 8)

    End Sub

    ''' <summary>
    ''' Handles both Activated and Shown, so it can fire repeatedly; Activestate, set while the bar
    ''' advances, stops InitApplication running again. The bar stops one short of Maximum, at 99 of
    ''' 100.
    ''' </summary>
    Private Sub Initform_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Dim Ret As Integer = 0

        If Activestate = 0 Then
            Ret = InitApplication()
        End If


        With ProgBar
            While (.Value + 1) < .Maximum
                .Value = .Value + 1
                Activestate = 1
                Me.Refresh()
            End While
        End With
    End Sub

    Private Sub Initform_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub Initform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Activestate = 0

        Call Form_Set(Me, 2)

        Call Kihon_Dir()

        Call Virjyon()

        Call System.Windows.Forms.Application.DoEvents()

        With ProgBar
            .Maximum = 100
            .Value = 0
        End With


    End Sub

End Class
