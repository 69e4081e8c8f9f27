' Shows one note whose text and position come from Form1's text boxes and whose settings live
' under its own key in the current user's registry, named by Label2. Load picks the key, applies
' the saved font and position, sets the window's desktop layering and starts Timer1 if a later
' alert time is stored. The handlers drag the window, save each move, change font and layering,
' and fire the timer alert. Editing passes the key to Form8 through noteNumber and closes this
' form. Discarding the note deletes its text file and key.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class Form4
    <DllImport("USER32.DLL", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("USER32.DLL", EntryPoint:="SetParent", CharSet:=CharSet.Auto)>
    Private Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Shared by Load and LocationChanged, each of which opens and closes it. Timer1_Tick uses its
    ''' own local key instead.
    ''' </summary>
    Dim reg As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' The cursor's position inside the pressed control at the last left press. MouseMove measures
    ''' the drag from it.
    ''' </summary>
    Dim mousePoint As Point

    Public Sub New()
        InitializeComponent()
        ' MouseDown is wired by hand for both the form and Label1, matching the MouseMove handler,
        ' so the note can be dragged by its text as well.
        AddHandler Me.MouseDown, AddressOf Form4_MouseDown
        AddHandler Label1.MouseDown, AddressOf Form4_MouseDown
    End Sub

    ''' <summary>
    ''' Form8 edits this note through noteNumber. This form closes and a new one shows the result.
    ''' </summary>
    Private Sub Form4_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        Dim form8 As System.Windows.Forms.Form = New Form8
        reopening = 1
        noteNumber = Me.Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim formname As String
        Dim fontname As String
        Dim fontsize As String

        ' Tied to the components container, so it is disposed with the form.
        ToolTip1 = New ToolTip(Me.components)

        Dim regSetting As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        fontname = regSetting.GetValue("fontname")
        fontsize = regSetting.GetValue("fontsize")
        ' An empty font name keeps the designer font. Otherwise the stored size string is
        ' converted to the font size.
        If fontname = "" Then
        Else
            Me.Label1.Font = New Font(fontname, fontsize)
        End If

        ' With reopening = 1, the note keeps the key passed in noteNumber. Otherwise it takes the key
        ' from aika.
        If reopening = 1 Then
            Me.Label2.Text = noteNumber
        Else
            Me.Label2.Text = aika
        End If

        ' Reads Form1's default instance, so Form1's text boxes must be filled before this form
        ' loads.
        Me.Label1.Text = Form1.TextBox1.Text

        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Me.Label2.Text)

        If Form1.TextBox2.Text = "" Then
        Else
            ' An empty X keeps the CenterScreen start position.
            ' A saved place wins over CenterScreen, which Mono applies after Load.
            Me.StartPosition = FormStartPosition.Manual
            ' Setting Location raises LocationChanged, which writes to the key named by Label2, so
            ' Label2 must already hold this note's key.
            Me.Location = New Point(Form1.TextBox2.Text, Form1.TextBox3.Text)
        End If

        Me.ContextMenuStrip = Me.ContextMenuStrip1

        ' With Aero, the window stays top-level and SetWindowPos handles it. Without Aero, it is
        ' reparented under the desktop: WorkerW when that window is visible, otherwise Program
        ' Manager.
        IsAeroEnabled()
        If IsAeroEnabled() Then
            SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)
        Else
            Dim handleProgMan As IntPtr = FindWindow(Nothing, "Program Manager")
            Dim handleDesktop As IntPtr = FindWindow("WorkerW", Nothing)

            If IsWindowVisible(handleDesktop) = 0 Then
                SetParent(Me.Handle, handleProgMan)
            Else
                SetParent(Me.Handle, handleDesktop)
            End If
        End If

        ' Records 4 under FormName in the note's key.
        formname = 4
        reg.Close()
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Me.Label2.Text)
        reg.SetValue("FormName", formname)

        ' With no stored alert time, there is nothing to schedule.
        If reg.GetValue("timertime") = Nothing Then
            reg.Close()
            Exit Sub
        End If

        Dim date1 As Date = DateTime.Now
        Dim now As String = date1.ToString("yyyy/MM/dd HH:mm")
        Dim timertime As String = reg.GetValue("timertime")
        ' The zero-padded "yyyy/MM/dd HH:mm" format makes string order match time order, e.g.
        ' "09:59" < "10:00". A time already past is dropped. A time in the future starts Timer1.
        If now > timertime Then
            reg.DeleteValue("timertime")
        Else
            Timer1.Start()
        End If
        reg.Close()

    End Sub

    Private Sub この付箋を閉じるToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click

        ' Deletes the note's file in the texts folder, then optionally logs, then removes the
        ' registry key, and only then closes.
        Dim fname As String = texts & "\" & Me.Label2.Text & ".txt"
        IO.File.Delete(fname)

        If Form1.ログをとるToolStripMenuItem.Checked = True Then
            Dim logdir As String = logFolder & "\" & "log.txt"
            ' Appends to log.txt using code page 932, writing a heading, the current time and the
            ' note's text.
            Dim sw1 As New System.IO.StreamWriter(logdir, True, System.Text.Encoding.GetEncoding(932))
            Dim date1 As Date = DateTime.Now
            sw1.Write(vbNewLine & "終了日")
            sw1.Write(date1.ToString & vbNewLine)
            sw1.Write(Me.Label1.Text & vbNewLine)
            sw1.Close()

        Else
        End If
        ' Removes the note's whole key with every value, including position and alert time.
        Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん\" & Me.Label2.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' A double-click on the label does not reach the form's DoubleClick, so the label repeats the
    ''' same hand-off to Form8.
    ''' </summary>
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        Dim form8 As Form = New Form8
        reopening = 1
        noteNumber = Me.Label2.Text
        form8.Show()

        Me.Close()

    End Sub

    Private Sub Form4_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Adds the cursor's offset from the press point. Pressing at X=10 and moving to X=14
            ' moves Left by 4, which keeps the grabbed point under the cursor.
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)

        End If
    End Sub

    Private Sub Form4_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub フォントの変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles フォントの変更ToolStripMenuItem.Click
        FontDialog1.FontMustExist = True
        ' The dialog shows no colours, so it hands back the note's own white.
        FontDialog1.Color = Label1.ForeColor
        If FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Label1.Font = FontDialog1.Font
            Label1.ForeColor = FontDialog1.Color
        End If
        FontDialog1.Dispose()

    End Sub

    Private Sub Form4_LocationChanged(sender As Object, e As EventArgs) Handles MyBase.LocationChanged
        ' Runs on every move, including each step of a drag, and stores the position as LocationX
        ' and LocationY under the note's key.
        locaX = Me.Location.X
        Me.Label3.Text = locaX
        locaY = Me.Location.Y
        Me.Label4.Text = locaY
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Me.Label2.Text)
        reg.SetValue("LocationX", locaX)
        reg.SetValue("LocationY", locaY)
        reg.Close()

    End Sub

    Private Sub 内容の変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 内容の変更ToolStripMenuItem.Click
        Dim form8 As System.Windows.Forms.Form = New Form8
        reopening = 1
        noteNumber = Me.Label2.Text
        form8.Show()
        Me.Close()

    End Sub

    Private Sub 最前面に表示ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最前面に表示ToolStripMenuItem.Click
        IsAeroEnabled()
        If IsAeroEnabled() Then
            Me.TopMost = True
        Else
            ' Without Aero, the window is first detached from the desktop parent, since TopMost
            ' alone leaves it under that parent.
            SetParent(Me.Handle, 0)
            Me.TopMost = True
        End If
    End Sub

    Private Sub 最背面に表示ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最背面に表示ToolStripMenuItem.Click
        IsAeroEnabled()
        If IsAeroEnabled() Then
            Me.TopMost = False
        Else
            ' Reattaches the window to the same desktop parent that Load chooses.
            Me.TopMost = False
            Dim handleProgMan As IntPtr = FindWindow(Nothing, "Program Manager")
            Dim handleDesktop As IntPtr = FindWindow("WorkerW", Nothing)

            If IsWindowVisible(handleDesktop) = 0 Then
                SetParent(Me.Handle, handleProgMan)
            Else
                SetParent(Me.Handle, handleDesktop)
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Opened writable because a due alert deletes the timertime value.
        Dim reg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" & Label2.Text, True)
        Dim date1 As Date = DateTime.Now
        Dim now As String = date1.ToString("yyyy/MM/dd HH:mm")

        Me.Label5.Text = now
        Me.Label6.Text = reg.GetValue("timertime", "")
        If Me.Label6.Text = "" Then
        Else
            ToolTip1.SetToolTip(Me.Label1, "タイマー設定時間 " & Me.Label6.Text)
        End If

        ' The alert fires in the stored minute, or at the first tick after it if none fell inside
        ' it.
        If Me.Label6.Text <> "" And Me.Label5.Text >= Me.Label6.Text Then
            Timer1.Enabled = False
            IsAeroEnabled()
            If IsAeroEnabled() Then
                Me.Activate()
                Me.TopMost = True
            Else
                SetParent(Me.Handle, 0)
                Me.Activate()
                Me.TopMost = True

            End If

            reg.DeleteValue("timertime")
            MsgBox("タイマーで設定した時間が来ました。")

        End If
        reg.Close()
    End Sub

    Private Sub タイマーToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles タイマーToolStripMenuItem.Click
        Dim form10 As Form = New Form10
        form10.Show()
        noteNumber = Me.Label2.Text
        ' Starting the timer right away lets it pick up any time stored for this note. Ticks with
        ' no stored time only refresh the labels.
        Me.Timer1.Start()
    End Sub
End Class
