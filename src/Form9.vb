' Shows one note in a borderless-style window whose text is copied from Form1.TextBox1. Each
' note's state lives in its own registry subkey named after the note number in Label2. Load picks
' the number, font, position and stacking, and records FormName. Moving the window saves the
' coordinates there, and an optional timertime value drives Timer1's alarm. The edit actions set
' the shared reopening and noteNumber before opening Form8 and closing this form, and the close
' action removes the note's text file and subkey. Dragging needs MouseDown to store the grab point
' before MouseMove uses it.
Imports System.Runtime.InteropServices
Imports System.IO
Imports Microsoft.Win32
Public Class Form9
    'レジストリ
    Dim reg As RegistryKey
    'マウスポインタから付箋までの元々の距離。
    Dim mousePoint As Point

    <DllImport("USER32.DLL", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)> _
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("USER32.DLL", EntryPoint:="SetParent", CharSet:=CharSet.Auto)> _
    Private Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    End Function

    Public Sub New()
        InitializeComponent()
        ' MouseDown is wired here for both the form and Label1, matching the two sources in
        ' MouseMove's Handles clause, so a drag can start on either.
        AddHandler Me.MouseDown, AddressOf Form9_MouseDown
        AddHandler Label1.MouseDown, AddressOf Form9_MouseDown
    End Sub

    ''' <summary>
    ''' Sets reopening to 1 and noteNumber to this note's number so Form8 edits the same note rather
    ''' than a new one, then closes this window.
    ''' </summary>
    Private Sub Form9_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick

        'Form8を表示
        Dim form8 As Form8 = New Form8
        'カウントを１に
        reopening = 1
        '付箋のナンバーを送る
        noteNumber = Label2.Text
        'Form8へ表示
        form8.Show()

        'Form9を閉じる
        Me.Close()
    End Sub


    Private Sub Form9_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1 = New ToolTip(components)
        'レジストリを取得
        Dim regkey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)

        'フォント名がないなら飛ばしてフォントサイズも飛ばす

        '-----変数-----'
        Dim fontname As String
        ' A missing value gives Nothing, which VB's string comparison treats as equal to "", so
        ' the font step below is skipped.
        fontname = regkey.GetValue("fontname")
        Dim fontsize As String
        fontsize = regkey.GetValue("fontsize")

        'フォントを設定
        If fontname = "" Then
        Else
            ' The size string is converted implicitly to a number for the Font constructor.
            Label1.Font = New Font(fontname, fontsize)
        End If

        'ナンバリング
        If reopening = 1 Then
            ' A reopened note keeps the number handed over in noteNumber, and any other load uses
            ' the value in aika.
            Label2.Text = noteNumber

        Else
            Label2.Text = aika
        End If

        '内容を送る
        Label1.Text = Form1.TextBox1.Text

        '内容と位置のレジストリを作成
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん" & "\" & Label2.Text)

        'もしTextBoxがからならForm1の位置、大きさを送る
        If Form1.TextBox2.Text = "" Then
        Else
            'Form1の位置を送る
            Me.Location = New Point(Form1.TextBox2.Text, Form1.TextBox3.Text)

        End If

        '右クリックメニュー
        Me.ContextMenuStrip = Me.ContextMenuStrip1

        'Aeroが有効ならTopMost 
        'Aeroがオフなら下に
        Module1.IsAeroEnabled()
        If IsAeroEnabled() Then

            'TopMostと同じ動作
            Call SetWindowPos(Me.Handle, 1, 0, 0, 0, 0, 19)

            'Aeroがオフの場合（今回は最背面ならプログラムマネージャの下、最背面ならデスクトップアイコンの下へ移動）
        Else
            'プログラムマネージャの取得
            Dim BackHWnd As IntPtr = FindWindow(Nothing, "Program Manager")

            'WorkerWの取得
            Dim WorkerW As IntPtr = FindWindow("WorkerW", Nothing)

            '現状が最背面ならデスクトップアイコンの下へ
            If IsWindowVisible(WorkerW) = 0 Then

                ' A zero from IsWindowVisible means WorkerW is hidden, so the note is parented to
                ' Program Manager instead, in both cases becoming a child of a desktop window
                ' rather than a top-level one.
                SetParent(Me.Handle, BackHWnd)

            Else
                'デスクトップアイコンの表示が０なら最背面へ
                SetParent(Me.Handle, WorkerW)

            End If
        End If

        Dim formNumber As String
        formNumber = 9
        'Confファイルに名前を送る
        reg.Close()
        ' Setting Me.Location above fires LocationChanged, which reassigns the shared reg field
        ' and closes it, so the key is opened again before writing. FormName stores the string
        ' "9".
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん" & "\" & Label2.Text)
        reg.SetValue("FormName", formNumber)


        'タイマータイム表示
        If reg.GetValue("timertime") = Nothing Then
            ' With no alarm stored, Timer1 stays stopped.
            reg.Close()
            Exit Sub
        End If

        Dim strNow As String
        Dim dt As DateTime
        dt = DateTime.Now
        ' The zero-padded fixed-width format makes string order match time order, so "… 09:59"
        ' sorts before "… 10:00" as long as timertime uses the same format.
        strNow = dt.ToString("yyyy/MM/dd HH:mm")
        Dim strtime As String
        ' Only a strictly earlier stored minute is discarded. An equal minute starts Timer1, whose
        ' first tick then fires because it compares with >=.
        strtime = reg.GetValue("timertime")
        '日付と時間が２つともあっていたら
        '  Label5指定した日時	と Label4現在の日時
        If strNow > strtime Then
            'Confから設定した時間を削除
            reg.DeleteValue("timertime")

        Else
            'タイマースタート
            Timer1.Start()


        End If
        reg.Close()
    End Sub

    ''' <summary>
    ''' Reads Label1.Text for the log before Me.Close, and deletes the whole subkey tree, so a later
    ''' load cannot find this note's settings.
    ''' </summary>
    Private Sub この付箋を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles この付箋を閉じるToolStripMenuItem.Click

        Dim deletepath As String = texts & "\" & Label2.Text & ".txt"

        'テキストファイルを削除
        File.Delete(deletepath)

        'ログをとる
        If Form1.ログをとるToolStripMenuItem.Checked = True Then


            '書き込むファイルが既に存在している場合は、追加書き込みする
            Dim path As String = logFolder & "\" & "log.txt"

            '時刻の取得
            Dim dt As DateTime

            ' Opens in append mode with code page 932 (Shift_JIS), and each entry is a blank line,
            ' the end label with the time, then the note text.
            Dim sw As New System.IO.StreamWriter(path, True, System.Text.Encoding.GetEncoding(932))

            dt = DateTime.Now
            sw.Write(vbCrLf & "終了日")
            sw.Write(dt.ToString & vbCrLf)

            sw.Write(Label1.Text & vbCrLf)

            '閉じる
            sw.Close()


        Else
        End If

        '付箋のレジストリを削除

        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん" & "\" & Label2.Text)

        'この付箋を閉じる
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same hand-off to Form8 as a double-click on the form itself.
    ''' </summary>
    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        'Form8を表示
        Dim form8 As Form8 = New Form8
        'カウントを１に
        reopening = 1
        '付箋のナンバーを送る
        noteNumber = Label2.Text
        'Form8へ表示
        form8.Show()

        'Form9を閉じる
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for every position change, including the one made in Load and each step of a drag,
    ''' opening and closing the key on each call. It also mirrors the values into locaX, locaY,
    ''' Label3 and Label4.
    ''' </summary>
    Private Sub Form9_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

        locaX = Location.X
        Label3.Text = locaX

        locaY = Location.Y
        Label4.Text = locaY


        'レジストリに座標を記録
        reg = Registry.CurrentUser.CreateSubKey("Software\ねこふせん" & "\" & Label2.Text)
        reg.SetValue("LocationX", locaX)
        reg.SetValue("LocationY", locaY)
        reg.Close()

    End Sub

    ''' <summary>
    ''' Pressed at (10,5) with the pointer now at (14,5), Left grows by 4 and Top is unchanged, so
    ''' the grabbed point stays under the pointer.
    ''' </summary>
    Private Sub Form9_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove
        '左ボタンが押されているとき、
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            'フォームの位置を、マウスポインタのある位置から、
            'クリックされた位置を引いた位置に動かす
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub Form9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' The chosen font and colour are not written to the registry here, so the next load applies
    ''' fontname/fontsize again.
    ''' </summary>
    Private Sub フォントの変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの変更ToolStripMenuItem.Click
        'FontDialogで選択するフォントをあらかじめ存在するフォントに制限する
        Me.FontDialog1.FontMustExist = True

        'ダイアログを表示する
        If Me.FontDialog1.ShowDialog() = DialogResult.OK Then

            'TextBoxのフォントを選択されたフォントに変更する
            Me.Label1.Font = FontDialog1.Font
            Me.Label1.ForeColor = FontDialog1.Color

        End If

        'リソースを解放する
        Me.FontDialog1.Dispose()


    End Sub

    ''' <summary>
    ''' Same Form8 hand-off as the double-click handlers.
    ''' </summary>
    Private Sub 内容の変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 内容の変更ToolStripMenuItem.Click
        'Form8を表示
        Dim form8 As Form8 = New Form8
        'カウントを１に
        reopening = 1
        '付箋のナンバーを送る
        noteNumber = Label2.Text
        'Form8へ表示
        form8.Show()

        'Form9を閉じる
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Without Aero, SetParent with 0 first makes the window top-level again, since it may be a
    ''' child of a desktop window from Load or the bottom menu.
    ''' </summary>
    Private Sub 最前面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最前面に表示ToolStripMenuItem.Click
        'Aeroが有効かチェックして有効ならTopMost
        Module1.IsAeroEnabled()
        If IsAeroEnabled() Then
            Me.TopMost = True
        Else
            '通常の最前面表示(TopMost)
            SetParent(Me.Handle, 0)
            Me.TopMost = True
        End If


    End Sub

    ''' <summary>
    ''' TopMost is cleared before reparenting, repeating Load's non-Aero choice between Program
    ''' Manager and WorkerW.
    ''' </summary>
    Private Sub 最背面に表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最背面に表示ToolStripMenuItem.Click
        Module1.IsAeroEnabled()
        If IsAeroEnabled() Then
            Me.TopMost = False


        Else

            TopMost = False
            'プログラムマネージャの取得
            Dim BackHWnd As IntPtr = FindWindow(Nothing, "Program Manager")

            'WorkerWの取得
            Dim WorkerW As IntPtr = FindWindow("WorkerW", Nothing)

            '現状が最背面ならデスクトップアイコンの下へ
            If IsWindowVisible(WorkerW) = 0 Then

                SetParent(Me.Handle, BackHWnd)

            Else
                'デスクトップアイコンの表示が０なら最背面へ
                SetParent(Me.Handle, WorkerW)

            End If
        End If


    End Sub

    ''' <summary>
    ''' The alarm fires when a tick's minute string reaches timertime, so a minute in which no tick
    ''' landed still fires at the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' This local shadows the field, so a tick never replaces the key held by Load or
        ' LocationChanged.
        Dim reg As RegistryKey

        'レジストリを書き込み可能モードで開く
        reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん" & "\" & Label2.Text, True)

        '今の時間を取得
        Dim strNow As String
        Dim dt As DateTime
        dt = DateTime.Now
        ' Label5 receives the current minute and Label6 the stored alarm, which are then compared
        ' as strings.
        strNow = dt.ToString("yyyy/MM/dd HH:mm")

        'mainに日付の文字列を代入 
        Label5.Text = strNow

        'タイマーレジストリの文字を表示
        Label6.Text = reg.GetValue("timertime")

        'レジストリがない場合
        If Label6.Text = "" Then
        Else

            '設定した時間をToolTip表示
            ToolTip1.SetToolTip(Label1, "タイマー設定時間 " & Label6.Text)


        End If
        '日付と時間が２つともあっていたら
        '  Label5指定した日時	と Label4現在の日時
        If Label6.Text <> "" And Label5.Text >= Label6.Text Then
            '時刻を止める
            Timer1.Enabled = False
            'Aeroが無効ならTopMost
            'Aeroがオンなら一番上に
            Module1.IsAeroEnabled()
            If IsAeroEnabled() Then
                Me.Activate()
                Me.TopMost = True

            Else
                ' Detaches from the desktop parent before bringing the window forward, as the
                ' topmost menu does.
                SetParent(Me.Handle, 0)
                Me.Activate()
                Me.TopMost = True
            End If
            'Confから設定した時間を削除
            reg.DeleteValue("timertime")
            'メッセージボックスの表示
            MsgBox("タイマーで設定した時間が来ました。")
        End If
        reg.Close()

    End Sub

    Private Sub タイマーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles タイマーToolStripMenuItem.Click
        ' Form10 is modeless, so the timer starts at once, and each tick rereads timertime from
        ' the registry, picking up a value written later. No alarm fires while the value is
        ' absent.
        Dim form10 As Form10 = New Form10

        'Form10を表示
        form10.Show()


        'Form10にラベルの数字(ナンバリング)を渡す
        noteNumber = Label2.Text


        'タイマーを開始
        Timer1.Start()
    End Sub
End Class
