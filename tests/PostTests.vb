Imports System.IO
Imports System.Text
Imports ねこふせん

Public Class PostTests

    <Fact>
    Public Sub ButtonPostsTheTextAsANoteOfTheCheckedStyle()
        Dim main = UI.Main()
        Dim note = UI.Run(Function()
                              main.TextBox1.Text = "ねこの付箋"
                              main.Button1.PerformClick()
                              Return Application.OpenForms.OfType(Of Form2)().Last()
                          End Function)

        Assert.Equal("ねこの付箋", UI.Run(Function() note.Label1.Text))
        Dim saved = File.ReadAllBytes(Path.Combine(texts, aika & ".txt"))
        Assert.Equal(Encoding.GetEncoding(932).GetBytes("ねこの付箋"), saved)
    End Sub

End Class
