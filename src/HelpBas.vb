' Starts the help manual file and an .msi installer from the CryRepo folder as separate processes
' launched from a form. The shared HELP_END flag limits the manual to one instance. HELP_Read
' refuses to start when HELP_END is set or a process named hh is running; otherwise it sets the
' flag and registers p_Exited to clear it when the process ends. Cry_Read starts the installer the
' same way without any check, yet it uses the same handler and also clears the flag if the start
' fails.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System.Diagnostics

Module HelpBas

    ''' <summary>
    ''' Returns 1 when a running process has the exact, case-sensitive name hh, and 0 otherwise.
    ''' Each process's id and name is written to the console until a match is found.
    ''' </summary>
    Private Function PRO_Chk() As Integer
        '============================================================================================
        '   プロセス存在チェック
        '============================================================================================
        Dim LC As Integer = 0
        Dim PNM As String
        PNM = "hh"
        Dim procList As Process() = System.Diagnostics.Process.GetProcesses()

        Dim proc As Process
        For Each proc In procList

            System.Console.WriteLine("ID: {0}/プロセス名: {1}", proc.Id, proc.ProcessName)
            If PNM = proc.ProcessName Then
                LC = 1
                Exit For
            End If
        Next proc

        Return LC
    End Function
    ''' <summary>
    ''' Runs on the form's thread because SynchronizingObject is set to that form. Setting HELP_END
    ''' to 0 lets HELP_Read start the manual again.
    ''' </summary>
    Private Sub p_Exited(ByVal sender As Object, ByVal e As EventArgs)
        HELP_END = 0
    End Sub
    '============================================================================================
    '   操作マニュアル（ヘルプ）のオープン
    '============================================================================================
    Public Sub HELP_Read(ByVal FM As Form)
        '------------------------------------------------------------------------------------------------------------
        Dim strProcessName As String
        Dim FNAME As String
        Dim DIRN As String
        Dim PNAME As String
        Dim LC As Integer = 0

        strProcessName = ""
        FNAME = "BRAROLIA.chm"
        DIRN = UCase(G_PATH & HelpDirectry)
        PNAME = UCase(G_PATH & HelpDirectry) & "\" & FNAME

        ' Both the flag and the process scan are checked, so a running hh process blocks a new
        ' manual even when this program did not set HELP_END.
        If PRO_Chk() <> 0 Then
            LC = 1
        End If
        If (HELP_END <> 0) Or (LC <> 0) Then
            MessageBox.Show("操作マニュアルは、実行中です。")
            Exit Sub
        End If
        HELP_END = 1

        Try

            Dim p As New Process()
            p.StartInfo.FileName = PNAME
            ' Exited is delivered on FM's thread through SynchronizingObject, so p_Exited changes
            ' HELP_END from the UI thread.
            p.SynchronizingObject = FM
            AddHandler p.Exited, AddressOf p_Exited
            ' Raise the Exited event when the process ends.
            p.EnableRaisingEvents = True
            p.Start()
            strProcessName = p.ProcessName

        Catch oExcept As System.Exception
            strProcessName = oExcept.Message
            ' When the message contains 見つかりません, the dialog also shows the help folder path; other
            ' failures show only the file name. In both cases HELP_END is reset so a later call
            ' can try again.
            If InStr(strProcessName, "見つかりません") <> 0 Then
                MessageBox.Show(strProcessName & Chr(10) & " 操作マニュアル" & " '" & FNAME & Chr(10) & _
                        " 指定場所 " & DIRN, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(strProcessName & Chr(10) & " 操作マニュアル" & " '" & FNAME, "エラー", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            HELP_END = 0
        End Try
    End Sub
    '============================================================================================
    '   CRYSTALAL   REPORT
    '============================================================================================
    Public Sub Cry_Read(ByVal FM As Form)
        '------------------------------------------------------------------------------------------------------------
        Dim strProcessName As String
        ' Starts the .msi from the CryRepo folder that Kihon_Dir creates. Unlike HELP_Read, it
        ' does no running check and never sets HELP_END, yet both its exit handler and its failure
        ' path set HELP_END to 0.
        Dim FNAME As String
        Dim DIRN As String
        Dim PNAME As String

        strProcessName = ""
        FNAME = "CRRedist2008_x86.msi"
        DIRN = UCase(G_PATH & REPODirectry)
        PNAME = UCase(G_PATH & REPODirectry) & "\" & FNAME

        Try

            Dim p As New Process()
            p.StartInfo.FileName = PNAME
            p.SynchronizingObject = FM
            AddHandler p.Exited, AddressOf p_Exited
            ' Raise the Exited event when the process ends.
            p.EnableRaisingEvents = True
            p.Start()
            strProcessName = p.ProcessName

        Catch oExcept As System.Exception
            strProcessName = oExcept.Message
            ' The marker text chooses between the two dialogs, just as in HELP_Read. Only the
            ' first dialog includes the folder path.
            If InStr(strProcessName, "見つかりません") <> 0 Then
                MessageBox.Show(strProcessName & Chr(10) & _
                                            " Crystal Reportsプログラムのランタイム" & " '" & FNAME & Chr(10) & _
                                            " 指定場所 " & DIRN, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(strProcessName & Chr(10) & _
                                            " Crystal Reportsプログラムのランタイム" & " '" & FNAME, "エラー", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            HELP_END = 0
        End Try
    End Sub

End Module
