' Event handlers for a calculator window with two number entry boxes (RichTextBox1, RichTextBox2)
' and a result box (RichTextBox3). Button1 to Button6 disable the command buttons, store an
' operation number in the shared field and start the All background worker; their MouseDown
' handlers show the busy label and status text first, because MouseDown fires before Click.
' Button7 checks both entries for digits and at most one point, trimming a trailing point, before
' handing them to CompR. The TextChanged handlers put "0" back into an emptied box, and
' RichTextBox1's also strips leading zeros. On load the form applies saved fonts and colours and
' reads, or creates, a Pro.txt file beside the executable that chooses a background image.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Operation number stored just before the background worker is started: 1 to 6 by Button1 to
    ''' Button6, 7 by X^n, 8 by n-th root, 9 by Help > Update and 10 by Mod.
    ''' </summary>
    Dim operation As Integer
    ''' <summary>
    ''' Records which box was last clicked: 1 for RichTextBox1, 2 for RichTextBox2, 3 for
    ''' RichTextBox3; the form starts with 1.
    ''' </summary>
    Dim selectedBox As Integer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The single background worker shared by the Button1 to Button6 handlers; each sets operation
    ''' before calling RunWorkerAsync, so only one job can be started at a time.
    ''' </summary>
    Friend WithEvents All As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button

    ''' <summary>
    ''' Validates both entries and writes the comparison result to RichTextBox3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            Dim t1, len1, num1, num11 As Integer
            Dim str1 As String
            Dim MyChars As Char()
            Dim str2 As String
            Dim t2, len2, num2, num22 As Integer
            Dim MyChars2 As Char()

            ' An empty box becomes "0" so that the last-character check below always has a
            ' character to read.
            If RichTextBox1.Text.Length = 0 Then
                RichTextBox1.Text = "0"
            End If
            str1 = RichTextBox1.Text
            len1 = str1.Length
            ' A trailing point is dropped by copying all but the last character: "5." has len1 =
            ' 2, MyChars gets one slot, and the text becomes "5". A lone "." leaves an empty
            ' string, which the TextChanged handler turns back into "0".
            If str1(len1 - 1) = "." Then
                ReDim MyChars(len1 - 2)
                For t1 = 1 To len1 - 1
                    MyChars(t1 - 1) = str1(t1 - 1)
                Next
                RichTextBox1.Text = New String(MyChars)
            End If
            num1 = 0
            num11 = 0
            ' Counts points; the loop stops and warns as soon as a second one is seen, so num1
            ' ends at 0, 1 or 2.
            For t1 = 1 To RichTextBox1.Text.Length
                If RichTextBox1.Text(t1 - 1) = "." Then num1 += 1
                If num1 > 1 Then
                    MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            ' Any character other than a digit or a point makes num11 1 and stops the loop at the
            ' first such character with one warning.
            For t1 = 1 To RichTextBox1.Text.Length
                If RichTextBox1.Text(t1 - 1) <> "0" And RichTextBox1.Text(t1 - 1) <> "1" And RichTextBox1.Text(t1 - 1) <> "2" And RichTextBox1.Text(t1 - 1) <> "3" And RichTextBox1.Text(t1 - 1) <> "4" And RichTextBox1.Text(t1 - 1) <> "5" And RichTextBox1.Text(t1 - 1) <> "6" And RichTextBox1.Text(t1 - 1) <> "7" And RichTextBox1.Text(t1 - 1) <> "8" And RichTextBox1.Text(t1 - 1) <> "9" And RichTextBox1.Text(t1 - 1) <> "." Then num11 += 1
                If num11 > 0 Then
                    MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Textbox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            ' The same trailing-point trim, point count and character check as for the first
            ' entry.
            If RichTextBox2.Text.Length = 0 Then
                RichTextBox2.Text = "0"
            End If
            str2 = RichTextBox2.Text
            len2 = str2.Length
            If str2(len2 - 1) = "." Then
                ReDim MyChars2(len2 - 2)
                For t2 = 1 To len2 - 1
                    MyChars2(t2 - 1) = str2(t2 - 1)
                Next
                RichTextBox2.Text = New String(MyChars2)
            End If
            num2 = 0
            num22 = 0
            For t2 = 1 To RichTextBox2.Text.Length
                If RichTextBox2.Text(t2 - 1) = "." Then num2 += 1
                If num2 > 1 Then
                    MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            For t2 = 1 To RichTextBox2.Text.Length
                If RichTextBox2.Text(t2 - 1) <> "0" And RichTextBox2.Text(t2 - 1) <> "1" And RichTextBox2.Text(t2 - 1) <> "2" And RichTextBox2.Text(t2 - 1) <> "3" And RichTextBox2.Text(t2 - 1) <> "4" And RichTextBox2.Text(t2 - 1) <> "5" And RichTextBox2.Text(t2 - 1) <> "6" And RichTextBox2.Text(t2 - 1) <> "7" And RichTextBox2.Text(t2 - 1) <> "8" And RichTextBox2.Text(t2 - 1) <> "9" And RichTextBox2.Text(t2 - 1) <> "." Then num22 += 1
                If num22 > 0 Then
                    MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Textbox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next

            ' CompR runs only when both entries passed both checks; after a failed check the
            ' result box keeps its old text.
            If num1 <= 1 And num11 = 0 And num2 <= 1 And num22 = 0 Then
                RichTextBox3.Text = CompR(RichTextBox1.Text, RichTextBox2.Text)
            End If

            ' The status line is set even when a check failed and no comparison was made.
            ToolStripStatusLabel1.Text = "Last Command=(<=>)"
            ToolStripStatusLabel1.Visible = True
        Catch ex As Exception
            ' Any exception shows a generic message and then closes the form.
            MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Every operation button and the other command buttons are disabled first. CancelAsync then
    ''' requests cancellation of any job already running; while that job has not yet stopped, IsBusy
    ''' stays True, so no new job starts and a warning is shown instead. Operation 1 is stored only
    ''' when the worker is idle.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button1.Enabled = False
        Button12.Enabled = False
        Button24.Enabled = False
        Button25.Enabled = False
        Button31.Enabled = False
        ' CancelAsync raises an exception when WorkerSupportsCancellation is False, so the flag is
        ' set just before the call.
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        If All.IsBusy = False Then
            operation = 1
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Asks a running job to stop when the window closes; the job has to check CancellationPending
    ''' itself for this to take effect.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        All.CancelAsync()
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turns off the check that throws when controls are used from a thread other than the UI
        ' thread, such as the background worker's thread.
        Form.CheckForIllegalCrossThreadCalls = False
        If RichTextBox1.Text.Length = 0 Then
            RichTextBox1.Text = "0"
        End If
        If RichTextBox2.Text.Length = 0 Then
            RichTextBox2.Text = "0"
        End If

        ' The form starts with the first entry box selected, as the selectedBox field's comment
        ' says.
        selectedBox = 1
        ' The program's own version, major.minor as the build file sets it, for the update check.
        Version = Val(My.Application.Info.Version.ToString(2))

        ' Settings and the Pro.txt handling share one Try with an empty Catch, so a failure at any
        ' step silently skips every step after it, leaving the defaults in place.
        Try
            RichTextBox1.Font = My.Settings.Font
            RichTextBox1.ForeColor = My.Settings.Fontcolor
            RichTextBox2.Font = My.Settings.Font
            RichTextBox2.ForeColor = My.Settings.Fontcolor
            RichTextBox3.Font = My.Settings.Font
            RichTextBox3.ForeColor = My.Settings.Fontcolor

            BackColor = My.Settings.Backcolor
            Label1.BackColor = My.Settings.Backcolor
            Label2.BackColor = My.Settings.Backcolor
            Label3.BackColor = My.Settings.Backcolor
            Label4.BackColor = My.Settings.Backcolor
            CheckBox1.BackColor = My.Settings.Backcolor
            CheckBox2.BackColor = My.Settings.Backcolor
            CheckBox3.BackColor = My.Settings.Backcolor
            MenuStrip1.BackColor = My.Settings.Backcolor
            StatusStrip1.BackColor = My.Settings.Backcolor

            Label1.ForeColor = My.Settings.Titlecolor
            Label2.ForeColor = My.Settings.Titlecolor
            Label3.ForeColor = My.Settings.Titlecolor
            Label4.ForeColor = My.Settings.Titlecolor
            CheckBox1.ForeColor = My.Settings.Titlecolor
            CheckBox2.ForeColor = My.Settings.Titlecolor
            CheckBox3.ForeColor = My.Settings.Titlecolor

            Dim proPath As String
            proPath = My.Application.Info.DirectoryPath
            proPath = proPath + "\Pro.txt"
            If File.Exists(proPath) Then
                Dim below As String(), picture As Image
                below = File.ReadAllLines(proPath)
                If below(1) = 1 Then
                    If below(2) = 1 Then
                        Me.BackgroundImage = My.Resources.Resources.confectionary
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 2 Then
                        Me.BackgroundImage = My.Resources.Resources.food
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 3 Then
                        Me.BackgroundImage = My.Resources.Resources.old_mathematics__2X
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 4 Then
                        Me.BackgroundImage = My.Resources.Resources.paisley
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 5 Then
                        Me.BackgroundImage = My.Resources.Resources.pink_rice
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 6 Then
                        Me.BackgroundImage = My.Resources.Resources.restaurant
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 7 Then
                        Me.BackgroundImage = My.Resources.Resources.skulls
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    ElseIf below(2) = 8 Then
                        Me.BackgroundImage = My.Resources.Resources.upfeathers
                        Me.BackgroundImageLayout = ImageLayout.Tile
                    End If
                ElseIf below(1) = 2 Then
                    ' A missing or unreadable image file throws here and is swallowed by the empty
                    ' Catch.
                    picture = Image.FromFile(below(3))
                    Me.BackgroundImage = picture
                    Me.BackgroundImageLayout = ImageLayout.Stretch
                End If
            Else
                ' File.Create returns an open stream; disposing it releases the file before
                ' WriteAllLines opens it again.
                File.Create(proPath).Dispose()
                ' Four slots are written, but index 0 is never assigned and never read.
                Dim below As String() = New String(3) {}
                below(1) = 0                            '2nd line the value will kind of background color / picture
                below(2) = 0                            '3rd line the value is the kind of background color
                below(3) = 0
                File.WriteAllLines(proPath, below)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets all three boxes to "0", the value the TextChanged handlers also use for an empty box.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            RichTextBox1.Text = "0"
            RichTextBox2.Text = "0"
            RichTextBox3.Text = "0"
        Catch ex As Exception
            MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub
    Private Sub RichTextBox1_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.ContextMenuChanged
    End Sub
    ''' <summary>
    ''' MouseDown and MouseClick both record the first box, so the selection is set as soon as the
    ''' button goes down.
    ''' </summary>
    Private Sub RichTextBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseClick
        selectedBox = 1
    End Sub
    Private Sub RichTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseDown
        selectedBox = 1
    End Sub
    ''' <summary>
    ''' Keeps RichTextBox1 from being empty and strips leading zeros as the user types. For "000"
    ''' the loop counts n = 2 and the text becomes "0".
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
        If RichTextBox1.Text.Length = 0 Then
            RichTextBox1.Text = "0"
            RichTextBox1.SelectionStart = RichTextBox1.Text.Length
        Else
            Dim stripped As String
            Dim textLength As Integer
            Dim str As String
            Dim n As Integer
            Dim MyChars As Char()
            Dim t As Integer

            str = RichTextBox1.Text
            textLength = RichTextBox1.Text.Length
            n = 0
            ' The loop stops one character short of the end, so at least one character always
            ' survives the strip.
            For t = 1 To textLength - 1
                If str(t - 1) <> "." And str(t - 1) = "0" Then
                    n = n + 1
                Else
                    Exit For
                End If
            Next
            ' n counts the leading "0" characters ahead of the last character, so a lone "0"
            ' stays. The loop copies the remaining textLength - n
            ' characters from the end backwards into MyChars; for "0012", n = 2 and
            ' "12" goes into MyChars(0) and MyChars(1).
            If Not n = 0 Then
                ReDim MyChars(textLength - n - 1)
                For t = 1 To textLength - n
                    MyChars(textLength - n - t) = str(textLength - t)
                Next
                stripped = New String(MyChars)
                ' Assigning Text raises TextChanged again, so this handler also runs on its own
                ' output. It also puts the caret at the start, so it is put back at the end,
                ' where the next typed character belongs.
                RichTextBox1.Text = stripped
                RichTextBox1.SelectionStart = RichTextBox1.Text.Length
            End If
        End If
        ' A final guard; VB treats vbNullString and an empty string as equal here, so an empty box
        ' gets "0".
        If RichTextBox1.Text = vbNullString Then
            RichTextBox1.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as Button1_Click, storing operation 3.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button2.Enabled = False
        Button1.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button3.Enabled = False
        Button12.Enabled = False
        Button24.Enabled = False
        Button25.Enabled = False
        Button31.Enabled = False
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        If All.IsBusy = False Then
            operation = 3
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Records the result box as selected; both MouseClick and MouseDown set the same value.
    ''' </summary>
    Private Sub RichTextBox3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox3.MouseClick
        selectedBox = 3
    End Sub
    Private Sub RichTextBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox3.MouseDown
        selectedBox = 3
    End Sub
    ''' <summary>
    ''' Like RichTextBox1, the result box is never left empty. Unlike RichTextBox1, it gets no
    ''' leading-zero stripping.
    ''' </summary>
    Private Sub RichTextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox3.TextChanged
        If RichTextBox3.Text.Length = 0 Then
            RichTextBox3.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as Button1_Click, storing operation 2.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button1.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button2.Enabled = False
        Button12.Enabled = False
        Button24.Enabled = False
        Button25.Enabled = False
        Button31.Enabled = False
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        If All.IsBusy = False Then
            operation = 2
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Opens a web address through the shell, which hands it to the default browser.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick&hosted_button_id=YOUR_BUTTON_ID")
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dialog1.Show()
    End Sub
    ''' <summary>
    ''' Same sequence as Button1_Click, storing operation 5.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button1.Enabled = False
        Button6.Enabled = False
        Button5.Enabled = False
        Button12.Enabled = False
        Button24.Enabled = False
        Button25.Enabled = False
        Button31.Enabled = False
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        If All.IsBusy = False Then
            operation = 5
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub Button5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button5.KeyDown
    End Sub
    Private Sub Button5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Button5.KeyPress
    End Sub
    ''' <summary>
    ''' MouseDown comes before Click, so the busy label and status text appear before the Click
    ''' handler starts the worker.
    ''' </summary>
    Private Sub Button5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseDown
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub
    Private Sub Button3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseDown
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub
    Private Sub Button1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub
    Private Sub Button2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button2.MouseDown
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub
    ''' <summary>
    ''' Same sequence as Button1_Click, storing operation 4.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button2.Enabled = False
        Button3.Enabled = False
        Button1.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button4.Enabled = False
        Button12.Enabled = False
        Button24.Enabled = False
        Button25.Enabled = False
        Button31.Enabled = False
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        If All.IsBusy = False Then
            operation = 4
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub OptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolStripMenuItem.Click

    End Sub
    ''' <summary>
    ''' Builds the path of Help.pdf in the program's folder character by character and opens it with
    ''' its associated program. The built path is kept in TextBox1.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim PP As String
        Dim YY, MM, NN As Integer
        Dim TPP As Char()

        PP = My.Application.Info.DirectoryPath
        YY = PP.Length
        ' NN is 1 when a separating backslash must be added. For the folder "C:\App", YY = 6 and
        ' NN = 1, giving a 15-character array: slots 0 to 5 hold the folder, slot 6 holds "\" and
        ' slots 7 to 14 hold "Help.pdf".
        If PP(YY - 1) = "\" Then NN = 0 Else NN = 1
        ' ReDim takes the upper bound, so YY + 7 + NN gives YY + 8 + NN characters: the folder, an
        ' optional backslash and the eight characters of "Help.pdf".
        ReDim TPP(YY + 7 + NN)
        ' The file name is written backwards from the last slot, so it ends the path whether or
        ' not a backslash was added.
        TPP(YY + 8 + NN - 1) = "f"
        TPP(YY + 8 + NN - 2) = "d"
        TPP(YY + 8 + NN - 3) = "p"
        TPP(YY + 8 + NN - 4) = "."
        TPP(YY + 8 + NN - 5) = "p"
        TPP(YY + 8 + NN - 6) = "l"
        TPP(YY + 8 + NN - 7) = "e"
        TPP(YY + 8 + NN - 8) = "H"
        If NN = 1 Then TPP(YY + 8 + NN - 9) = "\"
        For MM = 1 To YY
            TPP(MM - 1) = PP(MM - 1)
        Next
        TextBox1.Text = New String(TPP)
        ' Process.Start opens the file with whatever program is associated with its extension.
        If File.Exists(TextBox1.Text) Then
            System.Diagnostics.Process.Start(TextBox1.Text)
        Else
            MessageBox.Show("Help File Does Not Exist or Deleted!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub Button5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseUp
    End Sub
    Private Sub Button4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button4.MouseDown
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub
    ''' <summary>
    ''' Same sequence as Button1_Click, storing operation 6.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button1.Enabled = False
        Button6.Enabled = False
        Button12.Enabled = False
        Button24.Enabled = False
        Button25.Enabled = False
        Button31.Enabled = False
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        If All.IsBusy = False Then
            operation = 6
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Counts characters, so a point is included: "12.5" gives 4. The result replaces the result
    ''' box's text.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            Dim R1, R2 As Integer
            R1 = RichTextBox1.Text.Length
            R2 = RichTextBox2.Text.Length
            RichTextBox3.Text = "Count Num1=" & R1 & "  ;  Count Num2=" & R2

            ToolStripStatusLabel1.Text = "Last Command=(Cnt)"
            ToolStripStatusLabel1.Visible = True
        Catch ex As Exception
            MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub
    Private Sub Button6_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseClick
    End Sub
    Private Sub Button6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseDown
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dialog3.Show()
    End Sub
    ''' <summary>
    ''' Any exception from showing the dialog is swallowed, so a failure produces no message.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        Try
            Dialog2.Show()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Any exception from showing the dialog is swallowed, so a failure produces no message.
    ''' </summary>
    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        Try
            Dialog4.Show()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Closing raises FormClosing, which asks any running background job to stop.
    ''' </summary>
    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub
End Class
