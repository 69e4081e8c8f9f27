Imports Microsoft.Win32

''' <summary>
''' The reminder dialog of a note's タイマー menu. The note sets noteNumber to its number after
''' Show, so noteNumber is read when the time is confirmed.
''' </summary>
Public Class Form10

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The note's Timer1 compares this text with the current time in the same form.
        Dim reg As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & noteNumber)
        reg.SetValue("timertime", DateTimePicker1.Value.ToString("yyyy/MM/dd HH:mm"))
        reg.Close()
        Me.Close()
    End Sub

End Class
