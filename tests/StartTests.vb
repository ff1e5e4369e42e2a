Imports System.IO

Public Class StartTests
    Private Shared ReadOnly ProTxt As String = Path.Combine(Path.GetDirectoryName(GetType(EVDAZA.Form1).Assembly.Location), "Pro.txt")

    <Fact>
    Public Sub StartShowsZerosAndWritesProTxt()
        Ui.Run(Sub()
                   ' Pro.txt is removed first, so its presence afterwards shows that this start
                   ' wrote it.
                   File.Delete(ProTxt)
                   ' NewStart builds a fresh Form1 rather than reusing the default instance, and
                   ' the form is hidden at the end.
                   Dim f = Ui.NewStart()
                   Assert.True(f.Visible)
                   Assert.Equal("0", f.RichTextBox1.Text)
                   Assert.Equal("0", f.RichTextBox2.Text)
                   Assert.True(File.Exists(ProTxt))
                   f.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddButtonAddsDecimals()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.RichTextBox1.Text = "12.5"
                   f.RichTextBox2.Text = "7.75"
                   Ui.Click(f, f.Button1)
                   ' 12.5 + 7.75 = 20.25, with fractional parts of different lengths lined up
                   ' before adding.
                   Assert.Equal("20.25", f.RichTextBox3.Text)
               End Sub)
    End Sub
End Class
