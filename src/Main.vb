''' <summary>
''' Stops with an error if PrevInstance reports another copy running; otherwise shows Formmenu
''' modally.
''' </summary>
Module main
	Public Sub Main()
        If PrevInstance() Then
            Call MessageBox.Show("既に[パート給与管理システム]は起動されてます。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If
        Dim fmenu As New Formmenu()
        fmenu.ShowDialog()
    End Sub
End Module
