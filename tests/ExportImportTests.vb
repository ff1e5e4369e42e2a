Imports System.IO

''' <summary>
''' Export opens Dialog2, which shows SaveFileDialog1 once OK is clicked. The answer task types the
''' path into that dialog and presses Save. A GUID name in the temp folder keeps runs from clashing.
''' </summary>
Public Class ExportImportTests
    <Fact>
    Public Sub ExportWritesTheChosenBoxToAFile()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
                   f.RichTextBox3.Text = "3628800"
                   f.ExportToolStripMenuItem.PerformClick()
                   Dim d = EVDAZA.My.MyProject.Forms.Dialog2
                   ' The watcher is started before the click because the save window appears only
                   ' after Dialog2's OK. TypePath fills the file name box just before Save is
                   ' pressed.
                   Dim saved = Ui.Answer("Save", Ui.TypePath(d.SaveFileDialog1, target))
                   d.OK_Button.PerformClick()
                   saved.Wait()
                   ' The file holds RichTextBox3's text exactly, with nothing appended, and
                   ' Dialog2 has closed by then.
                   Assert.Equal("3628800", File.ReadAllText(target))
                   Assert.False(d.Visible)
                   File.Delete(target)
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportPutsTheTrimmedNumberIntoTheChosenBox()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Dim source = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
                   ' Leading spaces and a trailing line feed are written so the assertion shows
                   ' that import trims both.
                   File.WriteAllText(source, "  123456789" & vbLf)
                   f.ImportToolStripMenuItem.PerformClick()
                   Dim d = EVDAZA.My.MyProject.Forms.Dialog4
                   ' RadioButton2 makes RichTextBox2 the target. RichTextBox1 must keep the "0"
                   ' that Ui.Start set.
                   d.RadioButton2.Checked = True
                   Dim opened = Ui.Answer("Open", Ui.TypePath(d.OpenFileDialog1, source))
                   d.OK_Button.PerformClick()
                   opened.Wait()
                   Assert.Equal("123456789", f.RichTextBox2.Text)
                   Assert.Equal("0", f.RichTextBox1.Text)
                   Assert.False(d.Visible)
                   File.Delete(source)
               End Sub)
    End Sub
End Class
