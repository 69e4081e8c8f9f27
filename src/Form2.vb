' Shows one sticky note whose id sits in Label2 and whose text is copied from Form1, and keeps
' that note's settings in a registry subkey named by the id. Load chooses the id, applies the font
' and saved position, records FormName, places the window at the bottom or under the desktop, and
' checks any stored reminder time. Left-dragging moves the note, and every move writes LocationX
' and LocationY back to the subkey. Timer1 polls the subkey's timertime value and, once that
' minute is reached, raises the note, deletes the value and shows a message. Editing passes the id
' to Form8 through the shared reopening and noteNumber values before closing, while closing the
' note deletes its text file and subkey.
Imports System.IO

Public Class Form2
    ''' <summary>
    ''' Holds the note's subkey for the current step only; each use reopens it by Label2.Text and
    ''' closes it again.
    ''' </summary>
    Private reg As Microsoft.Win32.RegistryKey
    Private Declare Auto Function FindWindow Lib "USER32.DLL" _
            Alias "FindWindow" (ByVal lpClassName As String, _
            ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function SetParent Lib "USER32.DLL" _
      Alias "SetParent" (ByVal hWndChild As IntPtr, _
      ByVal hWndNewParent As IntPtr) As IntPtr
    Public Declare Function GetWindow Lib "user32.dll" (ByVal hWnd As Integer, ByVal uCmd As Integer) As Integer
    Public Const GW_HWNDLAST = 1

    Private Sub Form2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim form8 As New Form8()
        ' reopening = 1 makes Form2_Load take the id from noteNumber, so set both before Form8 opens.
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pointer offset inside the control, recorded at MouseDown and used by MouseMove to shift the
    ''' form by the distance dragged.
    ''' </summary>
    Private mousePoint As Point

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim regSetting As Microsoft.Win32.RegistryKey = _
                Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                    "Software\ねこふせん", True)
            ' A missing value gives Nothing, and CStr turns that into "", so an empty fontname
            ' keeps the designer font; when a name is present, fontsize must convert to Single.
            Dim fontname = CStr(regSetting.GetValue("fontname"))
            Dim fontsize = CStr(regSetting.GetValue("fontsize"))
            If fontname = "" Then
            Else
                '文字設定を反映
                Label1.Font = New Font(fontname, CSng(fontsize))
            End If
            ' The id has to be settled here, because every registry path below is built from
            ' Label2.Text.
            If reopening = 1 Then
                Label2.Text = noteNumber
            Else
                Label2.Text = aika
            End If
        Label1.Text = Form1.TextBox1.Text

        ' CreateSubKey opens the note's key, or makes it if it does not exist yet.
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
               "Software\ねこふせん\" & Label2.Text)

        If Form1.TextBox2.Text = "" Then
        Else
            '設定した場所
            ' A saved place wins over CenterScreen, which Mono applies after Load.
            Me.StartPosition = FormStartPosition.Manual
            ' Setting Location raises LocationChanged, which already writes this position under
            ' the id chosen above; TextBox3 must also hold an integer when TextBox2 is filled.
            Me.Location = New Point(CInt(Form1.TextBox2.Text), CInt(Form1.TextBox3.Text))
        End If
        '再起動用
        ContextMenuStrip = ContextMenuStrip1
        ' The value "2" is stored as FormName in the note's subkey.
        Dim formName = CStr(2)
        reg.Close()
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
               "Software\ねこふせん\" & Label2.Text)
        reg.SetValue("FormName", formName)

        '再起動対処
        Dim timertime As String
        ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        ' With Aero the note is only pushed to the bottom with SetWindowPos; without it, the note
        ' is made a child of a desktop window.
        Call IsAeroEnabled()
        If IsAeroEnabled() = True Then
            SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)
        Else
            Dim handleDesktop As IntPtr
            Dim handleProgMan As IntPtr
            handleProgMan = FindWindow(Nothing, "Program Manager")
            '「WorkerW」クラスのウィンドウ (いわゆるデスクトップ) を取得
            handleDesktop = FindWindow("WorkerW", Nothing)
            ' A zero result, meaning no visible WorkerW window, falls back to Program Manager as
            ' the parent.
            If IsWindowVisible(handleDesktop) = 0 Then
                ' ProgMan の子ウィンドウにする
                SetParent(Me.Handle, handleProgMan)
            Else
                ' デスクトップ の子ウィンドウにする
                SetParent(Me.Handle, handleDesktop)
            End If
        End If

        ' With no reminder stored there is nothing to check, so the key is closed before leaving
        ' early.
        If reg.GetValue("timertime") = Nothing Then
            reg.Close()
            Exit Sub
        End If

        Dim timenow As String
        Dim nowtime As Date
        nowtime = Date.Now
        ' The fixed-width year-to-minute format makes string order match time order, e.g. "09:59"
        ' compares below "10:05" character by character.
        timenow = nowtime.ToString("yyyy/MM/dd HH:mm")
        timertime = CStr(reg.GetValue("timertime"))
        ' A time already passed is blanked rather than removed, and the timer stays off; a
        ' reminder for the current minute still starts the timer.
        If timenow > timertime Then
            Dim registryKey As Microsoft.Win32.RegistryKey
            registryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
                "Software\ねこふせん\" & Label2.Text, True)
            registryKey.SetValue("timertime", "")
            registryKey.Close()
        Else
            Timer1.Start()
        End If
        reg.Close()


    End Sub

    Private Sub この付箋を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click
        'textファイルの削除
        Dim fname As String = texts & "\" & Label2.Text & ".txt"
        ' If the text file is already gone, File.Delete does nothing.
        File.Delete(fname)
        If Form1.ログをとるToolStripMenuItem.Checked = True Then
            Dim fname2 As String = logFolder & "\" & "log.txt"
            ' Appends to log.txt in code page 932, and the file is created if it does not exist
            ' yet.
            Dim sw As New StreamWriter(fname2, True, System.Text.Encoding.GetEncoding(932))
            Dim today As Date = DateTime.Now
            sw.Write(vbCrLf & "終了日")
            sw.Write(today.ToString() & vbCrLf)
            sw.Write(Label1.Text & vbCrLf)
            sw.Close()
        Else

        End If

        'レジストリの削除
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん\" & Label2.Text)
        ' The subkey is removed before the form closes, so no position or reminder survives for
        ' this id.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires at each drag step, so the registry is rewritten for every pixel the note moves.
    ''' </summary>
    Private Sub Form2_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        locaX = CStr(Me.Location.X)
        Label3.Text = locaX
        locaY = CStr(Me.Location.Y)
        Label4.Text = locaY
        'レジストリの書き込み
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey( _
             "Software\ねこふせん\" & Label2.Text)
        reg.SetValue("LocationX", locaX)
        reg.SetValue("LocationY", locaY)
        reg.Close()
    End Sub

    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        Dim form8 As New Form8()
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Offsets are measured on the same control that got MouseDown; a press at (10,5) followed by a
    ''' move to (14,8) shifts the form by 4 and 3.
    ''' </summary>
    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            'フォームの位置を移動
            Me.Left += e.X - mousePoint.X
            Me.Top += e.Y - mousePoint.Y
        End If
    End Sub

    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Label1.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            'フォームの左上からマウスポインタの位置を求める
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub フォントの変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの変更ToolStripMenuItem.Click
        '存在しないフォントは表示しない
        FontDialog1.FontMustExist = True
        'FontDialogを表示する
        If FontDialog1.ShowDialog() = _
               System.Windows.Forms.DialogResult.OK Then

            'Label1のフォントを変える
            Label1.Font = FontDialog1.Font
            Label1.ForeColor = FontDialog1.Color
        End If

        'リソースを解放する
        FontDialog1.Dispose()

    End Sub

    ''' <summary>
    ''' Uses the same hand-off to Form8 as a double-click.
    ''' </summary>
    Private Sub 内容の変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 内容の変更ToolStripMenuItem.Click
        Dim form8 As New Form8()
        reopening = 1
        noteNumber = Label2.Text
        form8.Show()
        Me.Close()
    End Sub

    Private Sub 最前面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最前面に表示ToolStripMenuItem.Click
        Call IsAeroEnabled()
        If IsAeroEnabled() = True Then
            Me.TopMost = True
        Else
            ' Making the note top-level again before setting TopMost lifts it out of the desktop
            ' parent.
            SetParent(Me.Handle, Nothing)
            Me.TopMost = True
        End If
    End Sub

    Private Sub 最背面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最背面に表示ToolStripMenuItem.Click
        '最背面
        Call IsAeroEnabled()
        If IsAeroEnabled() = True Then
            Me.TopMost = False
        Else
            Dim handleDesktop As IntPtr
            Dim handleProgMan As IntPtr
            ' Clears TopMost before the note is parented back under the desktop window, the same
            ' way Load does it.
            Me.TopMost = False
            handleProgMan = FindWindow(Nothing, "Program Manager")
            '「WorkerW」クラスのウィンドウ (いわゆるデスクトップ) を取得
            handleDesktop = FindWindow("WorkerW", Nothing)
            If IsWindowVisible(handleDesktop) = 0 Then
                ' ProgMan の子ウィンドウにする
                SetParent(Me.Handle, handleProgMan)
            Else
                ' デスクトップ の子ウィンドウにする
                SetParent(Me.Handle, handleDesktop)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Form10 reads the note id from the shared noteNumber, and the timer polls for the time it
    ''' stores.
    ''' </summary>
    Private Sub タイマーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles タイマーToolStripMenuItem.Click
        Dim form10 As New Form10()
        form10.Show()

        noteNumber = CInt(Label2.Text)
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '現在の時間を文字列で取得する
        Dim timenow As String
        Dim nowtime As Date
        Dim registryKey As Microsoft.Win32.RegistryKey
        ' The subkey is reread on each tick, so a time written after the timer started is still
        ' picked up.
        registryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey( _
            "Software\ねこふせん\" & Label2.Text, True)
        nowtime = Date.Now
        timenow = nowtime.ToString("yyyy/MM/dd HH:mm")

        Label5.Text = timenow
        Label6.Text = CStr(registryKey.GetValue("timertime"))

        ' Until a reminder time is written, Label6 stays "", so ticking has no effect.
        If Label6.Text = "" Then
        Else
            ToolTip1.SetToolTip(Label1, "タイマー設定時間 " & Label6.Text)
        End If
        '一致したとき
        ' A minute that passed between ticks (a machine asleep or busy) counts as well.
        If Label6.Text <> "" And Label5.Text >= Label6.Text Then
            ' The timer is stopped before the modal message box, so further ticks cannot show it a
            ' second time.
            Timer1.Enabled = False
            '通知する
            Call IsAeroEnabled()
            If IsAeroEnabled() = True Then
                Me.Activate()
                Me.TopMost = True
            Else
                SetParent(Me.Handle, Nothing)
                Me.Activate()
                Me.TopMost = True
            End If
            ' Deleting the value makes the next Load leave early at its timertime check instead of
            ' restarting the timer.
            registryKey.DeleteValue("timertime")
            MsgBox("タイマーで設定した時間が来ました。")
        End If
        registryKey.Close()

    End Sub
End Class
