Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports ねこふせん

Public Class RestoreTests

    <Fact>
    Public Sub NotesComeBackRenumberedFrom101WithTheirOwnTextPlaceStyleAndReminder()
        Fresh()
        Quit()
        Dim later = DateTime.Now.AddDays(1).ToString("yyyy/MM/dd HH:mm")
        ' Form numbers per stored note. Form4 appears twice, and only index 2 gets a reminder, a
        ' day ahead.
        Dim styles = {2, 3, 4, 5, 6, 7, 9, 4}
        For i = 0 To styles.Length - 1
            ' Stored under numbers 3, 10, 17, …, 52, at x positions 20, 30, …, 90.
            Stored(3 + i * 7, "ねこ" & i, 20 + i * 10, styles(i), If(i = 2, later, ""))
        Next

        Dim main = UI.Main()

        ' Eight notes renumbered from 101 leave aika at 108.
        Assert.Equal(100 + styles.Length, aika)
        Assert.Equal(FormWindowState.Normal, UI.Run(Function() main.WindowState))
        ' Sorted as text, as Windows lists them: 10, 17, 24, 3, 31, 38, 45, 52.
        Dim order = {1, 2, 3, 0, 4, 5, 6, 7}
        ' order maps a new number to its stored index. For example, 104 is old file 3: text ねこ0,
        ' at x 20, a Form2.
        For n = 0 To order.Length - 1
            Dim i = order(n)
            Dim back = Note(101 + n)
            Assert.Equal("ねこ" & i, Shown(back))
            Assert.Equal("Form" & styles(i), back.GetType().Name)
            Assert.Equal(New Drawing.Point(20 + i * 10, 50), UI.Run(Function() back.Location))
            ' Only 103, old file 17, keeps its reminder text.
            Assert.Equal(If(i = 2, later, ""), Key(101 + n).GetValue("timertime"))
            Assert.Equal("ねこ" & i, File.ReadAllText(Path.Combine(texts, 101 + n & ".txt"), Encoding.GetEncoding(932)))
        Next
        ' No old file remains beside the eight renumbered ones, and old subkey 3 is gone.
        Assert.Equal(styles.Length, Directory.GetFiles(texts).Length)
        Assert.Null(Key(3))
    End Sub

    <Fact>
    Public Sub AfterAWindowsShutdownTheNotesComeBackWithTheWindowInTheTray()
        Fresh()
        Quit()
        Stored(1, "しゃっとだうん", 40, 5)
        ' shutdownWay "1" marks the last end as a Windows shutdown.
        Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True).SetValue("shutdownWay", "1")

        Dim main = UI.Main()

        ' Under Mono the window manager loses the minimising of a window that has only just come up,
        ' so the window is only taken off the taskbar here.
        Assert.True(Within(Function() Not main.ShowInTaskbar))
        Assert.IsType(Of Form5)(Note(101))
        Assert.Equal("しゃっとだうん", Shown(Note(101)))
        ' The note is restored once only, even though the window goes to the tray.
        Assert.Equal(1, UI.Run(Function() Application.OpenForms.OfType(Of Form5)().Count()))
    End Sub

    <Fact>
    Public Sub ClosingStoresTheShutdownValueAndAnUnknownStyleComesBackAsForm2()
        Fresh()
        Quit()
        ' Quit has stored "0". FormName 8 matches no style, so the note comes back as a Form2.
        Assert.Equal("0", Setting("shutdownWay"))
        Stored(1, "ふめい", 40, 8)

        UI.Main()

        Assert.IsType(Of Form2)(Note(101))
    End Sub

    <Fact>
    Public Sub ANoteFileWithoutItsSubkeyIsKept()
        Fresh()
        Quit()
        Stored(1, "かぎあり", 40, 2)
        ' A text file with no subkey of its number. It must be left on disk with its text
        ' unchanged.
        File.WriteAllText(Path.Combine(texts, "2.txt"), "かぎなし", Encoding.GetEncoding(932))

        UI.Main()

        Assert.Equal("かぎあり", Shown(Note(101)))
        Assert.Equal("かぎなし", File.ReadAllText(Path.Combine(texts, "2.txt"), Encoding.GetEncoding(932)))
    End Sub

End Class
