Imports System.ComponentModel
Imports System.IO
Imports System.Reflection.Assembly

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Num1 from RichTextBox1 and Num2 from RichTextBox2, normalises and validates both, then
    ''' passes the strings to a helper chosen by the form field operation and writes the text it
    ''' returns into RichTextBox3. Values stay as strings throughout; only Val() in the factorial
    ''' branch turns text into a number. The handler reads and writes the form's controls directly
    ''' and ends by hiding Label4 and restoring the cursor.
    ''' </summary>
    Private Sub All_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles All.DoWork
        ' Only the calculating operations show the busy cursor and Label4; operation 9, the update
        ' download, runs without them. The lines at the end of the method still hide Label4 and
        ' reset the cursor after every branch that completes, including 9 and any value no branch
        ' handles.
        If operation = 1 Or operation = 2 Or operation = 3 Or operation = 4 Or operation = 5 Or operation = 6 Or operation = 7 Or operation = 8 Or operation = 10 Then
            Me.Cursor = Cursors.AppStarting
            Me.Label4.Visible = True ' Show loading..
        End If
        ' ADDITION
        If operation = 1 Then
            ' Addition. The Try covers normalising, validation and the call into SumR or MinR. Any
            ' exception shows a generic message and closes the form, and the cancel request after
            ' the Try is still issued.
            Try
                ' An empty box is replaced by "0" before anything reads its last character, so
                ' str.Chars(le - 1) below never sees length 0 and an empty Num1 is added as zero.
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                ' str is a snapshot taken after the empty check. The trim below reads from it but
                ' writes back to the box, and every later step reads the box again.
                Dim str As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le As Integer = str.Length
                ' Drops one trailing "." by copying all but the last character into a fresh Char
                ' array. Example: "12." has le = 3, chars gets upper bound 1 (two slots), the loop
                ' copies indices 0 and 1, and the box becomes "12". Only one dot is removed, so
                ' "12.." becomes "12." and then fails the dot count below.
                If str.Chars(le - 1) = "." Then
                    ' A VB array declaration gives the upper bound, not the length, so le - 2
                    ' yields exactly le - 1 slots for the characters that are kept.
                    Dim chars(le - 2) As Char
                    For le2 = 1 To le - 1
                        chars(le2 - 1) = str.Chars(le2 - 1)
                    Next
                    ' New String(chars) builds the shortened text. For a lone "." the declared
                    ' bound is -1, the array is empty, and the box ends up as an empty string,
                    ' which then passes both checks below.
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                ' dotna counts decimal points and dotte counts characters outside 0-9 and ".".
                ' Each loop exits on its first failure, so dotna ends at most 2 and dotte at most
                ' 1, and the guard before the calculation reads them as pass/fail flags.
                Dim dotte = 0
                ' Scans the box text after trimming, not str, so the count reflects what the user
                ' now sees. On "1.2.3" the second dot is found at index 3, one message is shown
                ' and the loop stops.
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    ' Tested inside the loop, so the message fires once, at the second dot, rather
                    ' than once for every extra dot.
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    ' Any character other than a digit or "." fails, including "-", "+", spaces
                    ' and commas, so a sign cannot be typed into the box. In the first four
                    ' branches, signs come only from CheckBox1 and CheckBox2. This check runs even
                    ' when the dot check has already failed, so one bad entry can raise two
                    ' messages.
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    ' Num2 goes through the same steps as Num1. An empty box becomes "0", one
                    ' trailing dot is dropped, and dots and other characters are counted into
                    ' dotna2 and dotte2.
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str2 As String = RichTextBox2.Text
                Dim le3 As Integer = str2.Length
                If str2.Chars(le3 - 1) = "." Then
                    Dim chars(le3 - 2) As Char
                    For le4 = 1 To le3 - 1
                        chars(le4 - 1) = str2.Chars(le4 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" And RichTextBox2.Text.Chars(s - 1) <> "." Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------------------------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 Then
                    ' -------------------------
                    If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                        ' Both sign boxes checked: SumR adds the magnitudes and CheckBox3 takes
                        ' the same checked state. Example: 3 and 5 with both boxes checked gives
                        ' RichTextBox3 "8" with CheckBox3 checked. With both unchecked (the last
                        ' branch), the same sum shows with CheckBox3 cleared.
                        RichTextBox3.Text = SumR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = True
                    ElseIf CheckBox1.Checked = True And CheckBox2.Checked = False Then
                        ' Mixed sign boxes: MinR takes the smaller magnitude from the larger, and
                        ' CompR decides which input's box the result follows. Example: Num1 5
                        ' checked and Num2 3 unchecked gives "num1>num2", so CheckBox3 follows
                        ' Num1 and is checked. With Num1 3 and Num2 5, it follows Num2 and stays
                        ' unchecked.
                        RichTextBox3.Text = MinR(RichTextBox1.Text, RichTextBox2.Text)
                        ' CompR is called up to twice per branch with the same arguments. When it
                        ' returns neither "num1>num2" nor "num1<num2", as it may for equal
                        ' magnitudes, neither branch runs and CheckBox3 keeps its previous
                        ' visibility and state.
                        If CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1>num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = True
                        ElseIf CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1<num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = False
                        End If
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = True Then
                        ' Mirror of the branch above. Num2's box is now the checked one, so
                        ' CheckBox3 is cleared when Num1 has the larger magnitude and checked when
                        ' Num2 does.
                        RichTextBox3.Text = MinR(RichTextBox1.Text, RichTextBox2.Text)
                        If CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1>num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = False
                        ElseIf CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1<num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = True
                        End If
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                        ' Both boxes unchecked: ordinary addition of magnitudes, with CheckBox3
                        ' made visible and cleared.
                        RichTextBox3.Text = SumR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = False
                    End If
                    ' -------------------------
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
            ' CancelAsync throws InvalidOperationException when WorkerSupportsCancellation is
            ' False, so the flag is set first. The call only sets CancellationPending; nothing in
            ' this method reads it, and the work ends when the handler returns.
            All.WorkerSupportsCancellation = True
            All.CancelAsync()
            ' SUBTRACTION
        ElseIf operation = 2 Then
            ' Subtraction repeats the normalising and validation of the addition branch with its
            ' own locals; only the sign table further down differs.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                ' str3 and le5 stand in for str and le because each branch declares its own
                ' locals. The trim works exactly as in the addition branch.
                Dim str3 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le5 As Integer = str3.Length
                If str3.Chars(le5 - 1) = "." Then
                    Dim chars(le5 - 2) As Char
                    For le6 = 1 To le5 - 1
                        chars(le6 - 1) = str3.Chars(le6 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                Dim dotte = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str4 As String = RichTextBox2.Text
                Dim le7 As Integer = str4.Length
                If str4.Chars(le7 - 1) = "." Then
                    Dim chars(le7 - 2) As Char
                    For le8 = 1 To le7 - 1
                        chars(le8 - 1) = str4.Chars(le8 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" And RichTextBox2.Text.Chars(s - 1) <> "." Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------------------------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 Then
                    ' -------------------------
                    If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                        ' Subtraction flips Num2's sign and then follows the addition rules. With
                        ' both boxes checked, MinR subtracts the magnitudes and the result is
                        ' checked when Num1 is larger. Example: Num1 5 and Num2 3, both checked,
                        ' shows "2" with CheckBox3 checked; Num1 3 and Num2 5 shows "2" unchecked.
                        RichTextBox3.Text = MinR(RichTextBox1.Text, RichTextBox2.Text)
                        If CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1>num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = True
                        ElseIf CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1<num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = False
                        End If
                    ElseIf CheckBox1.Checked = True And CheckBox2.Checked = False Then
                        ' Num1 checked and Num2 unchecked: after Num2's sign is flipped the two
                        ' signs match, so SumR adds the magnitudes and the result is checked.
                        ' Example: 4 checked minus 6 unchecked shows "10" with CheckBox3 checked.
                        RichTextBox3.Text = SumR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = True
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = True Then
                        ' Num1 unchecked and Num2 checked: the magnitudes again add, and the
                        ' result is left unchecked.
                        RichTextBox3.Text = SumR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = False
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                        ' Both unchecked: plain subtraction of magnitudes by MinR, with CheckBox3
                        ' checked only when Num2 is larger. Example: 3 minus 8 shows "5" with
                        ' CheckBox3 checked. Equal inputs leave CheckBox3 as it was, for the same
                        ' CompR reason as in addition.
                        RichTextBox3.Text = MinR(RichTextBox1.Text, RichTextBox2.Text)
                        If CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1>num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = False
                        ElseIf CompR(RichTextBox1.Text, RichTextBox2.Text) = "num1<num2" Then
                            CheckBox3.Visible = True
                            CheckBox3.Checked = True
                        End If
                    End If
                    ' -------------------------
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
            All.WorkerSupportsCancellation = True
            All.CancelAsync()
            ' MULTIPLICATION
        ElseIf operation = 3 Then
            ' Multiplication runs the same normalising and checks on both boxes, then calls mulR.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                Dim str5 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le9 As Integer = str5.Length
                If str5.Chars(le9 - 1) = "." Then
                    Dim chars(le9 - 2) As Char
                    For le10 = 1 To le9 - 1
                        chars(le10 - 1) = str5.Chars(le10 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                Dim dotte = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str6 As String = RichTextBox2.Text
                Dim le11 As Integer = str6.Length
                If str6.Chars(le11 - 1) = "." Then
                    Dim chars(le11 - 2) As Char
                    For le12 = 1 To le11 - 1
                        chars(le12 - 1) = str6.Chars(le12 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" And RichTextBox2.Text.Chars(s - 1) <> "." Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------------------------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 Then
                    ' mulR gets the same two strings in all four cases, so the magnitude never
                    ' depends on the boxes. Only CheckBox3 changes: it is checked exactly when one
                    ' of CheckBox1 and CheckBox2 is checked. Example: 2 checked times 3 checked
                    ' shows "6" unchecked, and 2 checked times 3 unchecked shows "6" checked.
                    If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                        RichTextBox3.Text = mulR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = False
                    ElseIf CheckBox1.Checked = True And CheckBox2.Checked = False Then
                        RichTextBox3.Text = mulR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = True
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = True Then
                        RichTextBox3.Text = mulR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = True
                    ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                        RichTextBox3.Text = mulR(RichTextBox1.Text, RichTextBox2.Text)
                        CheckBox3.Visible = True
                        CheckBox3.Checked = False
                    End If
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
            All.WorkerSupportsCancellation = True
            All.CancelAsync()
            ' DIVISION
        ElseIf operation = 4 Then
            ' --------
            If RichTextBox1.Text.Length = 0 Then
                ' Unlike its neighbours, the division branch has no Try. An exception here leaves
                ' DoWork without running the lines at the end that hide Label4 and reset the
                ' cursor, and the BackgroundWorker passes it to RunWorkerCompleted through e.Error
                ' rather than showing the generic message.
                RichTextBox1.Text = "0"
            End If
            Dim str7 As String = RichTextBox1.Text
            '' Remove unwanted "." at the end:
            Dim le12 As Integer = str7.Length
            If str7.Chars(le12 - 1) = "." Then
                Dim chars(le12 - 2) As Char
                For le13 = 1 To le12 - 1
                    chars(le13 - 1) = str7.Chars(le13 - 1)
                Next
                Dim strAngle As String = New String(chars)
                RichTextBox1.Text = strAngle
            End If
            ' Check if there are more than 1 . in Num1textbox
            Dim dotna = 0
            Dim dotte = 0
            For s = 1 To RichTextBox1.Text.Length
                If RichTextBox1.Text.Chars(s - 1) = "." Then
                    dotna = dotna + 1
                End If
                If dotna > 1 Then
                    MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
            For s = 1 To RichTextBox1.Text.Length
                If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                    dotte = dotte + 1
                End If
                If dotte > 0 Then
                    MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            ' -------------***************------------
            If RichTextBox2.Text.Length = 0 Then
                RichTextBox2.Text = "0"
            End If
            '' Remove unwanted "." at the end:
            Dim str8 As String = RichTextBox2.Text
            Dim le14 As Integer = str8.Length
            If str8.Chars(le14 - 1) = "." Then
                Dim chars(le14 - 2) As Char
                For le15 = 1 To le14 - 1
                    chars(le15 - 1) = str8.Chars(le15 - 1)
                Next
                Dim strAngle As String = New String(chars)
                RichTextBox2.Text = strAngle
            End If
            ' Check if there are more than 1 . in Num2textbox
            Dim dotna2 = 0
            Dim dotte2 = 0
            For s = 1 To RichTextBox2.Text.Length
                If RichTextBox2.Text.Chars(s - 1) = "." Then
                    dotna2 = dotna2 + 1
                End If
                If dotna2 > 1 Then
                    MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
            For s = 1 To RichTextBox2.Text.Length
                If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" And RichTextBox2.Text.Chars(s - 1) <> "." Then
                    dotte2 = dotte2 + 1
                End If
                If dotte2 > 0 Then
                    MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next
            ' -----------------
            Dim val1 As Integer = 0
            ' Zero divisors are caught by exact text. Only the string "0" writes "NaN" into
            ' RichTextBox3 and leaves val1 at 0, which blocks divR below. After trimming, "0."
            ' becomes "0" and is caught too, while "00" or "0.0" go on to divR.
            If RichTextBox2.Text = "0" Then
                RichTextBox3.Text = "NaN"
            Else
                val1 = 1
            End If
            ' -------------------------------------------------------------------
            If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 And val1 = 1 Then
                ' val1 joins the four validation flags, so with a zero divisor the "NaN" text
                ' stays as the result and CheckBox3 is not touched. Otherwise the quotient's
                ' magnitude comes from divR whatever the boxes say, and CheckBox3 is checked only
                ' when exactly one input box is checked.
                If CheckBox1.Checked = True And CheckBox2.Checked = True Then
                    RichTextBox3.Text = divR(RichTextBox1.Text, RichTextBox2.Text)
                    CheckBox3.Visible = True
                    CheckBox3.Checked = False
                ElseIf CheckBox1.Checked = True And CheckBox2.Checked = False Then
                    RichTextBox3.Text = divR(RichTextBox1.Text, RichTextBox2.Text)
                    CheckBox3.Visible = True
                    CheckBox3.Checked = True
                ElseIf CheckBox1.Checked = False And CheckBox2.Checked = True Then
                    RichTextBox3.Text = divR(RichTextBox1.Text, RichTextBox2.Text)
                    CheckBox3.Visible = True
                    CheckBox3.Checked = True
                ElseIf CheckBox1.Checked = False And CheckBox2.Checked = False Then
                    RichTextBox3.Text = divR(RichTextBox1.Text, RichTextBox2.Text)
                    CheckBox3.Visible = True
                    CheckBox3.Checked = False
                End If
            End If
            ' Same cancel request as in the other arithmetic branches; it is reached only when
            ' nothing above has thrown.
            All.WorkerSupportsCancellation = True
            All.CancelAsync()
            ' FACTORIAL
        ElseIf operation = 5 Then
            ' Factorial uses Num1 as the number, RichTextBox10 as the value for CheckBox4's
            ' shortcut, and Num2 as a multiplier on the shortcut path. Both input boxes still pass
            ' the usual checks first.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                Dim str8 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le14 As Integer = str8.Length
                If str8.Chars(le14 - 1) = "." Then
                    Dim chars(le14 - 2) As Char
                    For le15 = 1 To le14 - 1
                        chars(le15 - 1) = str8.Chars(le15 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                Dim dotte = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str9 As String = RichTextBox2.Text
                Dim le16 As Integer = str9.Length
                If str9.Chars(le16 - 1) = "." Then
                    Dim chars(le16 - 2) As Char
                    For le17 = 1 To le16 - 1
                        chars(le17 - 1) = str9.Chars(le17 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" And RichTextBox2.Text.Chars(s - 1) <> "." Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' ---------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 Then
                    ' CheckBox4 selects the shortcut path: facR gets RichTextBox10 as its second
                    ' argument, the partial result lands in RichTextBox11, and mulR multiplies it
                    ' by Num2. Without CheckBox4, facR gets "0" as its second argument and writes
                    ' straight to RichTextBox3.
                    If CheckBox4.Checked = True Then
                        ' An empty or zero Num2 would make mulR's product zero, so it is set to
                        ' "1" first. Example: Num1 10, RichTextBox10 5, Num2 empty. Num2 becomes
                        ' "0" during validation and then "1" here; 5 < 10 and 10 is not over 900,
                        ' so RichTextBox11 = facR("10", "5") and RichTextBox3 = mulR("1",
                        ' RichTextBox11).
                        If RichTextBox2.Text = "0" Then
                            RichTextBox2.Text = "1"
                            ' Val reads the leading numeric part of each box, so the shortcut runs
                            ' only when RichTextBox10 is below Num1; an equal or larger value goes
                            ' to the warning in the Else branch. Val returns 0 for text that does
                            ' not start with a number, so an empty RichTextBox10 passes this test
                            ' whenever Num1 is positive.
                            If Val(RichTextBox10.Text) < Val(RichTextBox1.Text) Then
                                ' Values of Num1 above 900 ask for confirmation with OK/Cancel
                                ' before facR is called; 900 itself and below run at once.
                                If Val(RichTextBox1.Text) > 900 Then
                                    Dim result5 = MsgBox("Large numbers calculation takes more than 1 hour. Please wait till calculation completes!", MsgBoxStyle.OkCancel, "Warning")
                                    ' On Cancel in this branch nothing is reset: CheckBox4 stays
                                    ' checked and Num2 keeps the "1" set above. The Cancel
                                    ' branches further down clear both.
                                    If result5 = vbCancel Then
                                    ElseIf result5 = vbOK Then
                                        RichTextBox11.Text = facR(RichTextBox1.Text, RichTextBox10.Text)
                                        RichTextBox3.Text = mulR(RichTextBox2.Text, RichTextBox11.Text)
                                        CheckBox4.Checked = False
                                        ' Each finished or cancelled path below also clears
                                        ' CheckBox4 and sets Num2 back to "0", with the Integer 0
                                        ' converted to "0" on assignment to Text. The shortcut
                                        ' therefore applies to one calculation only and must be
                                        ' turned on again.
                                        RichTextBox2.Text = 0
                                    End If
                                Else
                                    RichTextBox11.Text = facR(RichTextBox1.Text, RichTextBox10.Text)
                                    RichTextBox3.Text = mulR(RichTextBox2.Text, RichTextBox11.Text)
                                    CheckBox4.Checked = False
                                    RichTextBox2.Text = 0
                                End If
                            Else
                                ' RichTextBox10 is not below Num1, so the shortcut cannot apply.
                                ' OK falls back to the plain facR(Num1, "0") call; Cancel only
                                ' resets CheckBox4 and Num2 and writes no result.
                                Dim result = MsgBox("You entered a number larger than 'Num1' in 'I have it!' text box. Do you want to continue without using 'I have it' feature?", MsgBoxStyle.OkCancel, "Warning")
                                If result = vbCancel Then
                                    CheckBox4.Checked = False
                                    RichTextBox2.Text = 0
                                ElseIf result = vbOK Then ' Facto is done automatically which slows down but still helps
                                    RichTextBox3.Text = facR(RichTextBox1.Text, "0")
                                    CheckBox4.Checked = False
                                    RichTextBox2.Text = 0
                                End If
                            End If
                            ' ------------------------------------------------------------
                        Else
                            ' Num2 already holds a non-zero value, so it is used as the multiplier
                            ' exactly as typed. Example: Num1 6, RichTextBox10 4 and Num2 2 give
                            ' RichTextBox3 = mulR("2", facR("6", "4")).
                            If Val(RichTextBox10.Text) < Val(RichTextBox1.Text) Then
                                If Val(RichTextBox1.Text) > 900 Then
                                    Dim result = MsgBox("Large numbers calculation takes more than 1 hour. Please wait till calculation completes!", MsgBoxStyle.OkCancel, "Warning")
                                    If result = vbCancel Then
                                        CheckBox4.Checked = False
                                        RichTextBox2.Text = 0
                                    ElseIf result = vbOK Then
                                        RichTextBox11.Text = facR(RichTextBox1.Text, RichTextBox10.Text)
                                        RichTextBox3.Text = mulR(RichTextBox2.Text, RichTextBox11.Text)
                                        CheckBox4.Checked = False
                                        RichTextBox2.Text = 0
                                    End If
                                Else
                                    RichTextBox11.Text = facR(RichTextBox1.Text, RichTextBox10.Text)
                                    RichTextBox3.Text = mulR(RichTextBox2.Text, RichTextBox11.Text)
                                    CheckBox4.Checked = False
                                    RichTextBox2.Text = 0
                                End If
                            Else
                                Dim result = MsgBox("You entered a number larger than 'Num1' in 'I have it' text box. Do you want to continue without 'I have it' feature?", MsgBoxStyle.OkCancel, "Warning")
                                If result = vbCancel Then
                                    CheckBox4.Checked = False
                                    RichTextBox2.Text = 0
                                ElseIf result = vbOK Then
                                    RichTextBox3.Text = facR(RichTextBox1.Text, "0")
                                    CheckBox4.Checked = False
                                    RichTextBox2.Text = 0
                                End If
                            End If
                        End If
                    Else
                        ' Without CheckBox4, Num2 plays no part in the result and is only reset to
                        ' "0" afterwards; the 900 threshold prompt still applies.
                        If Val(RichTextBox1.Text) > 900 Then
                            Dim result = MsgBox("Large numbers calculation takes more than 1 hour. Please wait till calculation completes!", MsgBoxStyle.OkCancel, "Warning")
                            If result = vbCancel Then
                                CheckBox4.Checked = False
                                RichTextBox2.Text = 0
                            ElseIf result = vbOK Then
                                RichTextBox3.Text = facR(RichTextBox1.Text, "0")
                                CheckBox4.Checked = False
                                RichTextBox2.Text = 0
                            End If
                        Else
                            RichTextBox3.Text = facR(RichTextBox1.Text, "0")
                            CheckBox4.Checked = False
                            RichTextBox2.Text = 0
                        End If
                    End If
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
            All.WorkerSupportsCancellation = True
            All.CancelAsync()
            ' SQRT
        ElseIf operation = 6 Then
            ' Square root reads only Num1. Num2 is still normalised and validated, and an invalid
            ' Num2 blocks the result even though it is never passed on. This branch sets no sign
            ' box and sends no cancel request of its own; the one at the end of the method covers
            ' it.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                Dim str9 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le16 As Integer = str9.Length
                If str9.Chars(le16 - 1) = "." Then
                    Dim chars(le16 - 2) As Char
                    For le17 = 1 To le16 - 1
                        chars(le17 - 1) = str9.Chars(le17 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna3 = 0
                Dim dotte3 = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna3 = dotna3 + 1
                    End If
                    If dotna3 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte3 = dotte3 + 1
                    End If
                    If dotte3 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str10 As String = RichTextBox2.Text
                Dim le18 As Integer = str10.Length
                If str10.Chars(le18 - 1) = "." Then
                    Dim chars(le18 - 2) As Char
                    For le19 = 1 To le18 - 1
                        chars(le19 - 1) = str10.Chars(le19 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna4 = 0
                Dim dotte4 = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna4 = dotna4 + 1
                    End If
                    If dotna4 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" And RichTextBox2.Text.Chars(s - 1) <> "." Then
                        dotte4 = dotte4 + 1
                    End If
                    If dotte4 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' ----------------------------------------------------
                ' -------------------------------------------------------------------
                If dotna3 <= 1 And dotte3 = 0 And dotna4 <= 1 And dotte4 = 0 Then
                    ' sqrtR receives Num1 and the fixed value 5. CheckBox1 is not consulted, so
                    ' any sign flag is ignored here, and CheckBox3 keeps whatever state an earlier
                    ' operation left.
                    RichTextBox3.Text = sqrtR(RichTextBox1.Text, 5)
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
            ' XN
        ElseIf operation = 7 Then
            ' Branch commented XN. Num1 may hold one decimal point, but Num2 must be whole digits,
            ' as the stricter character check below enforces.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                Dim str10 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le17 As Integer = str10.Length
                If str10.Chars(le17 - 1) = "." Then
                    Dim chars(le17 - 2) As Char
                    For le18 = 1 To le17 - 1
                        chars(le18 - 1) = str10.Chars(le18 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                Dim dotte = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str11 As String = RichTextBox2.Text
                Dim le19 As Integer = str11.Length
                If str11.Chars(le19 - 1) = "." Then
                    Dim chars(le19 - 2) As Char
                    For le20 = 1 To le19 - 1
                        chars(le20 - 1) = str11.Chars(le20 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    ' "." is not in the allowed set for Num2 here, so any dot now fails this test.
                    ' Example: "2.5" passes the dot count with one dot but fails here at index 1,
                    ' and xnR is not called. A trailing dot such as "3." is already trimmed to "3"
                    ' and passes.
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------------------------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 Then
                    ' -------------------------
                    RichTextBox3.Text = xnR(RichTextBox1.Text, RichTextBox2.Text)
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
        ElseIf operation = 8 Then

            ' This branch calls sqnR1 with Num1, a one-character Num2 and the fixed value 2. Num2
            ' follows the same digits-only rule as the XN branch, plus a length rule.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                Dim str11 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le18 As Integer = str11.Length
                If str11.Chars(le18 - 1) = "." Then
                    Dim chars(le18 - 2) As Char
                    For le19 = 1 To le18 - 1
                        chars(le19 - 1) = str11.Chars(le19 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                Dim dotte = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" And RichTextBox1.Text.Chars(s - 1) <> "." Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str12 As String = RichTextBox2.Text
                Dim le20 As Integer = str12.Length
                If str12.Chars(le20 - 1) = "." Then
                    Dim chars(le20 - 2) As Char
                    For le21 = 1 To le20 - 1
                        chars(le21 - 1) = str12.Chars(le21 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                ' againsqrt stays 0 unless Num2 has exactly one character; it joins the validation
                ' flags in the guard before sqnR1.
                Dim againsqrt = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Length is checked separately from the character checks, so "12" raises this
                ' message and "1.5" can raise both the character message and this one. A single
                ' "0", including one substituted for an empty box, has length 1 and passes despite
                ' the 1-9 wording.
                If RichTextBox2.Text.Length > 1 Then
                    againsqrt = 0
                    MessageBox.Show("Please enter a number between 1-9 in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    againsqrt = 1
                End If
                ' -------------------------------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 And againsqrt = 1 Then
                    ' -------------------------

                    RichTextBox3.Text = sqnR1(RichTextBox1.Text, RichTextBox2.Text, 2)

                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
            ' UPDATE
        ElseIf operation = 9 Then

            ' Update branch: fetches UPD.txt into the application folder. When a local copy
            ' exists, its second line (index 1) is read as the source address, the copy is
            ' deleted, and the file is downloaded from that address to the same path; otherwise a
            ' fixed address is used. Any failure, from a short file to a network error, is dropped
            ' by the empty Catch with no message and no result text.
            Try
                Dim systemPath = My.Application.Info.DirectoryPath
                systemPath &= "\UPD.txt"
                If System.IO.File.Exists(systemPath) Then
                    ' ReadAllLines has to run before Delete removes the file. If the file has
                    ' fewer than two lines, lines(1) throws before Delete, so the old file stays
                    ' in place.
                    Dim lines() As String = System.IO.File.ReadAllLines(systemPath)
                    Dim s As String
                    s = lines(1)
                    ' My.Computer.Network.DownloadFile does not overwrite an existing file in this
                    ' overload, so the delete must come before the download to the same path.
                    System.IO.File.Delete(systemPath)
                    My.Computer.Network.DownloadFile(s, systemPath)
                Else
                    Dim s As String = "http://update-host.example/UPD.txt"
                    My.Computer.Network.DownloadFile(s, systemPath)
                End If
            Catch ex5 As Exception
            End Try

        ElseIf operation = 10 Then
            ' ModR branch. Both Num1 and Num2 must be plain digits, so neither may carry a decimal
            ' point, even though the trailing-dot trim still runs first.
            Try
                If RichTextBox1.Text.Length = 0 Then
                    RichTextBox1.Text = "0"
                End If
                Dim str14 As String = RichTextBox1.Text
                '' Remove unwanted "." at the end:
                Dim le20 As Integer = str14.Length
                If str14.Chars(le20 - 1) = "." Then
                    Dim chars(le20 - 2) As Char
                    For le21 = 1 To le20 - 1
                        chars(le21 - 1) = str14.Chars(le21 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox1.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num1textbox
                Dim dotna = 0
                Dim dotte = 0
                For s = 1 To RichTextBox1.Text.Length
                    If RichTextBox1.Text.Chars(s - 1) = "." Then
                        dotna = dotna + 1
                    End If
                    If dotna > 1 Then
                        MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num1 textbox
                For s = 1 To RichTextBox1.Text.Length
                    ' Num1's allowed set here also leaves out ".", so "7.5" fails even though the
                    ' dot count above lets one dot through; "7." is trimmed to "7" first and
                    ' passes.
                    If RichTextBox1.Text.Chars(s - 1) <> "0" And RichTextBox1.Text.Chars(s - 1) <> "1" And RichTextBox1.Text.Chars(s - 1) <> "2" And RichTextBox1.Text.Chars(s - 1) <> "3" And RichTextBox1.Text.Chars(s - 1) <> "4" And RichTextBox1.Text.Chars(s - 1) <> "5" And RichTextBox1.Text.Chars(s - 1) <> "6" And RichTextBox1.Text.Chars(s - 1) <> "7" And RichTextBox1.Text.Chars(s - 1) <> "8" And RichTextBox1.Text.Chars(s - 1) <> "9" Then
                        dotte = dotte + 1
                    End If
                    If dotte > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------***************------------
                If RichTextBox2.Text.Length = 0 Then
                    RichTextBox2.Text = "0"
                End If
                '' Remove unwanted "." at the end:
                Dim str15 As String = RichTextBox2.Text
                Dim le22 As Integer = str15.Length
                If str15.Chars(le22 - 1) = "." Then
                    Dim chars(le22 - 2) As Char
                    For le23 = 1 To le22 - 1
                        chars(le23 - 1) = str15.Chars(le23 - 1)
                    Next
                    Dim strAngle As String = New String(chars)
                    RichTextBox2.Text = strAngle
                End If
                ' Check if there are more than 1 . in Num2textbox
                Dim dotna2 = 0
                Dim dotte2 = 0
                Dim dotst3 As Integer = 0
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) = "." Then
                        dotna2 = dotna2 + 1
                    End If
                    If dotna2 > 1 Then
                        MessageBox.Show("There are more than one <.> in Num2 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' Check if there are any other characters than 0 1 2 3 4 5 6 7 8 9 in Num2 textbox
                For s = 1 To RichTextBox2.Text.Length
                    If RichTextBox2.Text.Chars(s - 1) <> "0" And RichTextBox2.Text.Chars(s - 1) <> "1" And RichTextBox2.Text.Chars(s - 1) <> "2" And RichTextBox2.Text.Chars(s - 1) <> "3" And RichTextBox2.Text.Chars(s - 1) <> "4" And RichTextBox2.Text.Chars(s - 1) <> "5" And RichTextBox2.Text.Chars(s - 1) <> "6" And RichTextBox2.Text.Chars(s - 1) <> "7" And RichTextBox2.Text.Chars(s - 1) <> "8" And RichTextBox2.Text.Chars(s - 1) <> "9" Then
                        dotte2 = dotte2 + 1
                    End If
                    If dotte2 > 0 Then
                        MessageBox.Show("Please use valid characters<0123456789> in Num2 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If
                Next
                ' -------------------------------------------------------------------
                If dotna <= 1 And dotte = 0 And dotna2 <= 1 And dotte2 = 0 Then
                    ' ModR receives both strings only when all four flags pass. No sign box is
                    ' read or set in this branch.
                    RichTextBox3.Text = ModR(RichTextBox1.Text, RichTextBox2.Text)
                End If
            Catch ex5 As Exception
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
        End If
        ' These lines run after every branch that completes without an uncaught exception,
        ' including operation 9 and values no branch handles, so the loading label and cursor set
        ' at the top are undone on that path. This final cancel request is issued even when a
        ' branch already made one; a second CancelAsync only sets the same flag again.
        Me.Label4.Visible = False
        Me.Cursor = Cursors.Default
        All.WorkerSupportsCancellation = True
        All.CancelAsync()
    End Sub
End Class
