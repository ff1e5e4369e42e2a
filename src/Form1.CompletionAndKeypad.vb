' Handles keypad entry for the calculator and what happens after a background calculation ends.
' Digit and point keys add one character to RichTextBox1 or RichTextBox2, chosen by the shared
' selectedBox field, which a mouse press on RichTextBox2 sets to 2. RichTextBox2's TextChanged
' handler then trims leading zeros from whatever was built. Button24 disables the ten operation
' buttons, sets operation and starts the All background worker. The worker's completion handler
' writes a status label and starts Timer1, which waits ticksToWait ticks and then either
' re-enables those buttons or, for operation 9, reads UPD.txt and reports the version in Dialog6.
Imports System
Imports System.Threading
Imports System.Math


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timer1 adds a delay after each background job. The completion handler enables it, and its
    ''' Tick handler counts up to ticksToWait before acting.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' FontDialog1 supplies the one font and color that go to all three text boxes and into
    ''' My.Settings.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog

    ''' <summary>
    ''' Version is this program's version as a Double, the value the update check in Timer1_Tick
    ''' compares with the third line of UPD.txt.
    ''' </summary>
    Dim Version As Double
    ''' <summary>
    ''' Runs when the background job ends and reports which operation finished. Every branch
    ''' starts Timer1, whose tick either re-enables the buttons or, for operation = 9, runs the
    ''' version check. Code 9 sets no status text.
    ''' </summary>
    Private Sub All_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles All.RunWorkerCompleted
        ' The If chain maps operation codes to status text: 1 is +, 2 is -, 3 is ×, 4 is /, 5 is
        ' !, 6 is √, 7 is X^n, 8 is n√x and 10 is Mod. A code outside these and 9 leaves Timer1
        ' off, so no tick runs and nothing is re-enabled.
        If operation = 1 Then

            ToolStripStatusLabel1.Text = "Last Command=(+)"
            ToolStripStatusLabel1.Visible = True
            ' Label4 is hidden in each branch that writes a status. The code-9 branch leaves it as
            ' it was.
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 2 Then

            ToolStripStatusLabel1.Text = "Last Command=(-)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 3 Then

            ToolStripStatusLabel1.Text = "Last Command=(×)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 4 Then

            ToolStripStatusLabel1.Text = "Last Command=(/)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 5 Then
            ' This branch sets Visible before Text, the reverse of the other branches. Both are
            ' set before the handler returns, so the order makes no difference on screen.
            ToolStripStatusLabel1.Visible = True
            ToolStripStatusLabel1.Text = "Last Command=(!)"
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 6 Then

            ToolStripStatusLabel1.Text = "Last Command=(√)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 7 Then

            ToolStripStatusLabel1.Text = "Last Command=(X^n)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 8 Then

            ToolStripStatusLabel1.Text = "Last Command=(n√x)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        ElseIf operation = 9 Then
            ' The version check does not run here. It runs in the Timer1 tick that ends the wait,
            ' and the status label keeps its earlier text.
            Timer1.Enabled = True

        ElseIf operation = 10 Then

            ToolStripStatusLabel1.Text = "Last Command=(Mod)"
            ToolStripStatusLabel1.Visible = True
            Label4.Visible = False
            Timer1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' tickCount counts Timer1 ticks and is compared with ticksToWait.
    ''' </summary>
    Dim tickCount As Double
    Dim ticksToWait As Integer
    ''' <summary>
    ''' Counts ticks until tickCount reaches ticksToWait, then stops the timer and acts once.
    ''' tickCount returns to 0, so the next start counts from zero.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' tickCount grows by 1 on each tick. With ticksToWait = 3, ticks 1 and 2 do nothing, and
        ' tick 3 stops the timer and acts. With ticksToWait at 0 or below, the first tick acts.
        tickCount = tickCount + 1
        If tickCount >= ticksToWait Then
            ' The timer is stopped before Dialog6 opens. The modal dialog keeps processing
            ' messages, so further ticks would otherwise run this handler again while it is shown.
            Timer1.Stop()
            If operation = 9 Then

                ' UPD.txt is looked for in the program's own folder: DirectoryPath plus a
                ' backslash and the file name.
                Dim sFilePath As String = My.Application.Info.DirectoryPath
                sFilePath += "\UPD.txt"
                If System.IO.File.Exists(sFilePath) = True Then


                    ' ReadAllLines loads the whole file and splits it at line breaks. Only the
                    ' third element is used.
                    Dim lines As String() = System.IO.File.ReadAllLines(sFilePath)
                    ' The file needs at least three lines, and the third holds the version number.
                    ' Val reads the leading number of the line and gives 0 when there is none. The
                    ' comparison with Version is exact, so any other value, an older one included,
                    ' is reported as an available version.
                    If Val(lines(2)) = Version Then
                        updateCheckResult = 1
                    Else
                        updateCheckResult = 2
                        ' availableVersion keeps the raw third line, not the number Val read from
                        ' it, so the dialog shows the text exactly as the file has it.
                        availableVersion = lines(2)
                    End If
                End If
                ' When UPD.txt is missing, updateCheckResult keeps the result of the previous
                ' check. With no earlier check (updateCheckResult = 0), no dialog opens.
                If updateCheckResult = 1 Then
                    Dialog6.Label1.Text = "Your version is current."
                    ' Dialog6's Button1 is disabled when the version is current and enabled when
                    ' another version was found, so it can be used only in the second case.
                    Dialog6.Button1.Enabled = False
                    Dialog6.ShowDialog()
                ElseIf updateCheckResult = 2 Then
                    ' With a third line of "2.1", the label reads "Version 2.1 is available.".
                    Dialog6.Label1.Text = "Version " & availableVersion & " is available."
                    Dialog6.Button1.Enabled = True
                    Dialog6.ShowDialog()
                End If

            Else
                ' These are the same ten buttons that Button24_Click disables before it starts a
                ' job. They become usable again only after the job has ended and the wait has
                ' passed.
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                Button6.Enabled = True
                Button1.Enabled = True
                Button12.Enabled = True
                Button24.Enabled = True
                Button25.Enabled = True
                Button31.Enabled = True

            End If
            tickCount = 0
        End If


    End Sub

    Private Sub FontsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ' Any exception from the dialog or from saving settings is caught and dropped without a
        ' message. Assignments made before the exception stay in place.
        Try
            If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Every box gets the same font and color, so the input fields and RichTextBox3
                ' look alike.
                RichTextBox1.Font = FontDialog1.Font
                RichTextBox1.ForeColor = FontDialog1.Color
                RichTextBox2.Font = FontDialog1.Font
                RichTextBox2.ForeColor = FontDialog1.Color
                RichTextBox3.Font = FontDialog1.Font
                RichTextBox3.ForeColor = FontDialog1.Color
                ' The font and color go into the user settings, and Save writes them to the
                ' settings store at once.
                My.Settings.Font = FontDialog1.Font
                My.Settings.Fontcolor = FontDialog1.Color
                My.Settings.Save()

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' updateCheckResult holds the last version check result: 1 is current, 2 means another
    ''' version was found, and 0 means no check yet.
    ''' </summary>
    Dim updateCheckResult As Integer
    ''' <summary>
    ''' availableVersion holds the version text from UPD.txt that the dialog shows.
    ''' </summary>
    Dim availableVersion As String
    ''' <summary>
    ''' Digit key 1 appends "1" to the field chosen by selectedBox.
    ''' </summary>
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        ' Only boxes 1 and 2 are handled here. With selectedBox = 3 the key does nothing, unlike
        ' Button16, which also writes to box 3.
        If selectedBox = 1 Then
            ' A lone "0" is cleared first, so the digit replaces it: "0" with key 1 gives "1", not
            ' "01".
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            ' b has len + 1 slots because its upper bound is len. The two loops write all of
            ' them, slots 0 through len.
            Dim b(len) As Char
            ' This loop fills every slot with "0". The second loop overwrites every slot, so the
            ' fill never shows in the result.
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    ' On the first pass, i = 1 puts the new character in the last slot, b(len).
                    b(len + 1 - i) = "1"
                Else
                    ' fg.Chars(len - ii) walks the old text from its last character down to its
                    ' first, while b is filled from slot len - 1 down to 0. The old text therefore
                    ' lands in front of the new digit. With "12" and key 1: b(2) = "1", b(1) =
                    ' "2", b(0) = "1", so b reads "121".
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            ' With an empty box, len is 0, b has one slot, and the result is just "1".
            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            ' Clearing box 2 raises RichTextBox2_TextChanged, which turns the empty text straight
            ' back into "0". So len is 1 and fg is "0" below, the built text is "01", and that
            ' handler then strips the leading zero, leaving "1".
            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "1"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)
        End If

    End Sub

    Private Sub RichTextBox2_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox2.MouseClick
        ' A click inside RichTextBox2 sends later keypad presses to it.
        selectedBox = 2
    End Sub

    Private Sub RichTextBox2_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox2.MouseDown
        ' MouseDown sets the same value as MouseClick. The box is chosen as soon as the mouse
        ' button goes down, even if the click is not completed inside the box.
        selectedBox = 2
    End Sub

    ''' <summary>
    ''' Keeps RichTextBox2 from staying empty and drops leading zeros. Each assignment to Text in
    ''' here raises this handler again and puts the caret at the start, so the caret is put back
    ''' at the end, where the next typed character belongs.
    ''' </summary>
    Private Sub RichTextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles RichTextBox2.TextChanged
        ' An empty box becomes "0", which raises this handler once more. That pass finds a single
        ' character, counts no zeros and returns.
        If RichTextBox2.Text.Length = 0 Then
            RichTextBox2.Text = "0"
            RichTextBox2.SelectionStart = RichTextBox2.Text.Length
        Else
            Dim str As String
            Dim fg As String = RichTextBox2.Text
            Dim len As Integer = RichTextBox2.Text.Length
            Dim j As Integer = 0
            ' The loop stops at len - 1, so the last character is never counted and at least one
            ' character always remains: "000" gives j = 2 and leaves "0".
            For i As Integer = 1 To len - 1
                ' The "." test adds nothing to the "0" test, so j is simply the number of leading
                ' "0" characters ahead of the last character, so a lone "0" stays. The count stops
                ' at the first other character: "007.5" gives j = 2.
                If Not fg.Chars(i - 1) = "." And fg.Chars(i - 1) = "0" Then
                    j = j + 1
                Else
                    Exit For
                End If
            Next
            ' Nothing is assigned when j is 0, and this is what ends the chain of re-raised
            ' events.
            If Not j = 0 Then


                Dim b(len - j - 1) As Char
                ' b has len - j slots. The loop copies fg from its last character backward into b
                ' from its last slot, so only the first j characters are dropped. With "007.5":
                ' len 5, j 2, b(2) = "5", b(1) = ".", b(0) = "7", giving "7.5".
                For i As Integer = 1 To len - j
                    b(len - j - i) = fg.Chars(len - i)
                Next
                str = New String(b)
                ' The new text raises this handler again. The trimmed text either starts with
                ' something other than "0" or is a single character, so that pass counts j = 0 and
                ' changes nothing.
                RichTextBox2.Text = str
                RichTextBox2.SelectionStart = RichTextBox2.Text.Length
            End If

        End If
        ' In Visual Basic, comparing a String with Nothing using = treats an empty string as
        ' equal, so this test catches empty text as well as null text.
        If RichTextBox2.Text = Nothing Then
            RichTextBox2.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Digit key 2 takes the same steps as Button14, with "2" as the new last character: "14"
    ''' becomes "142".
    ''' </summary>
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "2"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            ' As with key 1, clearing box 2 brings the "0" straight back through TextChanged, and
            ' the leading zero is trimmed after the rebuild.
            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "2"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)


        End If
    End Sub

    ''' <summary>
    ''' Digit key 3 appends "3" to the selected box: "45" becomes "453", and "0" becomes "3".
    ''' </summary>
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "3"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "3"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)



        End If
    End Sub

    ''' <summary>
    ''' Starts a background job with operation 7, which the completion handler reports as "X^n".
    ''' </summary>
    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        ' All ten operation buttons are disabled first, Button24 included, so no second request
        ' can come from them while this job is being set up or is running.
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
        ' Cancellation support must be on before CancelAsync is called, because the
        ' BackgroundWorker throws an InvalidOperationException otherwise. CancelAsync only
        ' requests a stop, and a running job stays busy until its own work returns.
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
        ' IsBusy is read right after the cancel request, so a job that is still running sends
        ' control to the warning. The buttons then stay disabled until that job's completion
        ' starts Timer1, which re-enables them unless that job was operation 9.
        If All.IsBusy = False Then
            ' operation is set only when the worker is idle, so the completion handler of a job
            ' already running still reports that job's own operation.
            operation = 7
            All.RunWorkerAsync()
        Else

            MessageBox.Show("A process is running. Please wait!", "Warning",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the contents of the selected box with a fixed decimal string for pi. It is the only
    ''' key in this file that also writes to box 3.
    ''' </summary>
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        If selectedBox = 1 Then
            RichTextBox1.Text = "3.141592653589793238462643383279502884197169399375105820974944592307816406286"
        ElseIf selectedBox = 2 Then
            ' For box 2 this assignment raises RichTextBox2_TextChanged. The text starts with "3",
            ' so nothing is trimmed.
            RichTextBox2.Text = "3.141592653589793238462643383279502884197169399375105820974944592307816406286"
        ElseIf selectedBox = 3 Then
            RichTextBox3.Text = "3.141592653589793238462643383279502884197169399375105820974944592307816406286"
        End If
    End Sub

    ''' <summary>
    ''' Key 0 appends "0". A box holding "0" is cleared first, so pressing 0 on "0" gives "0" again
    ''' rather than "00".
    ''' </summary>
    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "0"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "0"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)

        End If
    End Sub

    ''' <summary>
    ''' The point key appends "." with the same rebuild the digit keys use: "12" becomes "12.".
    ''' </summary>
    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "."
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "."
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)


        End If
    End Sub

    ''' <summary>
    ''' Digit key 4 appends "4": "3" becomes "34".
    ''' </summary>
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "4"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "4"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)

        End If
    End Sub

    ''' <summary>
    ''' Digit key 5 appends "5": "10" becomes "105".
    ''' </summary>
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "5"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "5"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)

        End If
    End Sub

    ''' <summary>
    ''' Digit key 6 appends "6" to box 1 or box 2. Any other selectedBox value leaves every box
    ''' unchanged.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "6"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "6"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)


        End If
    End Sub

    ''' <summary>
    ''' Digit key 7 appends "7": an empty box 1 becomes "7", because the loops work with len = 0.
    ''' </summary>
    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "7"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "7"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)
        End If
    End Sub

    ''' <summary>
    ''' Digit key 8 appends "8": "2.5" becomes "2.58".
    ''' </summary>
    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "8"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "8"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)


        End If
    End Sub

    ''' <summary>
    ''' Digit key 9 appends "9": "0" becomes "9" after the clearing step.
    ''' </summary>
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        If selectedBox = 1 Then
            If RichTextBox1.Text = "0" Then
                RichTextBox1.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox1.Text.Length
            Dim fg As String
            fg = RichTextBox1.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "9"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If

            Next i

            RichTextBox1.Text = New String(b)
        ElseIf selectedBox = 2 Then

            If RichTextBox2.Text = "0" Then
                RichTextBox2.Text = ""
            End If
            Dim i, ii As Integer
            Dim len As Integer
            len = RichTextBox2.Text.Length
            Dim fg As String
            fg = RichTextBox2.Text
            Dim b(len) As Char
            For i = 1 To len + 1
                b(i - 1) = "0"
            Next i
            ii = 1
            For i = 1 To len + 1
                If i = 1 Then
                    b(len + 1 - i) = "9"
                Else
                    b(len + 1 - i) = fg.Chars(len - ii)
                    ii = ii + 1
                End If
            Next i

            RichTextBox2.Text = New String(b)

        End If
    End Sub

End Class
