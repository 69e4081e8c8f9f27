' Edits one note in a draggable window: on load it reads the note text from
' texts\<noteNumber>.txt, applies the font saved in the registry, and copies the note's saved
' location and form number into its own fields and into Form1's text boxes. Button1 shows the form
' chosen by formName, writes the text back, and appends a before/after entry to log.txt when
' logging is checked and the text changed. Then it clears Form1's boxes and closes. MouseDown
' records mousePoint, which MouseMove uses for dragging.
Imports System.IO
Imports Microsoft.Win32
Public Class Form8
    Dim locationX As String
    Dim locationY As String
    Dim formName As String
    Dim d As String
    Dim textPath As String
    Dim newmemo As Boolean
    Public Sub New()
        InitializeComponent()
        ' MouseDown is attached here instead of with a Handles clause; it must run before
        ' MouseMove can drag.
        AddHandler Me.MouseDown, AddressOf Form8_MouseDown
    End Sub
    Private Sub Form8_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared reopening flag once this editor closes.
        reopening = 0
    End Sub
    Private Sub Form8_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The form moves by the cursor's offset from the grab point: grabbed at (10,5) and moved
        ' to (14,5), Left grows by 4. After the move the cursor sits at the grab point again, so
        ' the drag does not build up error.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left += e.X - mousePoint.X
            Me.Top += e.Y - mousePoint.Y
        End If
    End Sub

    Private Sub Form8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub
    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rMenu As RegistryKey = _
         Registry.CurrentUser.OpenSubKey("Software\ねこふせん", True)
        Dim fname As String = rMenu.GetValue("fontname")
        Dim fsize As String = rMenu.GetValue("fontsize")
        ' An empty font name keeps the designer font; otherwise fontsize is parsed with CSng.
        If (fname = "") Then
        Else
            TextBox1.Font = New System.Drawing.Font(fname, CSng(fsize))
        End If
        ' Form1 is minimized and removed from the taskbar while the note is edited.
        Form1.WindowState = FormWindowState.Minimized
        Form1.ShowInTaskbar = False
        Dim c2 As New Form2
        Dim c3 As New Form3
        Dim c4 As New Form4
        Dim c5 As New Form5
        Dim c6 As New Form6
        Dim c7 As New Form7
        Dim c9 As New Form9
        textPath = texts + "\" & noteNumber & ".txt"
        ' The note is read from texts\<noteNumber>.txt, which stays until Button1 writes it anew.
        TextFile = New StreamReader(textPath, System.Text.Encoding.GetEncoding(932))
        TextBox1.Text = TextFile.ReadToEnd
        ' Label1 keeps the text as loaded, so Button1 can detect a change and log the earlier
        ' version.
        Label1.Text = TextBox1.Text
        TextFile.Close()
        Dim r As RegistryKey = _
            Registry.CurrentUser.OpenSubKey("Software\ねこふせん\" & noteNumber, False)
        ' Without a saved entry for this note, formName stays unset and the click opens Form2.
        If r Is Nothing Then
            Exit Sub
        Else
            ' CInt turns a missing value into 0, so a key without FormName gives formName "0".
            TextBox2.Text = CInt(r.GetValue("LocationX"))
            TextBox3.Text = CInt(r.GetValue("LocationY"))
            TextBox4.Text = CInt(r.GetValue("FormName"))
            locationX = TextBox2.Text
            locationY = TextBox3.Text
            formName = TextBox4.Text

            Form1.TextBox2.Text = CInt(r.GetValue("LocationX"))
            Form1.TextBox3.Text = CInt(r.GetValue("LocationY"))
            Form1.TextBox4.Text = CInt(r.GetValue("FormName"))
            r.Close()
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim c2 As New Form2
        Dim c3 As New Form3
        Dim c4 As New Form4
        Dim c5 As New Form5
        Dim c6 As New Form6
        Dim c7 As New Form7
        Dim c9 As New Form9
        Form1.TextBox1.Text = TextBox1.Text
        Dim TextFile As StreamWriter
        ' newmemo is True only when the edited text differs from the loaded text.
        If TextBox1.Text = Label1.Text Then
            newmemo = False
        Else
            newmemo = True
        End If
        ' Any value other than 2 to 7 or 9, such as 0 or 8, falls through to Form2.
        If formName = 2 Then
            c2.Show()
        ElseIf formName = 3 Then
            c3.Show()
        ElseIf formName = 4 Then
            c4.Show()
        ElseIf formName = 5 Then
            c5.Show()
        ElseIf formName = 6 Then
            c6.Show()
        ElseIf formName = 7 Then
            c7.Show()
        ElseIf formName = 9 Then
            c9.Show()
        Else
            c2.Show()
        End If

        textPath = texts + "\" & noteNumber & ".txt"
        ' The file is deleted and then rewritten without appending, so it holds only the current
        ' text.
        File.Delete(textPath)
        ' Saved in code page 932, as it is loaded.
        TextFile = New System.IO.StreamWriter(textPath, False, System.Text.Encoding.GetEncoding(&H3A4))
        TextFile.Write(TextBox1.Text)
        TextFile.Close()
        ' A log entry is written only when the logging menu item is checked and the text changed.
        ' It holds the time, then the old and new text, each under its own heading.
        If Form1.ログをとるToolStripMenuItem.Checked And newmemo = True Then
            Dim LogFile As StreamWriter
            Dim llf As String
            llf = logFolder + "\log.txt"
            LogFile = New StreamWriter(llf, True, System.Text.Encoding.GetEncoding(&H3A4))
            Dim today As Date = Date.Now ' 現在の日付を取得する
            LogFile.Write(Chr(13) + Chr(10) + "変更日")
            LogFile.Write(today.ToString() + Chr(13) + Chr(10))
            LogFile.Write("（変更前）" + Chr(13) + Chr(10) + Label1.Text)
            LogFile.Write(Chr(13) + Chr(10) + "（変更後）" + Chr(13) + Chr(10) + TextBox1.Text + Chr(13) + Chr(10))
            LogFile.Close()
        Else
        End If
        ' Form1's boxes are emptied after saving, so the values from this note do not stay there.
        Form1.TextBox1.Text = ""
        Form1.TextBox2.Text = ""
        Form1.TextBox3.Text = ""
        Form1.TextBox4.Text = ""
        Form1.TextBox5.Text = ""
        Me.Close()

    End Sub
    Private mousePoint As Point
End Class
