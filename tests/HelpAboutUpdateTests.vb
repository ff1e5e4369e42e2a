Imports System.IO

Public Class HelpAboutUpdateTests
    ''' <summary>
    ''' This is the folder of the EVDAZA assembly, where Help.pdf is expected and where the tests
    ''' write UPD.txt.
    ''' </summary>
    Private Shared ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(EVDAZA.Form1).Assembly.Location)

    <Fact>
    Public Sub HelpOpensTheShippedFileOrSaysItIsMissing()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.HelpToolStripMenuItem2.PerformClick()
                   ' TextBox1 receives the full path of the help file that was opened, so that
                   ' path must exist and end with Help.pdf.
                   Assert.True(File.Exists(f.TextBox1.Text))
                   Assert.EndsWith("Help.pdf", f.TextBox1.Text)
                   Dim pdf = Path.Combine(ProgramFolder, "Help.pdf")
                   ' The shipped file is renamed, not deleted, so the Finally block can put it
                   ' back even when the assertion fails.
                   File.Move(pdf, pdf & ".away")
                   Try
                       ' The watcher starts before the click because the missing-file message box
                       ' may hold the click until it is answered.
                       Dim told = Ui.Answer("OK")
                       f.HelpToolStripMenuItem2.PerformClick()
                       Assert.Contains("Help File Does Not Exist or Deleted!", told.Result)
                   Finally
                       File.Move(pdf & ".away", pdf)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Dim shown = Ui.Answer("OK")
                   f.AboutToolStripMenuItem1.PerformClick()
                   Ui.WaitFor(Function() shown.IsCompleted)
                   Assert.Contains("Version " & GetType(EVDAZA.Form1).Assembly.GetName().Version.ToString(), shown.Result)
                   Assert.Contains("EVDAZA", shown.Result)
               End Sub)
    End Sub

    ''' <summary>Checks for an update against a served UPD.txt listing this version.</summary>
    Private Shared Function Check(f As EVDAZA.Form1, offered As String, ByRef downloadEnabled As Boolean) As String
        ' Both files share the first two lines, the second being the file URI of the served copy.
        ' Their third line holds a version: offered in the served copy and "0" in the local
        ' UPD.txt beside the program.
        Dim served = Path.Combine(Path.GetTempPath(), "served-UPD.txt")
        Dim address = New Uri(served).AbsoluteUri
        File.WriteAllLines(served, {"http://127.0.0.1:8000/", address, offered})
        File.WriteAllLines(Path.Combine(ProgramFolder, "UPD.txt"), {"http://127.0.0.1:8000/", address, "0"})
        Dim enabled As Boolean
        ' Dialog6's Button1 state is captured just before Close is pressed. The ByRef parameter
        ' hands it back because the dialog is gone once Check returns.
        Dim shown = Ui.Answer("Close", Sub(d) enabled = DirectCast(d, EVDAZA.Dialog6).Button1.Enabled)
        f.UpdateToolStripMenuItem.PerformClick()
        Ui.WaitFor(Function() shown.IsCompleted)
        downloadEnabled = enabled
        Return shown.Result
    End Function

    <Fact>
    Public Sub UpdateCheckComparesTheServedVersion()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Dim own = GetType(EVDAZA.Form1).Assembly.GetName().Version.ToString(2)
                   Dim enabled As Boolean
                   Assert.Contains("Your version is current.", Check(f, own, enabled))
                   Assert.False(enabled)
                   Assert.Contains("Version 9.5 is available.", Check(f, "9.5", enabled))
                   Assert.True(enabled)
                   ' After a newer version is seen, the third line of the local UPD.txt holds 9.5
                   ' in place of 0.
                   Assert.Equal("9.5", File.ReadAllLines(Path.Combine(ProgramFolder, "UPD.txt"))(2))
               End Sub)
        ' Removes the UPD.txt that Check left next to the program.
        File.Delete(Path.Combine(ProgramFolder, "UPD.txt"))
    End Sub

    <Fact>
    Public Sub UpdateWaitsForARunningJob()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.RichTextBox1.Text = "1"
                   f.RichTextBox2.Text = "2"
                   Dim told = Ui.Answer("OK")
                   ' Button1 starts the addition job. The update click made while that job runs is
                   ' expected to be refused with a message box.
                   f.Button1.PerformClick()
                   f.UpdateToolStripMenuItem.PerformClick()
                   Assert.Contains("A process is running. Please wait!", told.Result)
                   ' Once Button1 is enabled and All is idle, the job has finished untouched by
                   ' the refused update: 1 + 2 gives 3.
                   Ui.WaitFor(Function() f.Button1.Enabled AndAlso Not f.All.IsBusy)
                   Assert.Equal("3", f.RichTextBox3.Text)
               End Sub)
    End Sub
End Class
