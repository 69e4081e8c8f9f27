' Shows one borderless sticky note whose text comes from Form1.TextBox1 and whose state lives
' under the registry subkey Software\ねこふせん\<note id>, with the id held in Label2. Load picks that
' id, applies the stored font and position, records FormName and then either calls SetWindowPos or
' parents the window to a desktop window. The registry key is reopened and closed per event; moves
' write LocationX/LocationY, and Timer1 compares formatted time strings against timertime. Editing
' sets the shared reopening and noteNumber before opening Form8 and closing, and the close menu
' removes the note's file and registry subkey.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices


Public Class Form5

    ''' <summary>
    ''' Shared by Load and LocationChanged, each of which reassigns it with CreateSubKey and closes
    ''' it before returning.
    ''' </summary>
    Dim reg As RegistryKey

    ''' <summary>
    ''' Press point in the coordinates of the control that raised MouseDown; MouseMove uses it as
    ''' the drag offset.
    ''' </summary>
    Dim mousePoint As Point

    <DllImport("USER32.DLL", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)> _
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("USER32.DLL", EntryPoint:="SetParent", CharSet:=CharSet.Auto)> _
    Private Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Same steps as the Label1 double-click and the 内容の変更 menu: the id travels to Form8 through
    ''' noteNumber with reopening set to 1.
    ''' </summary>
    Private Sub Form5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim f8 As New Form8
        reopening = 1
        noteNumber = Label2.Text
        f8.Show()
        Me.Close()
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1 = New ToolTip(Me.components)

        Dim formNum As String
        Dim fontname As String
        Dim fontsize As String
        Dim regSetting As RegistryKey
        ' OpenSubKey returns Nothing when the key is absent, so this key must already exist before
        ' the GetValue calls.
        regSetting = Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        fontname = regSetting.GetValue("fontname")
        fontsize = regSetting.GetValue("fontsize")


        ' A missing value comes back as Nothing, which VB's = treats as equal to "", so it also
        ' takes this empty branch.
        If fontname = "" Then
        Else
            ' Keeps the designer font when no font name is stored. fontsize is converted to the size.
            Label1.Font = New Font(fontname, fontsize)
        End If


        ' A reopened note keeps its old id; a new one takes its id from aika.
        If reopening = 1 Then
            Label2.Text = noteNumber
        Else
            Label2.Text = aika
        End If
        Label1.Text = Form1.TextBox1.Text

        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text) '''''''''create subkey

        If Form1.TextBox2.Text = "" Then
        Else
            ' A saved place wins over CenterScreen, which Mono applies after Load.
            Me.StartPosition = FormStartPosition.Manual
            ' The text box strings are converted implicitly to Integer, so they must hold whole
            ' numbers.
            Me.Location = New Point(Form1.TextBox2.Text, Form1.TextBox3.Text)
        End If

        Me.ContextMenuStrip = ContextMenuStrip1

        IsAeroEnabled()
        If IsAeroEnabled() Then
            SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)
        Else
            Dim handleProgMan As IntPtr = FindWindow(Nothing, "Program Manager")
            Dim handleDesktop As IntPtr = FindWindow("WorkerW", Nothing)

            ' IsWindowVisible returns 0 for a hidden window and for a zero handle, so when no
            ' WorkerW is found the note goes under Program Manager.
            If IsWindowVisible(handleDesktop) = 0 Then
                SetParent(Me.Handle, handleProgMan)
            Else
                SetParent(Me.Handle, handleDesktop)
            End If
        End If

        ' formNum is a String, so FormName is stored as the string "5".
        formNum = 5

        reg.Close()
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)


        reg.SetValue("FormName", formNum)


        ''''''''''''タイマー設定
        Dim nowtime As String
        Dim set_time As String

        ' Nothing and "" both compare equal here, so a missing or empty timertime closes the key
        ' and ends Load.
        If reg.GetValue("timertime") = Nothing Then
            reg.Close()
            Exit Sub

        End If

        ' The fields are zero-padded and fixed-width, so plain string comparison follows time
        ' order as long as timertime was written in the same format.
        nowtime = Date.Now.ToString("yyyy/MM/dd HH:mm")
        set_time = reg.GetValue("timertime")

        ' Only a strictly later minute discards the timer; an equal minute starts Timer1, whose
        ' first tick fires the alarm.
        If nowtime > set_time = True Then
            reg.DeleteValue("timertime")
        Else

            Timer1.Start()

        End If
        reg.Close()
    End Sub

    Private Sub この付箋を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click
        ' File.Delete does nothing when the file is absent.
        Dim fName As String = texts + "\" + Label2.Text + ".txt"
        System.IO.File.Delete(fName)

        '''''もしログをとるにチェックがあったら以下を実行する
        If Form1.ログをとるToolStripMenuItem.Checked = True Then

            Dim ファイル名 As String = logFolder + "\" + "log.txt"

            ' Appends to log.txt in code page 932 rather than overwriting it.
            Dim log As New System.IO.StreamWriter(ファイル名, True, System.Text.Encoding.GetEncoding(932))

            Dim 終了時刻 As Date = Date.Now

            log.Write(vbCrLf + "終了日")
            log.Write(終了時刻.ToString + vbCrLf)

            log.Write(Label1.Text + vbCrLf)

            log.Close()

        Else
        End If


        Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん\" & Label2.Text)

        Me.Close()
    End Sub

    Private Sub Form5_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        ' Runs on every step of a drag, so each step writes both coordinates to the registry.
        locaX = CType(Me.Location.X, String)
        Label3.Text = locaX
        locaY = CType(Me.Location.Y, String)
        Label4.Text = locaY


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん\" & Label2.Text)

        reg.SetValue("LocationX", locaX)
        reg.SetValue("LocationY", locaY)

        reg.Close()


    End Sub


    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        Dim f8 As New Form8
        reopening = 1
        noteNumber = Label2.Text
        f8.Show()
        Me.Close()
    End Sub

    Private Sub Form5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove, Me.MouseMove

        ' Example: pressed at (10,5) and now at (14,8) moves the form by (4,3); the cursor is then
        ' back at (10,5) relative to the form, so the offset stays fixed while the button is held.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            '                    自分の位置　　　＋　マウスの移動距離（現在の位置　−　クリック位置）
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If
    End Sub

    ''' <summary>
    ''' Both the form and Label1 feed this handler and MouseMove, so press point and move position
    ''' come from the same control.
    ''' </summary>
    Private Sub Form5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown, Me.MouseDown

        mousePoint = New Point(e.X, e.Y)

    End Sub

    Private Sub フォントの変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの変更ToolStripMenuItem.Click
        FontDialog1.FontMustExist = True
        ' The dialog shows no colours, so it hands back the note's own white.
        FontDialog1.Color = Label1.ForeColor

        ' Cancel leaves the label unchanged; nothing in this method writes the chosen font to the
        ' registry.
        If FontDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Label1.Font = FontDialog1.Font
            Label1.ForeColor = FontDialog1.Color
        End If

        FontDialog1.Dispose()
    End Sub

    Private Sub 内容の変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 内容の変更ToolStripMenuItem.Click

        Dim f8 As New Form8
        reopening = 1
        noteNumber = Label2.Text
        f8.Show()
        Me.Close()
    End Sub

    Private Sub 最前面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最前面に表示ToolStripMenuItem.Click

        IsAeroEnabled()
        If IsAeroEnabled() Then

            TopMost = True
        Else
            ' The window is detached from the desktop parent set in Load before TopMost is set.
            SetParent(Me.Handle, Nothing)
            TopMost = True
        End If


    End Sub

    ''' <summary>
    ''' Undoes 最前面に表示: clears TopMost and, without Aero, puts the window back under the desktop
    ''' window as Load does.
    ''' </summary>
    Private Sub 最背面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最背面に表示ToolStripMenuItem.Click

        IsAeroEnabled()
        If IsAeroEnabled() Then

            TopMost = False


        Else
            TopMost = False
            Dim handleProgMan As IntPtr = FindWindow(Nothing, "Program Manager")
            Dim handleDesktop As IntPtr = FindWindow("WorkerW", Nothing)

            If IsWindowVisible(handleDesktop) = 0 Then
                SetParent(Me.Handle, handleProgMan)
            Else
                SetParent(Me.Handle, handleDesktop)
            End If

        End If

    End Sub



    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim registryKey As RegistryKey
        ' Opened writable because DeleteValue is called on this key below.
        registryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" + Label2.Text, True)

        Dim now As String = Date.Now.ToString("yyyy/MM/dd HH:mm")
        Label5.Text = now
        Label6.Text = registryKey.GetValue("timertime")

        If Label6.Text = "" Then
        Else
            ToolTip1.SetToolTip(Label1, "タイマー設定時間 " + Label6.Text)
        End If

        ' The alarm fires in its minute, or at the first tick after it if none landed within that
        ' minute.
        If Label6.Text <> "" And Me.Label5.Text >= Label6.Text = True Then
            ' Stopping the timer first keeps ticks, which continue while the MsgBox is open, from
            ' raising the alarm again.
            Me.Timer1.Enabled = False

            IsAeroEnabled()
            If IsAeroEnabled() Then
                Me.Activate()
                Me.TopMost = True

            Else
                SetParent(Me.Handle, Nothing)
                Me.Activate()
                Me.TopMost = True
            End If

            ' With timertime removed, a later Load exits before starting Timer1.
            registryKey.DeleteValue("timertime")
            MsgBox("タイマーで設定した時間が来ました。")
        End If
        registryKey.Close()

    End Sub

    Private Sub タイマーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles タイマーToolStripMenuItem.Click


        Dim f10 As New Form10
        f10.Show()
        noteNumber = Label2.Text
        ' The timer starts before Form10 has stored anything; ticks that find no timertime leave
        ' Label6 empty and raise no alarm.
        Timer1.Start()
    End Sub
End Class
