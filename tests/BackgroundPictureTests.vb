Imports System.IO

''' <summary>
''' Drives the background dialog through three choices and checks that each is applied to the form,
''' written to Pro.txt and restored by a new start. A bundled pattern tiles and stores 1 and 3; a
''' browsed file stretches and stores 2 and its path; confirming without a choice clears the image
''' and stores 0.
''' </summary>
Public Class BackgroundPictureTests
    <Fact>
    Public Sub ChoiceIsAppliedWrittenToProTxtAndLoadedAgain()
        ' Settings are read from beside the assembly that holds Form1.
        Dim proTxt = Path.Combine(Path.GetDirectoryName(GetType(EVDAZA.Form1).Assembly.Location), "Pro.txt")
        Dim picture = Path.Combine(Path.GetTempPath(), "evdaza-background.png")
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.BackgroundToolStripMenuItem.PerformClick()
                   Dim d = EVDAZA.My.MyProject.Forms.Dialog5
                   d.ComboBox1.SelectedItem = "old_mathematics__2X"
                   d.OK_Button.PerformClick()
                   Assert.Equal(ImageLayout.Tile, f.BackgroundImageLayout)
                   Assert.NotNull(f.BackgroundImage)
                   Assert.Equal({"1", "3"}, File.ReadAllLines(proTxt).Skip(1).Take(2))
                   Dim restarted = Ui.NewStart()
                   Assert.Equal(ImageLayout.Tile, restarted.BackgroundImageLayout)
                   Assert.NotNull(restarted.BackgroundImage)
                   restarted.Hide()

                   Using image As New Bitmap(4, 4)
                       image.Save(picture, Imaging.ImageFormat.Png)
                   End Using
                   f.BackgroundToolStripMenuItem.PerformClick()
                   d = EVDAZA.My.MyProject.Forms.Dialog5
                   ' The answer is queued before Browse is clicked because the modal open dialog
                   ' holds that click. Waiting ensures the path was entered before OK.
                   Dim opened = Ui.Answer("Open", Ui.TypePath(d.OpenFileDialog1, picture))
                   d.Browse_Button.PerformClick()
                   opened.Wait()
                   d.OK_Button.PerformClick()
                   Assert.Equal(ImageLayout.Stretch, f.BackgroundImageLayout)
                   Assert.Equal({"2", picture}, {File.ReadAllLines(proTxt)(1), File.ReadAllLines(proTxt)(3)})
                   restarted = Ui.NewStart()
                   Assert.Equal(ImageLayout.Stretch, restarted.BackgroundImageLayout)
                   ' A 4 by 4 size proves the new start loaded the saved file, not a bundled
                   ' pattern.
                   Assert.Equal(New Size(4, 4), restarted.BackgroundImage.Size)
                   restarted.Hide()

                   f.BackgroundToolStripMenuItem.PerformClick()
                   EVDAZA.My.MyProject.Forms.Dialog5.OK_Button.PerformClick()
                   Assert.Null(f.BackgroundImage)
                   Assert.Equal("0", File.ReadAllLines(proTxt)(1))
               End Sub)
    End Sub
End Class
