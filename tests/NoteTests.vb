Imports System.IO
Imports System.Reflection
Imports System.Text
Imports ねこふせん

''' <summary>
''' These tests act on posted notes through their mouse handlers and context menus. Notes are found
''' by the number in Label2 and read through Label1.
''' </summary>
Public Class NoteTests

    Private Shared Sub Raise(ByVal note As Form, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
        ' OnMouseDown and OnMouseMove are protected members of Control. Invoking them raises the
        ' note's own MouseDown and MouseMove handlers with a left press at that client point.
        Dim handler = GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        UI.Run(Sub() handler.Invoke(note, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)}))
    End Sub

    <Fact>
    Public Sub DraggingANoteOfEachStyleMovesItAndStoresItsPlace()
        Dim main = Fresh()
        For Each style In Styles(main)
            ' A copy of the loop variable, so the lambda given to Post picks this pass's item.
            Dim picked = style
            Dim moved = Post("drag", Function(m) picked)
            Dim start = UI.Run(Function() moved.Location)
            Raise(moved, "OnMouseDown", 10, 5)
            Raise(moved, "OnMouseMove", 40, 25)
            ' Pressing at (10, 5) and moving to (40, 25) is 30 right and 20 down, so a note at
            ' (100, 200) must end at (130, 220).
            Dim target = start + New Drawing.Size(30, 20)
            Assert.True(Within(Function() moved.Location = target), moved.GetType().Name)
            ' The place is stored as text in the subkey of aika, the note just posted.
            Assert.Equal(CStr(target.X), Key(aika).GetValue("LocationX"))
            Assert.Equal(CStr(target.Y), Key(aika).GetValue("LocationY"))
        Next
    End Sub

    <Fact>
    Public Sub RemovingANoteDeletesItsFileAndSubkeyAndLogsIt()
        Dim main = Fresh()
        Logging(main, True)
        Dim removed = Post("はがす", Function(m) m.白黒ねこToolStripMenuItem)
        Dim number = aika

        Click(removed, "この付箋を閉じるToolStripMenuItem")

        ' Closing must dispose the window, delete its text file and subkey, and end the log with a
        ' 終了日 line followed by the note's text.
        Assert.True(UI.Run(Function() removed.IsDisposed))
        Assert.False(File.Exists(Path.Combine(texts, number & ".txt")))
        Assert.Null(Key(number))
        Assert.Matches("終了日.+\r\nはがす\r\n$", Log())
    End Sub

    ''' <summary>Edits a note through 内容の変更 and Form8's ペタリと貼る.</summary>
    Private Shared Function Edit(ByVal edited As Form, ByVal text As String) As Form
        ' The number is read before editing, and Edit returns whichever open note carries it
        ' afterwards, so it works whether or not the same window comes back.
        Dim number = UI.Run(Function() edited.Controls("Label2").Text)
        Click(edited, "内容の変更ToolStripMenuItem")
        ' Single throws unless exactly one Form8 is open.
        Dim editor = UI.Run(Function() Application.OpenForms.OfType(Of Form8)().Single())
        UI.Run(Sub()
                   editor.TextBox1.Text = text
                   editor.Button1.PerformClick()
               End Sub)
        Return Note(CInt(number))
    End Function

    <Fact>
    Public Sub EditingANoteBringsItBackUnderItsNumberInItsStyleAndPlaceAndLogsAChange()
        Dim main = Fresh()
        Logging(main, True)
        Dim before = Post("まえ", Function(m) m.くろねこToolStripMenuItem)
        Dim number = aika
        UI.Run(Sub() before.Location = New Drawing.Point(60, 70))
        ' Within waits until the subkey reads "70", so the stored place is settled before the
        ' edit.
        Assert.True(Within(Function() before.Location = New Drawing.Point(60, 70) AndAlso Key(number).GetValue("LocationY") = "70"))
        Dim logged = Log()

        Dim after = Edit(before, "あと")

        ' The edited note keeps its くろねこ style, place and number. aika is unchanged, so no new
        ' number was taken.
        Assert.IsType(Of Form4)(after)
        Assert.Equal("あと", Shown(after))
        Assert.True(Within(Function() after.Location = New Drawing.Point(60, 70)))
        Assert.Equal("あと", File.ReadAllText(Path.Combine(texts, number & ".txt"), Encoding.GetEncoding(932)))
        Assert.Equal(number, aika)
        ' Only the text the edit added is matched: an empty line, a 変更日 line, then the old and new
        ' texts under （変更前） and （変更後）.
        Assert.Matches("^\r\n変更日.+\r\n（変更前）\r\nまえ\r\n（変更後）\r\nあと\r\n$", Log().Substring(logged.Length))

        logged = Log()
        ' Pasting the same text again must add nothing to the log.
        Assert.Equal("あと", Shown(Edit(after, "あと")))
        Assert.Equal(logged, Log())
    End Sub

    <Fact>
    Public Sub ANoteLeftInTheEditorWithoutPastingComesBackAtTheNextStart()
        Fresh()
        Dim edited = Post("のこす", Function(m) m.白黒ねこToolStripMenuItem)
        Click(edited, "内容の変更ToolStripMenuItem")

        ' The program ends with the editor still open, and its windows go with it.
        UI.Run(Sub() Application.OpenForms.OfType(Of Form8)().Single().Close())
        Quit()
        UI.Main()

        ' With restored notes numbered from 101, the only note comes back as 101 with its text. A
        ' note left open in the editor is therefore not lost.
        Assert.Equal("のこす", Shown(Note(101)))
    End Sub

    <Fact>
    Public Sub ANotesFontIsTheOneChosenInItsFontDialog()
        Fresh()
        Dim note = Post("ふぉんと", Function(m) m.ななめねこToolStripMenuItem)

        ' The note's own font item sets only that note's Label1, here to 16 points.
        Dim started = Start(Sub() note.ContextMenuStrip.Items("フォントの変更ToolStripMenuItem").PerformClick())
        Answer("OK", Size("16"))
        Finish(started)

        Assert.Equal(16.0F, UI.Run(Function() note.Controls("Label1").Font.Size))
    End Sub

    <Fact>
    Public Sub TopmostAndBottomSwitchTheNotesTopMost()
        Fresh()
        Dim note = Post("うえした", Function(m) m.おしゃべりねこToolStripMenuItem)

        Click(note, "最前面に表示ToolStripMenuItem")
        Assert.True(UI.Run(Function() note.TopMost))
        Click(note, "最背面に表示ToolStripMenuItem")
        Assert.False(UI.Run(Function() note.TopMost))
    End Sub

    ''' <summary>Sets a note's reminder through タイマー and Form10, and answers the message that it has come.</summary>
    Private Shared Sub Remind(ByVal note As Form, ByVal time As DateTime)
        Click(note, "タイマーToolStripMenuItem")
        Dim dialog = UI.Run(Function() Application.OpenForms.OfType(Of Form10)().Single())
        ' Start lets Button1's click return while the test waits. The reminder's message comes
        ' later from the note's timer, and Answer waits up to ten seconds for it, so the timer
        ' must check the stored time within that span.
        Dim started = Start(Sub()
                                dialog.DateTimePicker1.Value = time
                                dialog.Button1.PerformClick()
                            End Sub)
        Answer("OK")
        Finish(started)
        Assert.True(UI.Run(Function() dialog.IsDisposed))
    End Sub

    <Fact>
    Public Sub AReminderIsStoredAndWhenItComesTheNoteComesToTheFrontAndTellsIt()
        Fresh()
        Dim note = Post("たいまー", Function(m) m.ダンボールねこ２ToolStripMenuItem)
        Dim number = aika
        ' The time is stored to the minute, so past second 56 the test sleeps four seconds and the
        ' minute cannot roll over before the note's timer compares it.
        If DateTime.Now.Second > 56 Then Threading.Thread.Sleep(4000)

        Remind(note, DateTime.Now)

        Assert.True(UI.Run(Function() note.TopMost))
        ' Once the reminder has come, timertime is removed from the subkey, and GetValue returns
        ' Nothing for it.
        Assert.Null(Key(number).GetValue("timertime"))
    End Sub

    <Fact>
    Public Sub AReminderWhoseMinutePassedBeforeATickStillComesInEachStyle()
        Dim main = Fresh()
        For Each style In Styles(main)
            Dim picked = style
            Dim note = Post("まにあう", Function(m) picked)

            ' A time a minute back has already passed at the first tick. The reminder must still
            ' come in every style, not only on an equal minute.
            Remind(note, DateTime.Now.AddMinutes(-1))

            Assert.True(UI.Run(Function() note.TopMost), note.GetType().Name)
            Assert.Null(Key(aika).GetValue("timertime"))
        Next
    End Sub

    <Fact>
    Public Sub AReminderThatHasPassedIsClearedWhenTheNoteLoads()
        Fresh()
        Quit()
        ' Written while the program is closed, so at the next start the note loads as 101 and its
        ' passed time is removed on load.
        Stored(1, "すぎた", 40, 3, DateTime.Now.AddMinutes(-1).ToString("yyyy/MM/dd HH:mm"))

        UI.Main()

        Assert.Equal("すぎた", Shown(Note(101)))
        Assert.Null(Key(101).GetValue("timertime"))
    End Sub

End Class
