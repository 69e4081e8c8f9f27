' Shows one sticky note as a draggable window and keeps its state under the note's own registry
' subkey, named by Label2. Load takes the text and position from Form1 and the font from the
' shared settings key, records FormName, and starts Timer1 when a reminder time is still ahead.
' Moving the window writes its position back, and each tick compares the current minute with the
' stored timertime to raise the note. Editing passes the key name to Form8 through noteNumber and
' closes this window, while the close item deletes the text file and the whole subkey.
Imports System.IO
Imports Microsoft.Win32
Public Class Form3
    Private Declare Auto Function FindWindow Lib "USER32.DLL" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function SetParent Lib "USER32.DLL" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    ''' <summary>
    ''' Reused by Load and LocationChanged; each use reopens it with CreateSubKey and closes it
    ''' afterwards.
    ''' </summary>
    Dim reg As RegistryKey    '宣言
    ''' <summary>
    ''' Client coordinates of the left press, set in MouseDown; MouseMove drags by the difference
    ''' from it.
    ''' </summary>
    Private mousePoint As Point 'マウスのポインタ位置記憶用
    Private Sub Form3_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        Dim form8 As New Form8
        ' reopening and noteNumber must be set before Form8 opens so it knows which note to edit.
        reopening = 1

        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True) '書き込みが可能かチェック
        ' Font settings live in the top key shared by all notes. With no fontname the designer
        ' font stays, and the fontsize string is converted to a size implicitly.
        Dim fontname As String = regkey.GetValue("fontname")

        Dim fontsize As String = regkey.GetValue("fontsize")
        If fontname = "" Then
        Else
            Label1.Font = New Font(fontname, fontsize)
        End If
        ' reopening = 1 means the note is being reopened after editing, and noteNumber carries its
        ' key name.
        ' Label2 names both the registry subkey and the text file.
        If reopening = 1 Then
            Label2.Text = noteNumber
        Else
            Label2.Text = aika
        End If
        ' Text and position come from Form1's text boxes, so Form1 must fill them before this form
        ' loads.
        Label1.Text = Form1.TextBox1.Text
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)
        If Form1.TextBox2.Text = "" Then

        Else
            ' The saved X and Y strings are converted to numbers implicitly. An empty X keeps the
            ' centered start position.
            ' A saved place wins over CenterScreen, which Mono applies after Load.
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(Form1.TextBox2.Text, Form1.TextBox3.Text)
        End If
        Me.ContextMenuStrip = ContextMenuStrip1
        IsAeroEnabled()
        If IsAeroEnabled() Then
            ' When IsAeroEnabled is true, only the z-order changes. Otherwise the window becomes a
            ' child of the desktop window, WorkerW when visible or else Program Manager, so it
            ' sits under other windows.
            SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)
        Else
            Const progManTitle As String = "Program Manager" 'デスクトップを表示しているウィンドウ
            Dim handleProgMan As IntPtr
            handleProgMan = FindWindow(Nothing, progManTitle)
            Dim handleDesktop As IntPtr = FindWindow("WorkerW", Nothing)
            If IsWindowVisible(handleDesktop) = 0 Then
                SetParent(Me.Handle, handleProgMan)
            Else
                SetParent(Me.Handle, handleDesktop)
            End If
        End If

        Dim formname As String
        ' Stored as the string "3" under FormName, marking this form as the one that shows the
        ' note.
        formname = 3
        reg.Close()
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)

        reg.SetValue("FormName", formname)

        ' A note without a reminder stops here, closing the key first.
        If reg.GetValue("timertime") = Nothing Then
            reg.Close()
            Exit Sub
        End If

        Dim dt As Date
        Dim timenow As String
        dt = DateTime.Now

        timenow = dt.ToString("yyyy/MM/dd HH:mm")
        Dim timertime As String

        timertime = reg.GetValue("timertime")
        ' The format has fixed-width, zero-padded fields from year to minute, so string order
        ' matches time order. A time already past is dropped; the current minute or later starts
        ' Timer1.
        If timenow > timertime Then
            reg.DeleteValue("timertime")

        Else
            Timer1.Start()

        End If
        reg.Close()

    End Sub
    Private Sub この付箋を閉じるToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click

        Dim filestr As String = texts + "\" + Label2.Text + ".txt"
        ' Label1 still holds the note's text, so the log entry below can use it after the file is
        ' gone.
        File.Delete(filestr)
        If Form1.ログをとるToolStripMenuItem.Checked = True Then
            Dim logstring As String = logFolder + "\log.txt"
            Dim dt As DateTime
            ' Code page 932 is Shift-JIS; True appends to the log instead of overwriting it.
            Dim sw As New System.IO.StreamWriter(logstring, True, System.Text.Encoding.GetEncoding(932))
            dt = DateTime.Now
            sw.Write(vbCrLf + "終了日")
            sw.Write(dt.ToString() + vbCrLf)
            sw.Write(Label1.Text + vbCrLf)
            sw.Close()
        Else
        End If

        Dim keyPath As String = "Software\" + "ねこふせん\" + Label2.Text
        ' Removes the key with all its values, including position and any timer.
        Registry.CurrentUser.DeleteSubKeyTree(keyPath)
        Me.Close()
    End Sub

    Private Sub Form3_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        ' Fires on each step of a drag, so every move is written to the registry. Load's Location
        ' assignment triggers it too, after Label2 already names the key.
        locaX = Location.X
        Label3.Text = locaX
        locaY = Location.Y
        Label4.Text = locaY

        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)

        reg.SetValue("LocationX", locaX)

        reg.SetValue("LocationY", locaY)

        reg.Close()
    End Sub
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        Dim form8 As New Form8
        reopening = 1

        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub Form3_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove

        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            ' Example: pressed at (10,10) and now at (15,12), the form moves by (5,2), which puts
            ' the pointer back at (10,10) in client coordinates.
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub Form3_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, Label1.MouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Label1 shares these handlers; its coordinates are relative to itself, which still
            ' gives the right difference because press and move come from the same control.
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub フォントの変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles フォントの変更ToolStripMenuItem.Click

        FontDialog1.FontMustExist = True
        If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The font and colour apply to this window only; nothing here saves them.
            Label1.Font = FontDialog1.Font
            Label1.ForeColor = FontDialog1.Color
        End If
        FontDialog1.Dispose()
    End Sub

    Private Sub 内容の変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 内容の変更ToolStripMenuItem.Click
        Dim form8 As New Form8
        reopening = 1

        noteNumber = Label2.Text
        form8.Show()
        Me.Close()

    End Sub

    Private Sub 最前面に表示ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最前面に表示ToolStripMenuItem.Click
        IsAeroEnabled()
        If IsAeroEnabled() Then

            Me.TopMost = True

        Else

            ' A zero parent makes the window top-level again, so TopMost can take effect.
            SetParent(Me.Handle, IntPtr.Zero)
            Me.TopMost = True
        End If

    End Sub

    Private Sub 最背面に表示ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最背面に表示ToolStripMenuItem.Click
        IsAeroEnabled()
        If IsAeroEnabled() Then

            Me.TopMost = False

        Else
            Me.TopMost = False
            Const progManTitle As String = "Program Manager" 'デスクトップを表示しているウィンドウ
            Dim handleProgMan As IntPtr
            handleProgMan = FindWindow(Nothing, progManTitle)
            Dim handleDesktop As IntPtr = FindWindow("WorkerW", Nothing)
            If IsWindowVisible(handleDesktop) = 0 Then
                SetParent(Me.Handle, handleProgMan)
            Else
                SetParent(Me.Handle, handleDesktop)
            End If
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim regkey As Microsoft.Win32.RegistryKey
        ' Reopened on every tick, so a timertime written while the timer runs is seen at the next
        ' tick.
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" & Label2.Text, True) '書き込みが可能かチェック

        Dim dt As Date
        Dim timenow As String
        dt = DateTime.Now

        timenow = dt.ToString("yyyy/MM/dd HH:mm")
        Label5.Text = timenow
        Dim timertime As String

        timertime = regkey.GetValue("timertime")
        Label6.Text = timertime
        ' An empty Label6 means no reminder is set; the timer keeps running and does nothing else.
        If Label6.Text = "" Then

        Else
            ToolTip1.SetToolTip(Label1, "タイマー設定時間 " + Label6.Text)
        End If

        ' The reminder fires in its minute, or at the first tick after it if none landed within
        ' it (a machine asleep or busy).
        If Label6.Text <> "" And Label5.Text >= Label6.Text Then
            ' Stopping the timer first keeps later ticks from firing again while the message box
            ' is open.
            Timer1.Enabled = False
            IsAeroEnabled()
            If IsAeroEnabled() Then
                Activate()
                Me.TopMost = True
            Else
                SetParent(Me.Handle, IntPtr.Zero)
                Activate()
                Me.TopMost = True
            End If

            ' With the value gone, Load will not restart the timer for this reminder.
            regkey.DeleteValue("timertime")
            MsgBox("タイマーで設定した時間が来ました。")
        End If
        regkey.Close()

    End Sub

    Private Sub タイマーToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles タイマーToolStripMenuItem.Click

        Dim form10 As New Form10
        form10.Show()
        noteNumber = Label2.Text
        ' Starts before any time is saved; ticks do nothing until timertime appears in the key.
        Timer1.Start()
    End Sub

End Class
