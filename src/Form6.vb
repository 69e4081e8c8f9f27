' Shows one sticky note whose text comes from Form1.TextBox1 and whose settings live in a registry
' key under HKCU\Software\ねこふせん, named by Label2. Load picks that key name from noteNumber when
' reopening is 1, or from aika otherwise. It then applies the saved font and places the window,
' either sending it to the bottom or parenting it to the desktop. It also records FormName and
' starts the alarm timer if a future timertime is stored. Editing hands the key name to Form8
' through the shared reopening and noteNumber, then closes this form.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Public Class Form6
    ''' <summary>
    ''' Shared by Load and LocationChanged, each of which creates or opens the key, writes, and
    ''' closes it again.
    ''' </summary>
    Dim reg As RegistryKey
    ''' <summary>
    ''' Cursor point at left-button press, relative to the control pressed; MouseMove shifts the
    ''' window by the difference, so a press at (10,5) moved to (14,3) gives Left +4, Top -2.
    ''' </summary>
    Private mousePoint As Point
    Private Declare Auto Function FindWindow Lib "USER32.DLL" Alias "FindWindow" _
      (ByVal lpClassName As String, _
       ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function SetParent Lib "USER32.DLL" _
        Alias "SetParent" _
        (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

    Public Sub New()
        InitializeComponent()
        ' Wired by hand for both the form and Label1, matching MouseMove's Handles list, so either
        ' surface acts as a drag handle.
        AddHandler Me.MouseDown, AddressOf Form6_MouseDown
        AddHandler Label1.MouseDown, AddressOf Form6_MouseDown
    End Sub

    Private Sub Form6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim form8 As New Form8()
        ' The key name is passed through noteNumber with reopening = 1, the same pair Load reads to
        ' pick the key.
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ToolTip1 = New ToolTip(components)
        Dim fontname, fontsize As String
        Dim formName As String
        Dim clientKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        fontname = CType(clientKey.GetValue("fontname"), String)
        fontsize = CType(clientKey.GetValue("fontsize"), String)
        ' A missing fontname reads as Nothing, which equals "" in VB, so the designer font stays;
        ' when a name is set, fontsize must parse as a Single.
        If fontname = "" Then
        Else
            Label1.Font = New Font(fontname, CType(fontsize, Single))
        End If
        If reopening = 1 Then
            Label2.Text = noteNumber
        Else
            Label2.Text = aika
        End If
        Label1.Text = Form1.TextBox1.Text
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)
        ' Empty TextBox2 keeps default placement; otherwise TextBox2 and TextBox3 must both hold
        ' integers.
        If Form1.TextBox2.Text = "" Then
        Else
            ' A saved place wins over CenterScreen, which Mono applies after Load.
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(CType(Form1.TextBox2.Text, Integer), CType(Form1.TextBox3.Text, Integer))
        End If

        Me.ContextMenuStrip = ContextMenuStrip1
        Dim hWndProgMan As IntPtr
        Dim hWndShel As IntPtr
        IsAeroEnabled()
        If IsAeroEnabled() Then
            ' In Win32, insert-after 1 means bottom of the z-order and flags 19 are no-size,
            ' no-move and no-activate (1+2+16), so the note drops behind other windows in place.
            SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)
        Else
            ' The note becomes a child of the WorkerW window when that is visible, else of Program
            ' Manager, so it lives on the desktop layer.
            hWndProgMan = FindWindow(Nothing, "Program Manager")
            hWndShel = FindWindow("WorkerW", Nothing)
            If IsWindowVisible(hWndShel) = 0 Then
                SetParent(Me.Handle, hWndProgMan)
            Else
                SetParent(Me.Handle, hWndShel)
            End If
        End If
        ' formName is a String, so "6" is what gets stored.
        formName = 6
        reg.Close()
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)
        reg.SetValue("FormName", formName)

        ' An absent or empty timertime ends Load here, because an empty string equals Nothing in
        ' VB.
        If reg.GetValue("timertime") = Nothing Then
            reg.Close()
            Return
        End If
        Dim now As Date = DateTime.Now
        Dim JpDate As String = now.ToString("yyyy/MM/dd HH:mm")
        Dim tdate As String
        tdate = CType(reg.GetValue("timertime"), String)
        Label5.Text = JpDate
        ' Zero-padded fields ordered from year to minute make text order match time order. A past
        ' time is cleared to "", while the current minute or later starts the timer.
        If JpDate > tdate Then
            Dim regClient As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" & Label2.Text, True)
            regClient.SetValue("timertime", "")
            regClient.Close()
        Else
            Timer1.Start()
        End If
        reg.Close()
    End Sub

    Private Sub この付箋を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click
        Dim file = texts & "\" & Label2.Text & ".txt"
        ' Removes the note's text file from the texts folder.
        IO.File.Delete(file)

        If Form1.ログをとるToolStripMenuItem.Checked = True Then
            Dim tname As String = logFolder & "\log.txt"
            Dim log As IO.StreamWriter
            ' Appends to log.txt using code page 932 (Shift_JIS).
            log = New IO.StreamWriter(tname, True, System.Text.Encoding.GetEncoding(932))
            Dim day As Date = DateTime.Now
            log.Write(vbCrLf & "終了日")
            log.Write(day.ToString & vbCrLf)
            log.Write(Label1.Text & vbCrLf)

            log.Close()
        Else
        End If

        ' Deletes the note's key with all its values, so the note is not restored on the next run.
        Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん\" & Label2.Text)
        Me.Close()
    End Sub

    Private Sub Form6_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        ' Runs on every move, so a drag writes LocationX and LocationY to the registry at each
        ' step.
        locaX = CType(Me.Location.X, String)
        Label3.Text = locaX
        locaY = CType(Me.Location.Y, String)
        Label4.Text = locaY
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)
        reg.SetValue("LocationX", locaX)
        reg.SetValue("LocationY", locaY)
        reg.Close()
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        Dim form8 As New Form8()
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub Form6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove
        ' Bitwise test, so dragging continues while other buttons are also held.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left += e.X - mousePoint.X
            Me.Top += e.Y - mousePoint.Y
        End If
    End Sub

    Private Sub Form6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

 
    Private Sub フォントの変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの変更ToolStripMenuItem.Click
        FontDialog1.FontMustExist = True

        If (FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            Label1.Font = FontDialog1.Font
            Label1.ForeColor = FontDialog1.Color
        End If

        FontDialog1.Dispose()
    End Sub

    Private Sub 内容の変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 内容の変更ToolStripMenuItem.Click
        Dim form8 As New Form8()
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
            ' Parent 0 detaches the note from the desktop window and makes it top-level again, so
            ' TopMost can take effect.
            SetParent(Me.Handle, CType(0, IntPtr))
            Me.TopMost = True
        End If

    End Sub

    Private Sub 最背面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最背面に表示ToolStripMenuItem.Click
        Dim hWndProgMan As IntPtr
        Dim hWndShel As IntPtr
        IsAeroEnabled()
        If IsAeroEnabled() Then
            Me.TopMost = False
        Else

            Me.TopMost = False
            ' Mirrors Load's desktop reparenting, undoing what the bring-to-front item did.
            hWndProgMan = FindWindow(Nothing, "Program Manager")
            hWndShel = FindWindow("WorkerW", Nothing)
            If IsWindowVisible(hWndShel) = 0 Then
                SetParent(Me.Handle, hWndProgMan)
            Else
                SetParent(Me.Handle, hWndShel)
            End If
        End If


    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim regClient As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" & Label2.Text, True)
        Dim now As Date = DateTime.Now
        Dim JpDate As String = now.ToString("yyyy/MM/dd HH:mm")
        Label5.Text = JpDate
        ' Re-reading the key each tick lets a time saved while the timer runs be seen at the next
        ' tick.
        Label6.Text = CType(regClient.GetValue("timertime"), String)
        If Label6.Text = "" Then
        Else
            ToolTip1.SetToolTip(Label1, "タイマー設定時間 " & Label6.Text)
        End If

        ' At minute resolution, it fires in the stored minute or at the first tick after it; the
        ' stored text uses the same "yyyy/MM/dd HH:mm" format.
        If Label6.Text <> "" And Label5.Text >= Label6.Text Then
            ' Stopping the timer and deleting timertime below make the alarm fire only once.
            Timer1.Enabled = False

            IsAeroEnabled()
            If IsAeroEnabled() Then
                Me.Activate()
                Me.TopMost = True
            Else
                SetParent(Me.Handle, CType(0, IntPtr))
                Me.Activate()
                Me.TopMost = True
            End If
            regClient.DeleteValue("timertime")
            MsgBox("タイマーで設定した時間が来ました。")
        End If
        regClient.Close()
    End Sub

    Private Sub タイマーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles タイマーToolStripMenuItem.Click
        Dim f10 As New Form10
        f10.Show()
        ' noteNumber is set to this note's key name before the opened Form10 is used; the timer
        ' starts so Timer1_Tick can read a time saved there.
        noteNumber = Label2.Text
        Timer1.Start()
    End Sub
End Class
