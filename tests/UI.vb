Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports ねこふせん

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one thread with a message loop, as the program does: My.Forms
''' default instances belong to the thread that made them. Answers modal dialogs from the test's
''' thread as a user would.
''' </summary>
Module UI

    Private host As Control

    Sub New()
        ' The thread must not touch this module while its constructor runs: it hands the control back.
        Dim made As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                made = New Control()
                                made.CreateControl()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        host = made
    End Sub

    Public Sub Run(ByVal work As Action)
        host.Invoke(work)
    End Sub

    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Return CType(host.Invoke(work), T)
    End Function

    ''' <summary>Starts work that opens a modal dialog; Finish waits for it.</summary>
    Public Function Start(ByVal work As Action) As IAsyncResult
        Return host.BeginInvoke(work)
    End Function

    Public Sub Finish(ByVal started As IAsyncResult)
        host.EndInvoke(started)
    End Sub

    ''' <summary>
    ''' Waits for a modal dialog, lets pick act on it, presses its button of that text and waits
    ''' for it to close.
    ''' </summary>
    Public Sub Answer(ByVal button As String, Optional ByVal pick As Action(Of Form) = Nothing)
        Dim dialog As Form = Nothing
        Dim give = DateTime.Now.AddSeconds(10)
        Do Until dialog IsNot Nothing OrElse DateTime.Now > give
            Thread.Sleep(50)
            dialog = Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible))
        Loop
        Assert.NotNull(dialog)
        Run(Sub()
                If pick IsNot Nothing Then pick(dialog)
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
            End Sub)
        Do While Run(Function() dialog.Visible AndAlso Not dialog.IsDisposed)
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Picks a size in a font dialog, as a user clicks it in the size list.</summary>
    Public Function Size(ByVal points As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim sizes = dialog.Controls.OfType(Of ListBox)().First(Function(l) l.Items.Contains(points))
                   sizes.SelectedItem = points
               End Sub
    End Function

    ''' <summary>Waits up to five seconds for the window manager or a timer to make condition hold.</summary>
    Public Function Within(ByVal condition As Func(Of Boolean)) As Boolean
        Dim give = DateTime.Now.AddSeconds(5)
        Do Until Run(condition) OrElse DateTime.Now > give
            Thread.Sleep(50)
        Loop
        Return Run(condition)
    End Function

    ''' <summary>The program's main window, loaded as the program's start loads it.</summary>
    Public Function Main() As Form1
        Return Run(Function()
                       Dim f = Global.ねこふせん.My.MyProject.Forms.Form1
                       f.Show()
                       Return f
                   End Function)
    End Function

    ''' <summary>Closes the main window through すべて終了させる, as a user ends the program.</summary>
    Public Sub Quit()
        Run(Sub() Global.ねこふせん.My.MyProject.Forms.Form1.すべて終了させるToolStripMenuItem.PerformClick())
    End Sub

    ''' <summary>No notes, no log and no stored settings, as on a first start.</summary>
    Public Function Fresh() As Form1
        Run(Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not TypeOf f Is Form1 Then f.Close()
                Next
            End Sub)
        Quit()
        If Directory.Exists(texts) Then Directory.Delete(texts, True)
        File.Delete(Path.Combine(logFolder, "log.txt"))
        ' The key itself stays: the program holds it open in Module1.regkey.
        Dim root = Registry.CurrentUser.CreateSubKey("Software\ねこふせん")
        For Each name In root.GetSubKeyNames()
            root.DeleteSubKeyTree(name)
        Next
        For Each name In root.GetValueNames()
            root.DeleteValue(name)
        Next
        Return Main()
    End Function

    ''' <summary>The open note of that number, of whichever style.</summary>
    Public Function Note(ByVal number As Integer) As Form
        Return Run(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(
                       Function(f) f.Controls.ContainsKey("Label2") AndAlso f.Controls("Label2").Text = CStr(number)))
    End Function

    ''' <summary>The text that a note shows.</summary>
    Public Function Shown(ByVal note As Form) As String
        Return Run(Function() note.Controls("Label1").Text)
    End Function

    ''' <summary>Clicks an item of a note's context menu.</summary>
    Public Sub Click(ByVal note As Form, ByVal item As String)
        Run(Sub() note.ContextMenuStrip.Items(item).PerformClick())
    End Sub

    ''' <summary>The 付箋の種類 menu's seven style items, in the order of Form2–Form7 and Form9.</summary>
    Public Function Styles(ByVal main As Form1) As ToolStripMenuItem()
        Return Run(Function() {main.ダンボールねこ１ToolStripMenuItem, main.ダンボールねこ２ToolStripMenuItem, main.くろねこToolStripMenuItem,
                               main.白黒ねこToolStripMenuItem, main.おしゃべりねこToolStripMenuItem, main.ななめねこToolStripMenuItem, main.ぐっすりねこToolStripMenuItem})
    End Function

    ''' <summary>Posts text as a note of the style that the menu item picks, and returns the note.</summary>
    Public Function Post(ByVal text As String, Optional ByVal style As Func(Of Form1, ToolStripMenuItem) = Nothing) As Form
        Run(Sub()
                Dim main = Global.ねこふせん.My.MyProject.Forms.Form1
                If style IsNot Nothing Then style(main).PerformClick()
                main.TextBox1.Text = text
                main.Button1.PerformClick()
            End Sub)
        Return Note(aika)
    End Function

    ''' <summary>Leaves a note as the program stores it: a text file and a subkey of one number.</summary>
    Public Sub Stored(ByVal number As Integer, ByVal text As String, ByVal x As Integer, ByVal style As Integer, Optional ByVal timertime As String = "")
        Directory.CreateDirectory(texts)
        File.WriteAllText(Path.Combine(texts, number & ".txt"), text, System.Text.Encoding.GetEncoding(932))
        Dim reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & number)
        reg.SetValue("LocationX", CStr(x))
        reg.SetValue("LocationY", "50")
        reg.SetValue("FormName", CStr(style))
        reg.SetValue("timertime", timertime)
    End Sub

    Public Function Key(ByVal number As Object) As RegistryKey
        Return Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" & number)
    End Function

    ''' <summary>A value of the program's own key, Software\ねこふせん.</summary>
    Public Function Setting(ByVal name As String) As Object
        Return Registry.CurrentUser.OpenSubKey("Software\ねこふせん").GetValue(name)
    End Function

    Public Function Log() As String
        Return File.ReadAllText(Path.Combine(logFolder, "log.txt"), Text.Encoding.GetEncoding(932))
    End Function

    Public Sub Logging(ByVal main As Form1, ByVal value As Boolean)
        Run(Sub()
                If main.ログをとるToolStripMenuItem.Checked <> value Then main.ログをとるToolStripMenuItem.PerformClick()
            End Sub)
    End Sub

End Module
