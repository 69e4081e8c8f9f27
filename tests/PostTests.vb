Imports System.IO
Imports System.Text
Imports ねこふせん

''' <summary>
''' Tests of posting text as a note from the main window, starting each time from Fresh.
''' </summary>
Public Class PostTests

    <Fact>
    Public Sub ButtonPostsTheTextAsANoteOfTheCheckedStyleAndLogsIt()
        Dim main = Fresh()
        Logging(main, True)
        ' With no style given, Post uses whichever item is checked, which after Fresh gives a
        ' Form2.
        Dim note = Post("ねこの付箋")

        Assert.IsType(Of Form2)(note)
        Assert.Equal("ねこの付箋", Shown(note))
        Dim saved = File.ReadAllBytes(Path.Combine(texts, aika & ".txt"))
        ' The bytes must equal the text in code page 932 exactly, with no mark before it and no
        ' line end after it.
        Assert.Equal(Encoding.GetEncoding(932).GetBytes("ねこの付箋"), saved)
        Assert.Matches("開始日.+\r\nねこの付箋\r\n$", Log())
        ' Posting also empties TextBox1.
        Assert.Equal("", UI.Run(Function() main.TextBox1.Text))
    End Sub

    <Fact>
    Public Sub EachStyleItemChecksOnlyItselfShowsItsPictureAndPostsItsForm()
        Dim main = Fresh()
        Dim items = Styles(main)
        ' The items ending in 1 are a second set in the same order. Both sets are posted from
        ' below.
        Dim pictureItems = UI.Run(Function() {main.ダンボールねこ１ToolStripMenuItem1, main.ダンボールねこ２ToolStripMenuItem1, main.くろねこToolStripMenuItem1,
                                              main.白黒ねこToolStripMenuItem1, main.おしゃべりねこToolStripMenuItem1, main.ななめねこToolStripMenuItem1, main.ぐっすりねこToolStripMenuItem1})
        ' Form8 is the editor, so the seventh style is Form9.
        Dim forms = {GetType(Form2), GetType(Form3), GetType(Form4), GetType(Form5), GetType(Form6), GetType(Form7), GetType(Form9)}
        For Each menu In {items, pictureItems}
            For i = 0 To 6
                Dim picked = menu(i)
                Dim note = Post("style " & i, Function(m) picked)
                Assert.IsType(forms(i), note)
                Dim image = UI.Run(Function() main.PictureBox1.Image)
                Assert.Equal(New Drawing.Size(90, 65), image.Size)
                For j = 0 To 6
                    ' Whichever set was clicked, only item i of the first set is checked, so both
                    ' sets share one checked state.
                    Assert.Equal(i = j, UI.Run(Function() items(j).Checked))
                Next
            Next
        Next
    End Sub

End Class
