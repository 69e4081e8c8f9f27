' Takes a note typed in the main window, opens it as one of several styled note forms chosen from
' mutually exclusive menu checks, and saves its text to a numbered file in texts named from the
' shared counter aika. On load it keeps a single running copy by using the process list and a
' "Visible" registry value that Timer1 polls to bring the window back, and it writes the
' executable's path under the user's Run key. It then rebuilds the saved notes: each file is read,
' paired by position with a registry subkey, renumbered from 101 and reopened as the form recorded
' in FormName. Closing records "shutdownWay", which the next Load uses to decide whether to start
' hidden in the tray. Menu handlers switch logging to log.txt on or off, view, clear or copy that
' log, and store a font choice that Load applies again.
Imports System.Windows.Forms
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.IO

''' <summary>
''' Main window for note entry, style choice, the log menu and the tray icon. Each note is kept as a
''' numbered .txt file in texts plus a registry subkey of the same number under Software\ねこふせん,
''' holding LocationX, LocationY, FormName and timertime.
''' </summary>
Public Class Form1

    '左クリック時ファイル名用
    Sub GetAllFiles(ByVal folder As String, _
          ByVal searchPattern As String, _
          ByRef files As ArrayList)

        ' Appends the full paths of files in folder that match searchPattern to files, searching
        ' only that folder and not its subfolders. Existing entries in files are kept, so repeated
        ' calls add to the list. Directory.GetFiles throws if folder does not exist.
        Dim fileList As String() = Directory.GetFiles( _
              folder, searchPattern)
        'folder内のsearchPatternに一致するすべてのファイル名を
        'fileListに格納する

        files.AddRange(fileList)
        'fileListをfilesに格納する

    End Sub

    'ペタリと貼るボタンを押したときの処理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '変数宣言
        Dim Form2 As New Form2
        ' All seven forms are built on every click, but the If chain below shows at most one of
        ' them: the form for the first checked style item.
        Dim Form3 As New Form3
        Dim Form4 As New Form4
        Dim Form5 As New Form5
        Dim Form6 As New Form6
        Dim Form7 As New Form7
        Dim Form9 As New Form9

        ' aika is raised before the path is built, so the new file number is the value after the
        ' increment. For example, if a restore of three notes leaves aika at 103, the next note is
        ' saved as 104.txt.
        aika = aika + 1

        ' The style handlers check one item and clear the other six, so exactly one branch matches
        ' once a style has been picked. If no item is checked, no form opens, but the text is
        ' still written to its file below.
        If ダンボールねこ１ToolStripMenuItem.Checked = True Then
            Form2.Show()
            'ダンボールねこ２にチェックが入っていたら
        ElseIf ダンボールねこ２ToolStripMenuItem.Checked = True Then
            Form3.Show()
        ElseIf くろねこToolStripMenuItem.Checked = True Then
            Form4.Show()
        ElseIf 白黒ねこToolStripMenuItem.Checked = True Then
            Form5.Show()
        ElseIf おしゃべりねこToolStripMenuItem.Checked = True Then
            Form6.Show()
        ElseIf ななめねこToolStripMenuItem.Checked = True Then
            Form7.Show()
        ElseIf ぐっすりねこToolStripMenuItem.Checked = True Then

            Form9.Show()

        End If
        'ログを取る

        Dim path As String
        ' The file is opened with append False, so an existing file with the same number is
        ' overwritten rather than extended.
        path = texts & "\" & aika & ".txt"

        ' Code page 932 is Shift_JIS, in which the restore and Form8 read these files.
        Dim sw As New StreamWriter(path, False, System.Text.Encoding.GetEncoding(932))
        ' TextBox1 is cleared only after both writes, so the note file and the log entry get the
        ' same text.
        sw.Write(TextBox1.Text)
        'TextBox1に書かれていることをtxtファイルに書き込む
        sw.Close()

        ' The menu check state comes from the "log" registry value that Load reads and the log
        ' menu handler writes.
        If ログをとるToolStripMenuItem.Checked = True Then

            Dim path2 As String
            path2 = logFolder & "\" & "log.txt"

            ' Opened with append True, so each note adds an entry to log.txt: a blank line, "開始日"
            ' and the current time in the culture's default format, then the note text.
            Dim sw2 As New StreamWriter(path2, True, System.Text.Encoding.GetEncoding(932))

            Dim nowTime As DateTime = DateTime.Now '現在の時刻を取得
            sw2.Write(vbNewLine & "開始日")
            sw2.Write(nowTime.ToString & vbCrLf)
            sw2.Write(TextBox1.Text & vbCrLf)
            sw2.Close()

        Else

        End If

        ' Clearing the box leaves it empty for the next note; the text is already saved on disk.
        TextBox1.Clear()


    End Sub

    ''' <summary>
    ''' Runs for every close that reaches the form, including the exit menu items that call Close.
    ''' It removes "Visible" so that value does not outlast the process, then records in
    ''' "shutdownWay" how the close happened. Every close reason except WindowsShutDown stores "0".
    ''' WindowsShutDown stores "1", and with that value the next Load restores the notes and then
    ''' hides the main window in the tray.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Applicationの終了
        Dim regkey As Microsoft.Win32.RegistryKey

        '終わる際にレジストリの値を消す
        Dim regkey1 As Microsoft.Win32.RegistryKey

        ' DeleteValue with False as its second argument does not throw when "Visible" is already
        ' absent. OpenSubKey returns Nothing if the key is missing, so this line expects Load to
        ' have created the key.
        regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        regkey1.DeleteValue("Visible", False)
        'カレントユーザ
        'レジストリを削除

        NotifyIcon1.Dispose()
        Timer1.Stop()


        ' CreateSubKey opens the key when it already exists, so this write works even if the key
        ' was removed while the program ran.
        regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん")
        'レジストリを作成(既に存在するなら開く)

        '(C)アプリケーションの終了イベントを取得する()

        Select Case e.CloseReason

            Case CloseReason.FormOwnerClosing
                'Form2.OwnerFormが閉じられようとしている
                regkey.SetValue("shutdownWay", CStr(0))

            Case CloseReason.MdiFormClosing
                'MDIの親フォームが閉じられようとしている
                regkey.SetValue("shutdownWay", CStr(0))

            Case CloseReason.None
                '原因わからないけどウジャウジャ来てるから、わけのわからないことをしている不正な動作がありそうなときに返す？
                regkey.SetValue("shutdownWay", CStr(0))

            Case CloseReason.TaskManagerClosing
                'タスクマネージャから終了することによりアプリが閉じられようとしている
                regkey.SetValue("shutdownWay", CStr(0))

            Case CloseReason.UserClosing
                'フォームが閉じられようとしている
                regkey.SetValue("shutdownWay", CStr(0))

            ' This is the only branch that stores "1". The value is stored as a string and Load
            ' converts it back to an Integer when it compares it with 1.
            Case CloseReason.WindowsShutDown
                'ユーザがWindowsを終了しようとしている
                regkey.SetValue("shutdownWay", CStr(1))

            Case CloseReason.ApplicationExitCall

                regkey.SetValue("shutdownWay", CStr(0))
            Case Else

                regkey.SetValue("shutdownWay", CStr(0))
        End Select
        '終了理由ごとに処理を分岐
        '(D)アプリケーションの終了イベントを取得する


    End Sub


    '画面を閉じようとしたときにタスクトレイに格納
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'WM_SYSCOMMAND かつ SC_CLOSE のとき
        If m.Msg = 274 And m.WParam.ToInt32() = 61536 Then
            '最小化する処理
            WindowState = FormWindowState.Minimized
            ' Catching the close command here hides the window instead of destroying it. Close()
            ' called from code sends no WM_SYSCOMMAND, so only the exit menu items actually end
            ' the program and run FormClosed.
            ShowInTaskbar = False
        Else
            ' Every other message, including a close that does not come from the system menu, goes
            ' to the default handler.
            MyBase.WndProc(m) '通常通り
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mono raises Load again whenever ShowInTaskbar makes the window anew: this runs once.
        RemoveHandler MyBase.Load, AddressOf Form1_Load

        ' Load runs the whole startup sequence in order: apply the saved font, stop a second copy,
        ' set up logging, update the Run key, then restore the notes.
        Dim regkey1 As Microsoft.Win32.RegistryKey
        Dim fontname As String
        Dim fontsize As String

        'フォント取得

        regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        ' Written by the font menu handler. fontsize is saved as the font's Single size, read back
        ' here into a String, and converted implicitly by New Font.
        fontname = regkey1.GetValue("fontname")
        fontsize = regkey1.GetValue("fontsize")

        Dim finish As String
        finish = regkey1.GetValue("finish")

        ' The "shutdownWay" written at close. A missing value converts to 0.
        Dim shutdownway As Integer = Module1.regkey.GetValue("shutdownWay")

        ' In Visual Basic, comparing Nothing with "" gives True, so a missing fontname keeps the
        ' designer font as well as an empty one.
        If fontname = "" Then
        Else

            TextBox1.Font = New Font(fontname, fontsize)

        End If

        ' Label5 is the anchor that PictureBox1_Click uses to place ContextMenuStrip2, so moving
        ' it moves the pop-up menu.
        Label5.Location = New Point(97, 96)
        NotifyIcon1.ContextMenuStrip = ContextMenuStrip1

        Dim regkey As Microsoft.Win32.RegistryKey
        ' Opens the key with write access, or creates it on the first run. This handle is used
        ' below for "Visible" and "log".
        regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん", Microsoft.Win32.RegistryKeyPermissionCheck.Default)

        Timer1.Interval = 500
        Timer1.Start()


        '複数起動できないようにする

        Dim current As Process = Process.GetCurrentProcess()
        Dim procName As String = current.ProcessName

        ' GetProcessesByName includes the current process, so a length above 1 means another copy
        ' with the same name is already running.
        Dim ps As Process() = Process.GetProcessesByName(procName)
        If ps.Length > 1 Then
            '戻り値として Visible 0を
            regkey.SetValue("Visible", "0")
            ' This copy writes "0" to Visible and ends. The running copy's Timer1 then sees the 0,
            ' restores its own window and writes "1" back. End exits at once without raising
            ' FormClosed, so the "0" is not deleted before the other copy reads it.
            NotifyIcon1.Dispose()
            'アプリの終了
            End

        Else

            '1を渡す
            regkey.SetValue("Visible", "1")

        End If

        Timer1.Interval = 500
        Timer1.Start()

        Dim log As Integer

        ' "log" is stored as the string "0" or "1" by the log menu handler. A missing value
        ' converts to 0, so logging starts switched off.
        log = regkey.GetValue("log")


        If log = 0 Then
            ログをとるToolStripMenuItem.Checked = False
        Else
            ログをとるToolStripMenuItem.Checked = True
        End If

        ' Opening the file with append True creates it empty when it is missing, so the later
        ' appends, the viewer and the copy all find a file.
        If System.IO.File.Exists(logFolder & "\" & "log.txt") Then
        Else

            '存在しなければログ用のファイルを生成する

            System.IO.Directory.CreateDirectory(texts)
            Dim sw As New StreamWriter(logFolder & "\" & "log.txt", True, System.Text.Encoding.GetEncoding("Shift_Jis"))

            sw.Close()
        End If

        ' Both branches run the same Run-key and restore steps. The "1" branch then hides the
        ' window after Load, while the other shows it and opens notes with unknown FormName values
        ' as Form2.
        If shutdownway = 1 Then

            ' This assignment is replaced two lines below. fPath ends as the executable's folder
            ' with a trailing backslash.
            fPath = System.Reflection.Assembly.GetExecutingAssembly().Location
            '実行中のアセンブリのフルパス名を返す


            fPath = My.Application.Info.DirectoryPath
            '実行ファイルが存在するフォルダへのパスを取得するにはApplicationオブジェクトのInfoプロパティクラスのDirectoryPathプロパティ
            '実行
            '実行ファイルの存在するフォルダを取得
            '最後に\つける

            fPath += "\"

            'ラベルにパスを表示
            Label2.Text = fPath

            fPath = Label2.Text

            Dim subKeyName As String

            'レジストリに書き込み
            Dim runKey As RegistryKey = _
                Registry.CurrentUser.CreateSubKey( _
                "SOFTWARE\Microsoft\Windows\CurrentVersion\Run")

            '自動実行するアプリケーションのパスを書き込む
            regStart = fPath & "ねこふせん.exe"
            ' Rewritten on every start, so the Run entry follows the folder the program was last
            ' started from.
            runKey.SetValue("ねこふせん", regStart)

            '全てのサブキーの取得
            Dim subKeys As String() = Module1.regkey.GetSubKeyNames()

            ' ListBox2 collects every subkey name under the program key, in registry enumeration
            ' order, for pairing with the files by index.
            For Each subKeyName In subKeys
                ListBox2.Items.Add(subKeyName)
            Next

            If System.IO.Directory.Exists(texts) Then


                Dim fileName As String = "*"

                ' The "*" pattern with AllDirectories collects every file under texts, including
                ' files in subfolders, in the order GetFiles returns them.
                Dim fileEntries As String() = Directory.GetFiles(texts, fileName, SearchOption.AllDirectories)
                ListBox1.Items.AddRange(fileEntries)
                '指定されたディレクトリ内にある直下のフォルダ名もファイル名もふくめて
                'ListBox1.Itemsに入れる

                'ファイル数を取得します。
                Dim fileCount As Integer = ListBox1.Items.Count


                ' Pairing is by position: the file at index is matched with the subkey name at the
                ' same index in ListBox2. Files 101.txt and 102.txt with subkeys 101 and 102 are
                ' matched 101 with 101 and 102 with 102 when both lists come back in that order.
                For index As Integer = 0 To fileCount - 1

                    ' A fresh set of forms is made on each pass, so every restored note gets its
                    ' own window.
                    Dim Form2 As New Form2
                    Dim Form3 As New Form3
                    Dim Form4 As New Form4
                    Dim Form5 As New Form5
                    Dim Form6 As New Form6
                    Dim Form7 As New Form7
                    Dim Form9 As New Form9


                    Dim textPath As String

                    ' The Exit Sub below leaves all of Load, not just the loop, so the remaining
                    ' files are skipped and the tray hiding after the loop does not run.
                    textPath = ListBox1.Items.Item(index)
                    'index=0からlistbox1.items.itemの最後の数だけまわす(アイテムの数だけ)
                    If (Not File.Exists(textPath)) Then
                        'もしtextPathが見つからないとき抜ける
                        Exit Sub
                    End If

                    '指定したパスにファイルが存在しない場合は抜ける

                    Dim filereader As New StreamReader(textPath, System.Text.Encoding.GetEncoding(932))

                    'ファイルからTextBox1に読み込む
                    TextBox1.Text = filereader.ReadToEnd()
                    filereader.Close()

                    Dim oldKeyName As String

                    Try

                        ' When there are more files than subkeys, Items(index) throws, and the
                        ' name falls back to 0, which becomes the string "0". The lookup then
                        ' opens subkey "0".
                        oldKeyName = ListBox2.Items(index)

                    Catch ex As Exception

                        oldKeyName = 0

                    End Try

                    Dim oldKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん" & "\" & oldKeyName, False)

                    ' A missing subkey also ends Load. The text file has not been deleted yet, so
                    ' it stays on disk for the next start.
                    If oldKey Is Nothing Then

                        Exit Sub
                    End If

                    ' The file is deleted only after its text is held in TextBox1 and its subkey
                    ' is found, and it is written again under its new number below.
                    File.Delete(textPath)

                    ' The hidden TextBox2 to TextBox5 carry the values across the delete. A
                    ' missing LocationX, LocationY or FormName becomes 0.
                    TextBox2.Text = CType(oldKey.GetValue("LocationX"), Integer)
                    TextBox3.Text = CType(oldKey.GetValue("LocationY"), Integer)
                    TextBox4.Text = CType(oldKey.GetValue("FormName"), Integer)

                    ' For a String value, "" = Nothing is also True, so an empty timertime takes
                    ' this branch too and becomes "".
                    If oldKey.GetValue("timertime") = Nothing Then
                        TextBox5.Text = ""
                    Else
                        TextBox5.Text = CType(oldKey.GetValue("timertime"), String)
                    End If


                    Dim receive As String
                    Dim receive2 As String
                    Dim receive3 As String
                    Dim receive4 As String

                    receive = TextBox2.Text
                    receive2 = TextBox3.Text
                    receive3 = TextBox4.Text
                    receive4 = TextBox5.Text


                    ' Notes are renumbered one after another from 101, whatever their old names
                    ' were: index 0 becomes 101 and index 1 becomes 102. After the loop, aika
                    ' equals 100 plus the file count, and Button1 continues from that number.
                    aika = index + 1 + 100

                    '今までのレジストリに書き込まれた(Creatsubkey<-っぽいこと)するやつ削除

                    Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん" & "\" & oldKeyName)


                    ' The old subkey tree is deleted before the new one is created, and the old
                    ' file is deleted before the new one is written. When the old and new numbers
                    ' match, for example 101 at index 0, the note is simply written back under the
                    ' same name.
                    Dim savePath As String

                    savePath = texts & "\" & aika & ".txt"

                    Dim sd As New StreamWriter(savePath, False, System.Text.Encoding.GetEncoding(932))

                    sd.Write(TextBox1.Text)

                    sd.Close()

                    ' The values go back as strings even though they were read as Integers. A
                    ' LocationX of 120 is stored as "120".
                    Dim regkeys As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ねこふせん" & "\" & aika, Microsoft.Win32.RegistryKeyPermissionCheck.Default)

                    regkeys.SetValue("LocationX", receive)
                    regkeys.SetValue("LocationY", receive2)
                    regkeys.SetValue("FormName", receive3)
                    regkeys.SetValue("timertime", receive4)

                    ' receive3 is a String compared with an Integer, so Visual Basic converts it
                    ' to a number: "2" = 2 is True. In this branch a FormName of 0 or any value
                    ' not listed matches nothing, so the note is saved again but no window opens.
                    If receive3 = 2 Then
                        Form2.Show()
                    ElseIf receive3 = 3 Then
                        Form3.Show()
                    ElseIf receive3 = 4 Then
                        Form4.Show()
                    ElseIf receive3 = 5 Then
                        Form5.Show()
                    ElseIf receive3 = 6 Then
                        Form6.Show()
                    ElseIf receive3 = 7 Then
                        Form7.Show()
                    ElseIf receive3 = 9 Then
                        Form9.Show()


                    End If


                    ' Clearing the visible box and the hidden carrier boxes keeps one note's
                    ' values from reaching the next pass.
                    TextBox1.Clear()
                    TextBox2.Clear()
                    TextBox3.Clear()
                    TextBox4.Clear()
                    TextBox5.Clear()

                Next

            Else
                System.IO.Directory.CreateDirectory(texts)
            End If


            ' Under Mono, ShowInTaskbar makes a new window, and one made during Load waits forever to
            ' be shown: so the window goes to the tray once Load has ended.
            BeginInvoke(Sub()
                            WindowState = FormWindowState.Minimized
                            ShowInTaskbar = False
                        End Sub)

        Else

            ' Normal start: the same steps as the branch above, except that the main window stays
            ' visible and Me.Show is called before the notes open.
            fPath = System.Reflection.Assembly.GetExecutingAssembly().Location
            '実行中のアセンブリのフルパス名を返す


            fPath = My.Application.Info.DirectoryPath
            '実行ファイルが存在するフォルダへのパスを取得するにはApplicationオブジェクトのInfoプロパティクラスのDirectoryPathプロパティ
            '実行
            '実行ファイルの存在するフォルダを取得
            '最後に\つける

            fPath += "\"

            'ラベルにパスを表示
            Label2.Text = fPath

            'When the form gets the MouseHover
            Me.Show()

            ' From here to the end of the loop the code repeats the restore above line for line:
            ' pair by index, delete, renumber from 101, write again and open the form.
            Dim subKeyName As String

            'レジストリに書き込み
            Dim runKey As RegistryKey = _
                Registry.CurrentUser.CreateSubKey( _
                "SOFTWARE\Microsoft\Windows\CurrentVersion\Run")

            '自動実行するアプリケーションのパスを書き込む
            regStart = fPath & "ねこふせん.exe"
            runKey.SetValue("ねこふせん", regStart)

            '全てのサブキーの取得
            Dim subKeys As String() = Module1.regkey.GetSubKeyNames()

            For Each subKeyName In subKeys
                ListBox2.Items.Add(subKeyName)
            Next

            If System.IO.Directory.Exists(texts) Then


                Dim fileName As String = "*"

                Dim fileEntries As String() = Directory.GetFiles(texts, fileName, SearchOption.AllDirectories)
                ListBox1.Items.AddRange(fileEntries)
                '指定されたディレクトリ内にある直下のフォルダ名もファイル名もふくめて
                'ListBox1.Itemsに入れる

                'ファイル数を取得します。
                Dim fileCount As Integer = ListBox1.Items.Count


                For index As Integer = 0 To fileCount - 1

                    Dim Form2 As New Form2
                    Dim Form3 As New Form3
                    Dim Form4 As New Form4
                    Dim Form5 As New Form5
                    Dim Form6 As New Form6
                    Dim Form7 As New Form7
                    Dim Form9 As New Form9

                    Dim textPath As String

                    textPath = ListBox1.Items.Item(index)
                    'index=0からlistbox1.items.itemの最後の数だけまわす(アイテムの数だけ)
                    If (Not File.Exists(textPath)) Then
                        'もしtextPathが見つからないとき抜ける
                        Exit Sub
                    End If

                    '指定したパスにファイルが存在しない場合は抜ける

                    Dim filereader As New StreamReader(textPath, System.Text.Encoding.GetEncoding(932))

                    'ファイルからTextBox1に読み込む
                    TextBox1.Text = filereader.ReadToEnd()
                    filereader.Close()

                    Dim oldKeyName As String

                    Try

                        oldKeyName = ListBox2.Items(index)

                    Catch ex As Exception

                        oldKeyName = 0

                    End Try

                    Dim oldKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\ねこふせん" & "\" & oldKeyName, False)

                    If oldKey Is Nothing Then

                        Exit Sub
                    End If

                    File.Delete(textPath)

                    TextBox2.Text = CType(oldKey.GetValue("LocationX"), Integer)
                    TextBox3.Text = CType(oldKey.GetValue("LocationY"), Integer)
                    TextBox4.Text = CType(oldKey.GetValue("FormName"), Integer)

                    If oldKey.GetValue("timertime") = Nothing Then
                        TextBox5.Text = ""
                    Else
                        TextBox5.Text = CType(oldKey.GetValue("timertime"), String)
                    End If


                    Dim receive As String
                    Dim receive2 As String
                    Dim receive3 As String
                    Dim receive4 As String

                    receive = TextBox2.Text
                    receive2 = TextBox3.Text
                    receive3 = TextBox4.Text
                    receive4 = TextBox5.Text


                    aika = index + 1 + 100

                    '今までのレジストリに書き込まれた(Creatsubkey<-っぽいこと)するやつ削除

                    Registry.CurrentUser.DeleteSubKeyTree("Software\ねこふせん" & "\" & oldKeyName)


                    Dim savePath As String

                    savePath = texts & "\" & aika & ".txt"

                    Dim sd As New StreamWriter(savePath, False, System.Text.Encoding.GetEncoding(932))

                    sd.Write(TextBox1.Text)

                    sd.Close()

                    Dim regkeys As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ねこふせん" & "\" & aika, Microsoft.Win32.RegistryKeyPermissionCheck.Default)

                    regkeys.SetValue("LocationX", receive)
                    regkeys.SetValue("LocationY", receive2)
                    regkeys.SetValue("FormName", receive3)
                    regkeys.SetValue("timertime", receive4)


                    If receive3 = 2 Then
                        Form2.Show()
                    ElseIf receive3 = 3 Then
                        Form3.Show()
                    ElseIf receive3 = 4 Then
                        Form4.Show()
                    ElseIf receive3 = 5 Then
                        Form5.Show()
                    ElseIf receive3 = 6 Then
                        Form6.Show()
                    ElseIf receive3 = 7 Then
                        Form7.Show()
                    ElseIf receive3 = 9 Then
                        Form9.Show()
                    Else
                        ' Any other FormName, including the 0 that a missing value becomes, opens
                        ' the note as Form2.
                        Form2.Show()
                    End If

                    TextBox1.Clear()
                    TextBox2.Clear()
                    TextBox3.Clear()
                    TextBox4.Clear()
                    TextBox5.Clear()

                Next

            Else
                System.IO.Directory.CreateDirectory(texts)

            End If


        End If


    End Sub

    ''' <summary>
    ''' Each style handler checks only its own main-menu item and clears the other six, which
    ''' Button1 relies on to choose a form. It sets Label4 to the number the restore maps to the
    ''' same form and loads that style's preview picture.
    ''' </summary>
    Private Sub ダンボールねこ１ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ダンボールねこ１ToolStripMenuItem.Click

        '一度全てをfalseにする

        ダンボールねこ１ToolStripMenuItem.Checked = True
        ダンボールねこ２ToolStripMenuItem.Checked = False

        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 2

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        ' Image.FromFile throws if the picture is missing from Pictures. DirectorySeparatorChar
        ' makes the path use the platform's separator.
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "04" & ".jpg")

    End Sub

    Private Sub ダンボールねこ２ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ダンボールねこ２ToolStripMenuItem.Click


        '一度全てをfalseにする
        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = True

        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 3

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "05" & ".jpg")


    End Sub

    Private Sub くろねこToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles くろねこToolStripMenuItem.Click

        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False

        くろねこToolStripMenuItem.Checked = True
        白黒ねこToolStripMenuItem.Checked = False

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 4

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "02" & ".jpg")

    End Sub

    Private Sub 白黒ねこToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 白黒ねこToolStripMenuItem.Click

        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False

        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = True

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 5

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "01" & ".jpg")


    End Sub

    Private Sub おしゃべりねこToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles おしゃべりねこToolStripMenuItem.Click

        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False
        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False
        おしゃべりねこToolStripMenuItem.Checked = True
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 6

        ' This style uses a narrower, taller box. Its right edge is 150 + 60 = 210 and its bottom
        ' is 101 + 91 = 192, the same as the other styles: 120 + 90 = 210 and 127 + 65 = 192.
        PictureBox1.Size = New Size(60, 91)
        PictureBox1.Location = New Point(150, 101)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "03" & ".jpg")

    End Sub

    Private Sub ななめねこToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ななめねこToolStripMenuItem.Click

        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False
        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False
        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = True
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 7

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "06" & ".jpg")


    End Sub

    Private Sub ぐっすりねこToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ぐっすりねこToolStripMenuItem.Click


        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False
        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False
        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = True


        Label4.Text = 9

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "07" & ".jpg")


    End Sub

    ''' <summary>
    ''' The tray icon is disposed before Close so it leaves the tray at once. Close raises
    ''' FormClosed, which writes shutdownWay "0" for this reason.
    ''' </summary>
    Private Sub 付箋を終了するToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 付箋を終了するToolStripMenuItem1.Click

        NotifyIcon1.Dispose()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Undoes the tray hiding done by WndProc, Label3_Click and the Load BeginInvoke.
    ''' </summary>
    Private Sub 付箋を開くToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 付箋を開くToolStripMenuItem.Click

        ShowInTaskbar = True
        WindowState = FormWindowState.Normal
        '最大化する処理

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        WindowState = FormWindowState.Minimized
        ShowInTaskbar = False
        '最小化する処理

    End Sub


    ''' <summary>
    ''' Every 500 ms this reads "Visible". A 0 written by a second copy brings this window back, and
    ''' writing "1" makes the restore happen once per request. A missing value also reads as 0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ''一定時間ごとにレジストリを読む

        Dim regkey2 As Microsoft.Win32.RegistryKey
        regkey2 = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん", Microsoft.Win32.RegistryKeyPermissionCheck.Default)

        Dim visibleValue As Integer
        visibleValue = regkey2.GetValue("Visible")

        'Readで取得できるが

        '定期的に打ち出す
        If visibleValue = 0 Then

            ShowInTaskbar = True
            WindowState = FormWindowState.Normal

            regkey2.SetValue("Visible", "1")

        Else

            '画面に出なければまた探せ、出てくるのを待て
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' A single or double click on the tray icon brings the window back from the tray in the same
    ''' way as the open menu item.
    ''' </summary>
    Private Sub NotifyIcon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click

        ShowInTaskbar = True
        WindowState = FormWindowState.Normal
        '最大化する処理
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick

        ShowInTaskbar = True
        WindowState = FormWindowState.Normal
        '最大化する処理


    End Sub

    Private Sub 閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        WindowState = FormWindowState.Minimized
        ShowInTaskbar = False
        '最小化する処理

    End Sub


    ''' <summary>
    ''' Same exit path as the other exit item: dispose the tray icon, then Close, which runs
    ''' FormClosed.
    ''' </summary>
    Private Sub すべて終了させるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて終了させるToolStripMenuItem.Click

        NotifyIcon1.Dispose()
        Me.Close()

    End Sub

    ''' <summary>
    ''' The handler flips the check itself and saves "1" or "0", which the next Load reads to set
    ''' the check again.
    ''' </summary>
    Private Sub ログをとるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ログをとるToolStripMenuItem.Click

        Dim regkey6 As Microsoft.Win32.RegistryKey
        regkey6 = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\ねこふせん", Microsoft.Win32.RegistryKeyPermissionCheck.Default)


        If ログをとるToolStripMenuItem.Checked = True Then

            ログをとるToolStripMenuItem.Checked = False
            regkey6.SetValue("log", "0")

        ElseIf ログをとるToolStripMenuItem.Checked = False Then

            ログをとるToolStripMenuItem.Checked = True
            regkey6.SetValue("log", "1")
        Else

            regkey6.SetValue("log", "1")
        End If


    End Sub

    ''' <summary>
    ''' The "open" verb hands log.txt to the program the system associates with text files. It
    ''' expects the file that Load created when it was missing.
    ''' </summary>
    Private Sub ログを見るToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ログを見るToolStripMenuItem1.Click

        Dim myProcess As New System.Diagnostics.ProcessStartInfo()
        myProcess.FileName = logFolder & "\" & "log.txt"
        myProcess.Verb = "open"
        System.Diagnostics.Process.Start(myProcess)

    End Sub

    ''' <summary>
    ''' Only a Yes answer touches the file. Any other answer leaves the log unchanged and just shows
    ''' the message.
    ''' </summary>
    Private Sub ログのクリアToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ログのクリアToolStripMenuItem.Click

        Dim myResult As DialogResult = MessageBox.Show("本当にログをクリアしますか？", _
                                   "ねこふせん", _
                               MessageBoxButtons.YesNo, _
                              MessageBoxIcon.Question)

        If myResult = DialogResult.Yes Then

            Dim path2 As String

            path2 = logFolder & "\" & "log.txt"
            ' Opening with append False truncates log.txt, so writing "" leaves an empty file
            ' rather than deleting it.
            Dim sw2 As New StreamWriter(path2, False, System.Text.Encoding.GetEncoding(932))

            sw2.Write("")
            'ログを消す
            sw2.Close()

            MsgBox("クリアしました。")

        Else

            MsgBox("キャンセルしました。")
            'キャンセル（何もしない）

        End If

    End Sub

    ''' <summary>
    ''' Copies log.txt into the chosen folder under the same name. The user is asked only when a
    ''' log.txt is already there, and the copy then passes overwrite True.
    ''' </summary>
    Private Sub ログを他の場所に保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ログを他の場所に保存ToolStripMenuItem.Click

        'ログを保存できるようにする

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '「OK」ボタンがクリックされたとき
            If (System.IO.File.Exists(FolderBrowserDialog1.SelectedPath & "\" & "log.txt")) Then
                'もし存在したら上書きしますか

                Dim myResult As DialogResult = MessageBox.Show("同名のファイルが存在します。上書きしますか？", _
                                   "ねこふせん", _
                               MessageBoxButtons.YesNo, _
                              MessageBoxIcon.Question)

                If myResult = DialogResult.Yes Then
                    System.IO.File.Copy(logFolder & "\" & "log.txt", FolderBrowserDialog1.SelectedPath & "\" & "log.txt", True)


                    MsgBox("保存しました。")
                Else

                    MsgBox("キャンセルされました。")

                End If

            Else

                System.IO.File.Copy(logFolder & "\" & "log.txt", FolderBrowserDialog1.SelectedPath & "\" & "log.txt", True)

                MsgBox("保存しました。")

            End If

        End If


    End Sub

    ''' <summary>
    ''' The position is in Label5's own client coordinates. With Label5 at (97, 96), the menu opens
    ''' 97 pixels right of and 96 pixels down from Label5's corner.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        ContextMenuStrip2.Show(Label5, Label5.Location)

    End Sub

    ''' <summary>
    ''' The Item1 handlers belong to a second menu, but they set the checks of the main-menu items,
    ''' so Button1 sees a choice made in either menu.
    ''' </summary>
    Private Sub ダンボールねこ１ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ダンボールねこ１ToolStripMenuItem1.Click

        '一度全てをfalseにする

        ダンボールねこ１ToolStripMenuItem.Checked = True
        ダンボールねこ２ToolStripMenuItem.Checked = False

        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 2

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "04" & ".jpg")


    End Sub

    ''' <summary>
    ''' This handler is also attached to the main menu's item, so a click there runs it as well as
    ''' the handler above, with the same result.
    ''' </summary>
    Private Sub ダンボールねこ２ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ダンボールねこ２ToolStripMenuItem1.Click, ダンボールねこ２ToolStripMenuItem.Click

        'すべてfalse
        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = True

        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 3

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "05" & ".jpg")

    End Sub

    Private Sub くろねこToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles くろねこToolStripMenuItem1.Click

        'すべてfalse
        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False

        くろねこToolStripMenuItem.Checked = True
        白黒ねこToolStripMenuItem.Checked = False

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 4

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "02" & ".jpg")

    End Sub

    Private Sub 白黒ねこToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 白黒ねこToolStripMenuItem1.Click

        'すべてfalse
        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False

        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = True

        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 5

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "01" & ".jpg")

    End Sub

    Private Sub おしゃべりねこToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles おしゃべりねこToolStripMenuItem1.Click

        'すべてfalse
        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False
        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False
        おしゃべりねこToolStripMenuItem.Checked = True
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 6

        PictureBox1.Size = New Size(60, 91)
        PictureBox1.Location = New Point(150, 101)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "03" & ".jpg")

    End Sub

    Private Sub ななめねこToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ななめねこToolStripMenuItem1.Click

        'すべてfalse
        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False
        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False
        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = True
        ぐっすりねこToolStripMenuItem.Checked = False

        Label4.Text = 7

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "06" & ".jpg")

    End Sub

    Private Sub ぐっすりねこToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ぐっすりねこToolStripMenuItem1.Click

        ダンボールねこ１ToolStripMenuItem.Checked = False
        ダンボールねこ２ToolStripMenuItem.Checked = False
        くろねこToolStripMenuItem.Checked = False
        白黒ねこToolStripMenuItem.Checked = False
        おしゃべりねこToolStripMenuItem.Checked = False
        ななめねこToolStripMenuItem.Checked = False
        ぐっすりねこToolStripMenuItem.Checked = True

        Label4.Text = 8

        PictureBox1.Size = New Size(90, 65)
        PictureBox1.Location = New Point(120, 127)
        PictureBox1.Image = System.Drawing.Image.FromFile(Pictures & IO.Path.DirectorySeparatorChar & "07" & ".jpg")


    End Sub


    ''' <summary>
    ''' Each of these link items passes a fixed web address to Process.Start, which opens it with
    ''' the system's default handler.
    ''' </summary>
    Private Sub 楽天ショップToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 楽天ショップToolStripMenuItem.Click

        System.Diagnostics.Process.Start("http://www.sample-shop.example/")

    End Sub

    Private Sub lanvenixでその他のソフトをみるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lanvenixでその他のソフトをみるToolStripMenuItem.Click

        System.Diagnostics.Process.Start("http://www.sample-software.example/")

    End Sub

    Private Sub 作者のその他のソフトを見るToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 作者のその他のソフトを見るToolStripMenuItem.Click

        System.Diagnostics.Process.Start("http://www.sample-software-list.example/author.html")

    End Sub
    Private Sub 立山に行こうToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 立山に行こうToolStripMenuItem.Click

        System.Diagnostics.Process.Start("http://www.sample-mountain.example/")

    End Sub

    Private Sub 作者のページToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 作者のページToolStripMenuItem.Click

        System.Diagnostics.Process.Start("http://www.sample-blog.example/")

    End Sub

    Private Sub フォントの変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles フォントの変更ToolStripMenuItem.Click

        'FontDialogクラスのインスタンスを作成
        Dim fd As New FontDialog

        'はじめのフォント

        fd.Font = TextBox1.Font
        fd.Color = TextBox1.ForeColor

        '上、下のサイズ

        fd.MaxSize = 24
        ' The dialog limits sizes to 9 through 24 points, so any size saved by this handler and
        ' applied again by Load falls in that range.
        fd.MinSize = 9

        '存在するフォント

        fd.FontMustExist = True

        'オプションを取得
        '色を選択できようにする
        fd.ShowColor = False
        'フォントのスタイル（太字、斜体など）を設定できるようにする
        fd.ShowEffects = False
        'ヘルプボタンを表示する
        fd.ShowHelp = False
        'フォントを適用ボタンを表示する
        fd.ShowApply = False
        'ダイアログが表示されたときに選択されているフォントを表示する
        'ScriptsOnlyプロパティがTrueの場合、本体は常にTrue

        'OEMフォント,Symbolフォント以外のフォントをfontlistに表示する
        fd.ScriptsOnly = True
        '手オマケ,マジックマッシュルーム,まろん,T2明朝かな Lを fontlist に表示する
        fd.FixedPitchOnly = False

        ' OpenSubKey with True opens the key for writing, which the SetValue calls below need.
        Dim regkey1 As Microsoft.Win32.RegistryKey
        'フォント取得

        regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)

        'ダイアログを表示する
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'フォント設定

            TextBox1.Font = fd.Font

            ' Load reads these two values back on the next start. When the dialog is cancelled,
            ' neither the registry nor TextBox1's font changes.
            regkey1.SetValue("fontname", fd.Font.Name)
            regkey1.SetValue("fontsize", fd.Font.Size)

        End If
        'リソースを解放する
        fd.Dispose()

    End Sub


    ''' <summary>
    ''' Activating on hover moves focus to the window as soon as the pointer rests over it.
    ''' </summary>
    Private Sub Form1_MouseHover(sender As Object, e As System.EventArgs) Handles Me.MouseHover


        'Activate the form
        Activate()


    End Sub

End Class
