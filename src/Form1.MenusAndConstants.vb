' Runs the form's menu commands, edit and constant buttons, colour choices and unit lists for
' three rich text fields. Most edit actions read the shared selectedBox (1, 2 or 3) to pick which
' of RichTextBox1 to RichTextBox3 they act on, and do nothing for any other value. Three handlers
' start the shared BackgroundWorker All with operation code 8, 9 or 10, writing operation only
' while All is idle. Colour choices are applied to the controls at once and saved in My.Settings.
' The From and To unit lists are rebuilt on each click from ComboBox1's category, and fromCategory
' and toCategory let each list reset the other's caption when the two differ.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fromCategory is the category code of the list last built in ComboBox2 (1 Temperature
    ''' through 7 Time). It starts at 0, so the first build always differs from toCategory.
    ''' </summary>
    Dim fromCategory As Integer
    ''' <summary>
    ''' toCategory is the category code of the list last built in ComboBox3, using the same 1 to 7
    ''' codes as fromCategory.
    ''' </summary>
    Dim toCategory As Integer

    ''' <summary>
    ''' One dialog instance serves both colour handlers, so its Color property keeps the last pick
    ''' and the next ShowDialog opens with that colour preselected.
    ''' </summary>
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

    ''' <summary>
    ''' Works on the first two fields only. With selectedBox = 3 the answer field is left as it is.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        ' Any selectedBox value other than 1 or 2 falls through both branches and changes nothing.
        If selectedBox = 1 Then
            ' An empty field is seeded with "0" so oldLength is at least 1 and the array bound
            ' oldLength - 2 is at least -1, an empty array.
            If RichTextBox1.Text.Length = 0 Then
                RichTextBox1.Text = "0"
            End If
            Dim oldLength As Integer = RichTextBox1.Text.Length
            Dim oldText As String = RichTextBox1.Text
            Dim shortened(oldLength - 2) As Char
            Dim i1 As Integer
            ' Copies the first oldLength - 1 characters. For "12", oldLength = 2 and only index 0
            ' is copied.
            For i1 = 1 To oldLength - 1 Step 1
                shortened(i1 - 1) = oldText(i1 - 1)
            Next
            ' A zero-length array builds an empty string, so a one-character field such as "7"
            ' becomes empty: oldLength = 1, the array bound is -1 and the loop runs zero times. An
            ' empty field is seeded with "0" and then emptied again.
            RichTextBox1.Text = New String(shortened)
        ElseIf selectedBox = 2 Then
            ' Same steps as the first branch, applied to RichTextBox2.
            If RichTextBox2.Text.Length = 0 Then
                RichTextBox2.Text = "0"
            End If
            Dim oldLength As Integer = RichTextBox2.Text.Length
            Dim oldText As String = RichTextBox2.Text
            Dim shortened(oldLength - 2) As Char
            Dim i1 As Integer
            For i1 = 1 To oldLength - 1 Step 1
                shortened(i1 - 1) = oldText(i1 - 1)
            Next
            RichTextBox2.Text = New String(shortened)
        End If

    End Sub

    Private Sub HelpToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem2.Click
        ' Every exception lands in the empty Catch, so a failure shows no message; an empty
        ' DirectoryPath, for instance, makes folder(folderLength - 1) throw and the click ends
        ' silently.
        Try
            Dim folder As String = My.Application.Info.DirectoryPath
            Dim folderLength As Integer
            folderLength = folder.Length
            Dim addSeparator As Integer
            ' addSeparator = 1 adds a backslash only when the folder path lacks one, so the
            ' separator is never doubled.
            If folder(folderLength - 1) = "\" Then
                addSeparator = 0
            Else
                addSeparator = 1
            End If
            ' Layout example: for "C:\App", folderLength = 6 and addSeparator = 1. The folder fills
            ' 0 to 5, the backslash goes to 6 and "Help.pdf" fills 7 to 14.
            Dim helpPath(folderLength + 7 + addSeparator) As Char
            ' Letters are placed from the last index down, offset 1 for "f" through offset 8 for
            ' "H", so the name always ends the array whatever the folder length is.
            helpPath(folderLength + 8 + addSeparator - 1) = "f"c
            helpPath(folderLength + 8 + addSeparator - 2) = "d"c
            helpPath(folderLength + 8 + addSeparator - 3) = "p"c
            helpPath(folderLength + 8 + addSeparator - 4) = "."c
            helpPath(folderLength + 8 + addSeparator - 5) = "p"c
            helpPath(folderLength + 8 + addSeparator - 6) = "l"c
            helpPath(folderLength + 8 + addSeparator - 7) = "e"c
            helpPath(folderLength + 8 + addSeparator - 8) = "H"c
            If addSeparator = 1 Then
                ' Offset 9 from the end equals index folderLength, the first slot after the copied
                ' folder, which is exactly where the separator belongs.
                helpPath(folderLength + 8 + addSeparator - 9) = "\"c
            End If
            Dim i1 As Integer
            ' The folder is copied into indices 0 to folderLength - 1, which the name and
            ' separator writes never touch, so the order of these steps does not matter.
            For i1 = 1 To folderLength Step 1
                helpPath(i1 - 1) = folder(i1 - 1)
            Next
            ' The path passes through TextBox1, so it stays visible there, and File.Exists and
            ' Process.Start both read it back from the control's text.
            TextBox1.Text = New String(helpPath)
            If File.Exists(TextBox1.Text) Then
                ' Process.Start is handed a document path rather than a program; any exception it
                ' raises is swallowed by the Catch below.
                Process.Start(TextBox1.Text)
            Else
                MessageBox.Show("Help File Does Not Exist or Deleted!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DonateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DonateToolStripMenuItem.Click
        Try
            ' Opens a fixed web address through Process.Start; if nothing can open it, the
            ' exception is swallowed and the user sees nothing.
            Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick&hosted_button_id=YOUR_BUTTON_ID")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem1.Click
        ' Show is modeless, so the main form stays usable while Dialog1 is open.
        Dialog1.Show()
    End Sub

    Private Sub CutToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem1.Click
        ' Text goes to the clipboard before the field is cleared, and an exception from SetText
        ' skips the clearing, so a failed cut leaves the field's text in place.
        Try
            If selectedBox = 1 Then
                ' The length test matters because Clipboard.SetText rejects an empty string; an
                ' empty field leaves the clipboard as it was.
                If RichTextBox1.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox1.Text)
                    RichTextBox1.Text = ""
                End If
            ElseIf selectedBox = 2 Then
                If RichTextBox2.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox2.Text)
                    RichTextBox2.Text = ""
                End If
            ElseIf selectedBox = 3 Then
                If RichTextBox3.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox3.Text)
                    RichTextBox3.Text = ""
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            ' Copy is the cut logic without the clearing; an empty field keeps whatever the
            ' clipboard already held.
            If selectedBox = 1 Then
                If RichTextBox1.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox1.Text)
                End If
            ElseIf selectedBox = 2 Then
                If RichTextBox2.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox2.Text)
                End If
            ElseIf selectedBox = 3 Then
                If RichTextBox3.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox3.Text)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PasteToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem1.Click
        Try
            ' Paste replaces the whole field, not the selection or caret position. GetText returns
            ' an empty string when the clipboard holds no text, so the chosen field is then
            ' cleared.
            If selectedBox = 1 Then
                RichTextBox1.Text = My.Computer.Clipboard.GetText
            ElseIf selectedBox = 2 Then
                RichTextBox2.Text = My.Computer.Clipboard.GetText
            ElseIf selectedBox = 3 Then
                RichTextBox3.Text = My.Computer.Clipboard.GetText
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click

    End Sub

    Private Sub MoveAnsToNum1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveAnsToNum1ToolStripMenuItem.Click
        Try
            ' The answer text and CheckBox3's state move together, so CheckBox1 ends equal to
            ' CheckBox3 while the answer field keeps its own text.
            RichTextBox1.Text = RichTextBox3.Text
            If CheckBox3.Checked = True Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MoveAnsToNum2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveAnsToNum2ToolStripMenuItem.Click
        Try
            ' Same as the Num1 move, targeting RichTextBox2 and CheckBox2.
            RichTextBox2.Text = RichTextBox3.Text
            If CheckBox3.Checked = True Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button24_MouseDown(sender As Object, e As MouseEventArgs) Handles Button24.MouseDown
        ' MouseDown is raised before Click, so this label and status text appear before the
        ' button's click handling begins.
        Label4.Visible = True
        ToolStripStatusLabel1.Text = "Please wait Processing ......."
        ToolStripStatusLabel1.Visible = True
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        ' The buttons that start background jobs are disabled first, Button25 itself included, so
        ' a further click cannot start another run.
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
        ' WorkerSupportsCancellation must be True before CancelAsync, which otherwise throws
        ' InvalidOperationException.
        All.WorkerSupportsCancellation = True
        ' CancelAsync only sets a cancellation request; IsBusy stays True until a running job
        ' returns, so a job still in progress leads to the warning rather than a new start.
        All.CancelAsync()
        If All.IsBusy <> True Then
            ' operation is written only when the worker is idle, so a running job never sees its
            ' selector change.
            operation = 8
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Button25_MouseDown(sender As Object, e As MouseEventArgs) Handles Button25.MouseDown
        ' Only the label is shown here, unlike Button24's MouseDown, which also sets the status
        ' text.
        Label4.Visible = True
    End Sub

    Private Sub UpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateToolStripMenuItem.Click
        ' Network.IsAvailable reports only that a network connection exists, not that any server
        ' answers, so operation 9 can still start with no reachable host.
        Dim IsAvailable As Boolean = My.Computer.Network.IsAvailable
        If IsAvailable = True Then
            ' Same cancel-then-check order as Button25, but no buttons are disabled before the
            ' start.
            All.WorkerSupportsCancellation = True
            All.CancelAsync()
            ' operation = 9 is set just before the worker starts, and only when no job is running, as
            ' the button handlers do.
            If All.IsBusy = False Then
                operation = 9
                All.RunWorkerAsync()
            Else
                MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Network is not available. Please try again later.E000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Each constant button writes a fixed decimal string into the field chosen by selectedBox,
    ''' replacing its content.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        ' Any other selectedBox value writes nothing. The value is a string, so every digit is
        ' kept as typed rather than rounded to a Double.
        If selectedBox = 1 Then
            RichTextBox1.Text = "2.71828182845904523536028747135266249775724709369995957496696762772407663035354759"
        ElseIf selectedBox = 2 Then
            RichTextBox2.Text = "2.71828182845904523536028747135266249775724709369995957496696762772407663035354759"
        ElseIf selectedBox = 3 Then
            RichTextBox3.Text = "2.71828182845904523536028747135266249775724709369995957496696762772407663035354759"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; the value is written in plain decimal form with leading zeros rather than
    ''' exponent notation, so the field holds only digits and one point.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If selectedBox = 1 Then
            RichTextBox1.Text = "0.0000000000667384"
        ElseIf selectedBox = 2 Then
            RichTextBox2.Text = "0.0000000000667384"
        ElseIf selectedBox = 3 Then
            RichTextBox3.Text = "0.0000000000667384"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with another fixed decimal string.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If selectedBox = 1 Then
            RichTextBox1.Text = "0.000000000000000000000000000000000662606957"
        ElseIf selectedBox = 2 Then
            RichTextBox2.Text = "0.000000000000000000000000000000000662606957"
        ElseIf selectedBox = 3 Then
            RichTextBox3.Text = "0.000000000000000000000000000000000662606957"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern; this string is a whole number with no decimal point.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        If selectedBox = 1 Then
            RichTextBox1.Text = "299792458"
        ElseIf selectedBox = 2 Then
            RichTextBox2.Text = "299792458"
        ElseIf selectedBox = 3 Then
            RichTextBox3.Text = "299792458"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with another fixed decimal string.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        If selectedBox = 1 Then
            RichTextBox1.Text = "0.000000000000000000160217733"
        ElseIf selectedBox = 2 Then
            RichTextBox2.Text = "0.000000000000000000160217733"
        ElseIf selectedBox = 3 Then
            RichTextBox3.Text = "0.000000000000000000160217733"
        End If
    End Sub

    ''' <summary>
    ''' Same logic as CopyToolStripMenuItem_Click, bound to a second menu item.
    ''' </summary>
    Private Sub CopyToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem1.Click
        Try
            If selectedBox = 1 Then
                If RichTextBox1.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox1.Text)
                End If
            ElseIf selectedBox = 2 Then
                If RichTextBox2.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox2.Text)
                End If
            ElseIf selectedBox = 3 Then
                If RichTextBox3.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox3.Text)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as CutToolStripMenuItem1_Click: clipboard first, then clear, skipping empty fields.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        Try
            If selectedBox = 1 Then
                If RichTextBox1.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox1.Text)
                    RichTextBox1.Text = ""
                End If
            ElseIf selectedBox = 2 Then
                If RichTextBox2.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox2.Text)
                    RichTextBox2.Text = ""
                End If
            ElseIf selectedBox = 3 Then
                If RichTextBox3.Text.Length <> 0 Then
                    My.Computer.Clipboard.SetText(RichTextBox3.Text)
                    RichTextBox3.Text = ""
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as PasteToolStripMenuItem1_Click; the whole chosen field is replaced.
    ''' </summary>
    Private Sub PasteToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem2.Click
        Try
            If selectedBox = 1 Then
                RichTextBox1.Text = My.Computer.Clipboard.GetText
            ElseIf selectedBox = 2 Then
                RichTextBox2.Text = My.Computer.Clipboard.GetText
            ElseIf selectedBox = 3 Then
                RichTextBox3.Text = My.Computer.Clipboard.GetText
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ColorToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ColorToolStripMenuItem1.Click

    End Sub

    Private Sub TitlesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TitlesToolStripMenuItem.Click
        Try
            ' Nothing changes when the dialog is cancelled. On OK the colour goes to every title
            ' label and check box, is stored in My.Settings.Titlecolor, and Save writes it out at
            ' once rather than on exit.
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                Label1.ForeColor = ColorDialog1.Color
                Label2.ForeColor = ColorDialog1.Color
                Label3.ForeColor = ColorDialog1.Color
                Label4.ForeColor = ColorDialog1.Color
                CheckBox1.ForeColor = ColorDialog1.Color
                CheckBox2.ForeColor = ColorDialog1.Color
                CheckBox3.ForeColor = ColorDialog1.Color
                My.Settings.Titlecolor = ColorDialog1.Color
                My.Settings.Save()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BackgroundToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BackgroundToolStripMenuItem1.Click
        Try
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' The form, both strips and every label and check box get the same back colour so
                ' the controls blend into the form; the value is stored in My.Settings.Backcolor
                ' and saved immediately.
                Me.BackColor = ColorDialog1.Color
                MenuStrip1.BackColor = ColorDialog1.Color
                StatusStrip1.BackColor = ColorDialog1.Color
                Label1.BackColor = ColorDialog1.Color
                Label2.BackColor = ColorDialog1.Color
                Label3.BackColor = ColorDialog1.Color
                Label4.BackColor = ColorDialog1.Color
                CheckBox1.BackColor = ColorDialog1.Color
                CheckBox2.BackColor = ColorDialog1.Color
                CheckBox3.BackColor = ColorDialog1.Color
                My.Settings.Backcolor = ColorDialog1.Color
                My.Settings.Save()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BackgroundToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackgroundToolStripMenuItem.Click
        Try
            ' Dialog5 opens modelessly; any exception from Show is swallowed.
            Dialog5.Show()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same disable, cancel and idle check as Button25, selecting operation 10.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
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
        If All.IsBusy <> True Then
            operation = 10
            All.RunWorkerAsync()
        Else
            MessageBox.Show("A process is running. Please wait!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Rebuilds the From list from the category in ComboBox1 on every click. Items.Clear drops any
    ''' earlier pick. An unknown category leaves the list and fromCategory unchanged.
    ''' </summary>
    Private Sub ComboBox2_Click(sender As Object, e As EventArgs) Handles ComboBox2.Click
        ' Only the seven exact category texts rebuild the list; any other ComboBox1 text leaves
        ' both items and caption untouched.
        If ComboBox1.Text = "Temperature" Then
            ComboBox2.Items.Clear()
            ' Setting Text after Clear shows the "From" caption instead of a unit left over from
            ' the old list.
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Celsius")
            ComboBox2.Items.Add("Fahrenheit")
            ComboBox2.Items.Add("Kelvin")
            fromCategory = 1
            ' Worked case: To was last built for Length (toCategory = 2), then the category
            ' becomes Mass and From is clicked. fromCategory = 3 differs, so ComboBox3 goes back
            ' to "To", though its items still list Length units until ComboBox3 is clicked. With
            ' equal codes its chosen unit is kept.
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        ElseIf ComboBox1.Text = "Length" Then
            ' Each later branch follows the Temperature steps with its own unit list and code.
            ComboBox2.Items.Clear()
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Kilometer")
            ComboBox2.Items.Add("Meter")
            ComboBox2.Items.Add("Centimeter")
            ComboBox2.Items.Add("Millimeter")
            ComboBox2.Items.Add("Mile")
            ComboBox2.Items.Add("Yard")
            ComboBox2.Items.Add("Foot")
            ComboBox2.Items.Add("Inch")
            ComboBox2.Items.Add("Nautical mile")
            fromCategory = 2
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        ElseIf ComboBox1.Text = "Mass" Then
            ComboBox2.Items.Clear()
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Metric ton")
            ComboBox2.Items.Add("Kilogram")
            ComboBox2.Items.Add("Gram")
            ComboBox2.Items.Add("Milligram")
            ComboBox2.Items.Add("Mcg")
            ComboBox2.Items.Add("Long ton")
            ComboBox2.Items.Add("Short ton")
            ComboBox2.Items.Add("Stone")
            ComboBox2.Items.Add("Pound")
            ComboBox2.Items.Add("Ounce")
            fromCategory = 3
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        ElseIf ComboBox1.Text = "Speed" Then
            ComboBox2.Items.Clear()
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Miles/hour")
            ComboBox2.Items.Add("Feet/sec")
            ComboBox2.Items.Add("Meters/sec")
            ComboBox2.Items.Add("Km/hour")
            ComboBox2.Items.Add("Knot")
            fromCategory = 4
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        ElseIf ComboBox1.Text = "Volume" Then
            ComboBox2.Items.Clear()
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Us gal")
            ComboBox2.Items.Add("Cubic meter")
            ComboBox2.Items.Add("Liter")
            ComboBox2.Items.Add("Milliliter")
            ComboBox2.Items.Add("Imperial gal")
            ComboBox2.Items.Add("Cubic foot")
            ComboBox2.Items.Add("Cubic inch")
            fromCategory = 5
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        ElseIf ComboBox1.Text = "Area" Then
            ComboBox2.Items.Clear()
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Square km")
            ComboBox2.Items.Add("Hectare")
            ComboBox2.Items.Add("Square meter")
            ComboBox2.Items.Add("Square mile")
            ComboBox2.Items.Add("Acre")
            ComboBox2.Items.Add("Square yard")
            ComboBox2.Items.Add("Square foot")
            ComboBox2.Items.Add("Square inch")
            fromCategory = 6
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        ElseIf ComboBox1.Text = "Time" Then
            ComboBox2.Items.Clear()
            ComboBox2.Text = "From"
            ComboBox2.Items.Add("Nanosecond")
            ComboBox2.Items.Add("Microsecond")
            ComboBox2.Items.Add("Millisecond")
            ComboBox2.Items.Add("Second")
            ComboBox2.Items.Add("Minute")
            ComboBox2.Items.Add("Hour")
            ComboBox2.Items.Add("Day")
            ComboBox2.Items.Add("Week")
            ComboBox2.Items.Add("Month")
            ComboBox2.Items.Add("Year")
            fromCategory = 7
            If fromCategory <> toCategory Then
                ComboBox3.Text = "To"
            End If
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

    End Sub

    Private Sub ComboBox1_TextUpdate(sender As Object, e As EventArgs) Handles ComboBox1.TextUpdate

    End Sub

    ''' <summary>
    ''' Mirror of ComboBox2_Click for the To list. It sets toCategory and resets ComboBox2's text when
    ''' the categories differ.
    ''' </summary>
    Private Sub ComboBox3_Click(sender As Object, e As EventArgs) Handles ComboBox3.Click
        ' Matches the same seven texts as ComboBox2_Click and adds the units in the same order, so
        ' an index in one list names the same unit in the other.
        If ComboBox1.Text = "Temperature" Then
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Celsius")
            ComboBox3.Items.Add("Fahrenheit")
            ComboBox3.Items.Add("Kelvin")
            ' Worked case: From built for Temperature (1) and To now built for Temperature too, so
            ' the codes match and ComboBox2 keeps its unit; had To been built for Time (7),
            ' ComboBox2 would reset to "From".
            toCategory = 1
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If
        ElseIf ComboBox1.Text = "Length" Then
            ' Each later branch follows the Temperature steps with its own unit list and code.
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Kilometer")
            ComboBox3.Items.Add("Meter")
            ComboBox3.Items.Add("Centimeter")
            ComboBox3.Items.Add("Millimeter")
            ComboBox3.Items.Add("Mile")
            ComboBox3.Items.Add("Yard")
            ComboBox3.Items.Add("Foot")
            ComboBox3.Items.Add("Inch")
            ComboBox3.Items.Add("Nautical mile")
            toCategory = 2
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If

        ElseIf ComboBox1.Text = "Mass" Then
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Metric ton")
            ComboBox3.Items.Add("Kilogram")
            ComboBox3.Items.Add("Gram")
            ComboBox3.Items.Add("Milligram")
            ComboBox3.Items.Add("Mcg")
            ComboBox3.Items.Add("Long ton")
            ComboBox3.Items.Add("Short ton")
            ComboBox3.Items.Add("Stone")
            ComboBox3.Items.Add("Pound")
            ComboBox3.Items.Add("Ounce")
            toCategory = 3
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If
        ElseIf ComboBox1.Text = "Speed" Then
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Miles/hour")
            ComboBox3.Items.Add("Feet/sec")
            ComboBox3.Items.Add("Meters/sec")
            ComboBox3.Items.Add("Km/hour")
            ComboBox3.Items.Add("Knot")
            toCategory = 4
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If
        ElseIf ComboBox1.Text = "Volume" Then
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Us gal")
            ComboBox3.Items.Add("Cubic meter")
            ComboBox3.Items.Add("Liter")
            ComboBox3.Items.Add("Milliliter")
            ComboBox3.Items.Add("Imperial gal")
            ComboBox3.Items.Add("Cubic foot")
            ComboBox3.Items.Add("Cubic inch")
            toCategory = 5
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If
        ElseIf ComboBox1.Text = "Area" Then
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Square km")
            ComboBox3.Items.Add("Hectare")
            ComboBox3.Items.Add("Square meter")
            ComboBox3.Items.Add("Square mile")
            ComboBox3.Items.Add("Acre")
            ComboBox3.Items.Add("Square yard")
            ComboBox3.Items.Add("Square foot")
            ComboBox3.Items.Add("Square inch")
            toCategory = 6
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If
        ElseIf ComboBox1.Text = "Time" Then
            ComboBox3.Items.Clear()
            ComboBox3.Text = "To"
            ComboBox3.Items.Add("Nanosecond")
            ComboBox3.Items.Add("Microsecond")
            ComboBox3.Items.Add("Millisecond")
            ComboBox3.Items.Add("Second")
            ComboBox3.Items.Add("Minute")
            ComboBox3.Items.Add("Hour")
            ComboBox3.Items.Add("Day")
            ComboBox3.Items.Add("Week")
            ComboBox3.Items.Add("Month")
            ComboBox3.Items.Add("Year")
            toCategory = 7
            If fromCategory <> toCategory Then
                ComboBox2.Text = "From"
            End If
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged

    End Sub
End Class
