Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports ねこふせん

''' <summary>
''' Each test starts from Fresh and drives the main window's menus on the UI module's thread. All
''' tests share one registry key and one default Form1, which is why the assembly turns off parallel
''' runs.
''' </summary>
Public Class MainMenuTests

    <Fact>
    Public Sub LoggingIsSwitchedByItsItemAndReadBackAtStart()
        Dim main = Fresh()
        ' After Fresh the item is unchecked. Each later click must both write "1" or "0" under the
        ' program's key and come back checked the same way after a restart.
        Assert.False(UI.Run(Function() main.ログをとるToolStripMenuItem.Checked))

        UI.Run(Sub() main.ログをとるToolStripMenuItem.PerformClick())
        Assert.Equal("1", Setting("log"))
        Quit()
        ' Quit ends through すべて終了させる, and UI.Main shows a new default Form1. The state seen next
        ' is therefore the one read back from the registry, not the old window's.
        main = UI.Main()
        Assert.True(UI.Run(Function() main.ログをとるToolStripMenuItem.Checked))

        UI.Run(Sub() main.ログをとるToolStripMenuItem.PerformClick())
        Assert.Equal("0", Setting("log"))
        Quit()
        main = UI.Main()
        Assert.False(UI.Run(Function() main.ログをとるToolStripMenuItem.Checked))
    End Sub

    <Fact>
    Public Sub ClearingTheLogEmptiesItOnYesAndLeavesItOnNo()
        Dim main = Fresh()
        ' Logging clicks the item only when its state differs. Posting a note then writes an
        ' entry, so logged holds text to compare with.
        Logging(main, True)
        Post("ろぐ")
        Dim logged = Log()

        ' Start posts the click with BeginInvoke, so the UI thread can sit in the modal question
        ' while this thread answers it. The first Answer takes the question, the second the
        ' message after it, and Finish waits for the click to return.
        Dim started = Start(Sub() main.ログのクリアToolStripMenuItem.PerformClick())
        Answer("No")
        Answer("OK")
        Finish(started)
        Assert.Equal(logged, Log())

        started = Start(Sub() main.ログのクリアToolStripMenuItem.PerformClick())
        Answer("Yes")
        Answer("OK")
        Finish(started)
        ' On Yes the text is empty, but the file is still there, since File.ReadAllText in Log
        ' throws when log.txt is missing.
        Assert.Equal("", Log())
    End Sub

    <Fact>
    Public Sub SavingTheLogCopiesItAndAsksBeforeReplacingOne()
        Dim main = Fresh()
        Logging(main, True)
        Post("ほぞん")
        ' A folder named by a new GUID holds no log.txt, so the first save asks no question about
        ' replacing.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim copy = Path.Combine(folder, "log.txt")
        ' Setting SelectedPath first makes the folder dialog's OK choose this folder.
        UI.Run(Sub() main.FolderBrowserDialog1.SelectedPath = folder)
        ' One pass of the menu item: OK on the folder dialog, then Yes or No only when reply is
        ' given (for the question raised when log.txt already exists there), then the closing
        ' message's OK.
        Dim save = Sub(reply As String)
                       Dim started = Start(Sub() main.ログを他の場所に保存ToolStripMenuItem.PerformClick())
                       Answer("OK")
                       If reply IsNot Nothing Then Answer(reply)
                       Answer("OK")
                       Finish(started)
                   End Sub

        save(Nothing)
        ' Bytes are compared, so any change of encoding or line ends in the copy would fail here.
        Assert.Equal(File.ReadAllBytes(Path.Combine(logFolder, "log.txt")), File.ReadAllBytes(copy))

        ' Writing "old" makes the copy differ from the log, so No must leave it and Yes must
        ' replace it.
        File.WriteAllText(copy, "old")
        save("No")
        Assert.Equal("old", File.ReadAllText(copy))
        save("Yes")
        Assert.Equal(File.ReadAllBytes(Path.Combine(logFolder, "log.txt")), File.ReadAllBytes(copy))
    End Sub

    <Fact>
    Public Sub TheMainFontIsStoredAndUsedByTheTextBoxNotesAndTheEditor()
        Dim main = Fresh()

        Dim started = Start(Sub() main.フォントの変更ToolStripMenuItem.PerformClick())
        ' Size selects 16 in the dialog's size list before OK is pressed.
        Answer("OK", Size("16"))
        Finish(started)

        ' The chosen size is checked along its whole path: TextBox1, the "16" text stored as
        ' fontsize, a note posted afterwards, the Form8 editor, and a new Form1 after restart.
        Assert.Equal(16.0F, UI.Run(Function() main.TextBox1.Font.Size))
        Assert.Equal("16", Setting("fontsize"))
        Dim note = Post("ふぉんと")
        Assert.Equal(16.0F, UI.Run(Function() note.Controls("Label1").Font.Size))
        Click(note, "内容の変更ToolStripMenuItem")
        Assert.Equal(16.0F, UI.Run(Function() Application.OpenForms.OfType(Of Form8)().Single().TextBox1.Font.Size))
        Quit()
        Assert.Equal(16.0F, UI.Run(Function() UI.Main().TextBox1.Font.Size))
    End Sub

    <Fact>
    Public Sub TheTitleBarCloseOnlyMinimisesAndTheTrayItemsOpenAndEnd()
        Dim main = Fresh()
        ' The くろねこ style makes the note a Form4, which is counted later. aika holds its number
        ' right after posting.
        Post("とれい", Function(m) m.くろねこToolStripMenuItem)
        Dim number = aika
        ' WndProc is protected, so it is reached by reflection and invoked on the UI thread.
        Dim wndProc = GetType(Form1).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

        ' WM_SYSCOMMAND with SC_CLOSE, as the title bar's close button sends it. The window manager
        ' here may lose the minimising of a window that ShowInTaskbar has just made anew, so the
        ' tray is seen by the window leaving the taskbar while staying open. Mono's new window is
        ' not Created until it is shown again, which raises Load.
        UI.Run(Sub() wndProc.Invoke(main, {Message.Create(main.Handle, 274, New IntPtr(61536), IntPtr.Zero)}))
        Assert.True(Within(Function() Not main.ShowInTaskbar AndAlso Not main.Created))
        ' The window still exists after the close message, so the message only hid it.
        Assert.False(UI.Run(Function() main.IsDisposed))

        UI.Run(Sub() main.付箋を開くToolStripMenuItem.PerformClick())
        ' 付箋を開く must bring the window back normal and on the taskbar. The checks below show that
        ' the Load raised on showing it again neither restores the note a second time nor
        ' renumbers it.
        Assert.True(Within(Function() main.WindowState = FormWindowState.Normal AndAlso main.ShowInTaskbar))
        ' Back from the tray, the note is still one window with its own number and file.
        Assert.Equal(1, UI.Run(Function() Application.OpenForms.OfType(Of Form4)().Count()))
        Assert.Equal("とれい", Shown(Note(number)))
        Assert.Equal({Path.Combine(texts, number & ".txt")}, Directory.GetFiles(texts))
        Assert.NotNull(Key(number))

        ' Both ending items are checked alike. Each pass loads a new Form1, which stores Visible
        ' "1". After the click the window is disposed, shutdownWay is "0" and Visible is deleted.
        For Each ending In {Function(m As Form1) m.すべて終了させるToolStripMenuItem, Function(m As Form1) m.付箋を終了するToolStripMenuItem1}
            main = UI.Main()
            Assert.Equal("1", Setting("Visible"))
            UI.Run(Sub() ending(main).PerformClick())
            Assert.True(UI.Run(Function() main.IsDisposed))
            Assert.Equal("0", Setting("shutdownWay"))
            Assert.Null(Setting("Visible"))
        Next
    End Sub

    <Fact>
    Public Sub ASecondCopysVisibleZeroBringsTheWindowBack()
        Dim main = Fresh()
        UI.Run(Sub() main.WindowState = FormWindowState.Minimized)
        Assert.True(Within(Function() main.WindowState = FormWindowState.Minimized))

        ' Written straight into the key, as another copy of the program would. No call follows, so
        ' the running window has to notice the value by itself within Within's five seconds, then
        ' reset Visible to "1".
        Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True).SetValue("Visible", "0")

        Assert.True(Within(Function() main.WindowState = FormWindowState.Normal AndAlso main.ShowInTaskbar))
        Assert.Equal("1", Setting("Visible"))
    End Sub

End Class
