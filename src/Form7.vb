' Shows one sticky note whose id, held in Label2, names both its registry subkey under
' HKCU\Software\ねこふせん and its text file. Load takes the id from the shared reopening/noteNumber
' pair or from aika, then applies the stored font and the position from Form1. It either calls
' SetWindowPos or parents the window to a desktop window, records FormName "7", and starts Timer1
' when a stored timertime has not passed. Moving the note writes its location back to that subkey.
' Edit actions hand the id to Form8 and close this form, and the close menu removes the file and
' the whole subkey.
Imports Microsoft.Win32
Public Class Form7

    ''' <summary>
    ''' Passing Nothing for either argument leaves that criterion unmatched, so the search uses only
    ''' the other one.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "USER32.DLL" ( _
        ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function SetParent Lib "USER32.DLL" ( _
        ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

    ''' <summary>
    ''' Shared by Load and LocationChanged; each opens it with CreateSubKey and closes it again.
    ''' </summary>
    Private reg As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' Cursor position, relative to the control pressed, at mouse-down; MouseMove measures drag
    ''' offsets from it.
    ''' </summary>
    Private mousePoint As Point

    ''' <summary>
    ''' Sets reopening and noteNumber before Show; Form7_Load checks these same values to choose its
    ''' id.
    ''' </summary>
    Private Sub Form7_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim form8 As New Form8
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1 = New ToolTip(Me.components)
        Dim regkey As Microsoft.Win32.RegistryKey = _
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        ' A missing value reads as Nothing, which VB compares equal to "", so the font step below
        ' is skipped.
        Dim fonttext As String = CType(regkey.GetValue("fontname"), String)
        Dim fontsize As String = CType(regkey.GetValue("fontsize"), String)

        If fonttext = "" Then
        Else
            ' fontsize is converted to points, so "12" gives a 12-point font.
            Label1.Font = New System.Drawing.Font(fonttext, CSng(fontsize))
        End If

        ' When reopening is 1, the note id comes from noteNumber, which is set before reopening
        ' after an edit. Otherwise it comes from aika.
        If reopening = 1 Then
            Label2.Text = noteNumber
        Else
            Label2.Text = aika
        End If

        Label1.Text = Form1.TextBox1.Text

        ' CreateSubKey opens the key if it already exists, so a reopened note reuses its stored
        ' values.
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)

        If Form1.TextBox2.Text = "" Then
        Else
            ' The text is converted to integers, so "120" and "80" give (120, 80). Label2 is
            ' already set, so the LocationChanged write this triggers goes to the right subkey.
            Me.Location = New Point(Form1.TextBox2.Text, Form1.TextBox3.Text)
        End If


        Me.ContextMenuStrip = ContextMenuStrip1

        IsAeroEnabled()
        If IsAeroEnabled() Then
            SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)
        Else
            Dim hWndProgMan As IntPtr = FindWindow(Nothing, "Program Manager")
            Dim hWndDesktop As IntPtr = FindWindow("WorkerW", Nothing)
            ' A zero result also covers FindWindow finding no WorkerW, and the note is then
            ' parented to Program Manager instead.
            If IsWindowVisible(hWndDesktop) = 0 Then
                SetParent(Me.Handle, hWndProgMan)
            Else
                SetParent(Me.Handle, hWndDesktop)
            End If
        End If


        Dim formName As String = "7"

        reg.Close()
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
        "Software\ねこふせん\" & Label2.Text)
        reg.SetValue("FormName", formName)

        ' With no reminder stored, the key is closed and Timer1 stays off.
        If reg.GetValue("timertime") = Nothing Then
            reg.Close()
            Exit Sub
        End If

        Dim dtNow As DateTime = DateTime.Now
        Dim now As String = dtNow.ToString("yyyy/MM/dd HH:mm")
        Dim timertime As String

        timertime = CType(reg.GetValue("timertime"), String)

        ' Both strings use zero-padded fixed-width fields, so text order follows time order. A
        ' reminder in the current minute is not yet past, so it starts the timer and the first
        ' tick fires it.
        If now > timertime Then
            reg.DeleteValue("timertime")
        Else
            Timer1.Start()
            reg.Close()
            Exit Sub
        End If
        reg.Close()
    End Sub

    Private Sub この付箋を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click

        ' The note's text lives in the texts folder as <id>.txt.
        Dim filename As String = texts & "\" & Label2.Text & ".txt"

        System.IO.File.Delete(filename)

        If Form1.ログをとるToolStripMenuItem.Checked = True Then
            Dim logfilename As String = logFolder & "\log.txt"
            ' Opens in append mode with code page 932 (Shift-JIS), so each closed note adds an end
            ' time and its text to the log.
            Dim swE As New System.IO.StreamWriter(logfilename, True, System.Text.Encoding.GetEncoding(932))
            Dim now As DateTime = DateTime.Now
            swE.Write(vbCrLf & "終了日" & now.ToString() & vbCrLf)
            swE.Write(Label1.Text & vbCrLf)
            swE.Close()
        Else
        End If

        ' Removes every value under the note, including its location and any pending timertime.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん\" & Label2.Text)

        Me.Close()
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        Dim form8 As New Form8
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub Form7_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

        ' Kept in the shared locaX/locaY and mirrored in Label3/Label4.
        locaX = Me.Location.X
        Label3.Text = locaX

        locaY = Me.Location.Y
        Label4.Text = locaY

        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
        "Software\ねこふせん\" & Label2.Text)
        reg.SetValue("LocationX", locaX)
        reg.SetValue("LocationY", locaY)
        reg.Close()
    End Sub

    Private Sub Form7_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = _
        Windows.Forms.MouseButtons.Left Then
            ' If the press was at (10,5) and the cursor is now at (14,7), the form moves 4 right
            ' and 2 down, which keeps the grab point under the cursor.
            Left += e.X - mousePoint.X
            Top += e.Y - mousePoint.Y
        Else
            Return
        End If
    End Sub

    Private Sub Form7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Label1.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub


    Private Sub フォントの変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの変更ToolStripMenuItem.Click
        FontDialog1.FontMustExist = True

        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Label1.Font = FontDialog1.Font
            Label1.ForeColor = FontDialog1.Color
        End If

        ' Disposes the dialog after every use, whether or not OK was chosen.
        FontDialog1.Dispose()
    End Sub

    Private Sub 内容の変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 内容の変更ToolStripMenuItem.Click
        Dim form8 As New Form8
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub 最前面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最前面に表示ToolStripMenuItem.Click
        IsAeroEnabled()

        If IsAeroEnabled() Then
            Me.TopMost = True
        Else
            ' Detaching from the desktop parent set in Load makes the window top-level again
            ' before TopMost is set.
            SetParent(Me.Handle, CType(0, IntPtr))
            Me.TopMost = True
        End If
    End Sub

    Private Sub 最背面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最背面に表示ToolStripMenuItem.Click

        IsAeroEnabled()

        If IsAeroEnabled() Then
            Me.TopMost = False
        Else
            ' Undoes the always-on-top menu action and re-attaches the note under the desktop
            ' window, using the same choice as Load.
            Me.TopMost = False
            Dim hWndProgMan As IntPtr = FindWindow(Nothing, "Program Manager")
            Dim hWndDesktop As IntPtr = FindWindow("WorkerW", Nothing)
            If IsWindowVisible(hWndDesktop) = 0 Then
                SetParent(Me.Handle, hWndProgMan)
            Else
                SetParent(Me.Handle, hWndDesktop)
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' This local reg is separate from the field.
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
        "Software\ねこふせん\" & Label2.Text, True)

        Dim dtNow As DateTime = DateTime.Now
        Dim now As String = dtNow.ToString("yyyy/MM/dd HH:mm")

        Label5.Text = now
        ' A missing value leaves Label6 empty, so neither the tooltip nor the alert runs on that
        ' tick.
        Label6.Text = CType(reg.GetValue("timertime"), String)

        If Label6.Text = "" Then
        Else
            ToolTip1.SetToolTip(Label1, "タイマー設定時間 " & Label6.Text)
        End If

        ' The reminder's minute, or a later one when no tick landed within it, holds for many
        ' ticks. Disabling the timer and deleting the value below is what makes the alert fire
        ' only once.
        If Label6.Text <> "" And Label5.Text >= Label6.Text Then
            ' Disabled before the modal MsgBox so that no tick can run while the message is open.
            Timer1.Enabled = False

            IsAeroEnabled()
            If IsAeroEnabled() Then
                Me.Activate()
                Me.TopMost = True
            Else
                ' Brings a desktop-parented note forward so that the alert is visible.
                SetParent(Me.Handle, CType(0, IntPtr))
                Me.Activate()
                Me.TopMost = True
            End If

            reg.DeleteValue("timertime")
            MsgBox("タイマーで設定した時間が来ました。")
        Else
        End If
        reg.Close()
    End Sub

    Private Sub タイマーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles タイマーToolStripMenuItem.Click
        Dim form10 As New Form10

        form10.Show()
        noteNumber = Label2.Text
        ' Starts polling right away. Ticks read the registry each time, so a timertime written
        ' later under this id is picked up.
        Timer1.Start()
    End Sub
End Class
