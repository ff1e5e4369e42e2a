Imports System.Threading

''' <summary>
''' Each test drives the shared default Form1 through buttons, menus and boxes, starting from the
''' reset state that Ui.Start gives.
''' </summary>
Public Class MainWindowTests
    ''' <summary>Types two numbers and their signs, clicks the button and reads the signed answer.</summary>
    Private Shared Function Calc(f As EVDAZA.Form1, b As Button, n1 As String, n2 As String, Optional neg1 As Boolean = False, Optional neg2 As Boolean = False) As String
        ' Signs are kept apart from digits. CheckBox1 and CheckBox2 mark Num1 and Num2 negative,
        ' and CheckBox3 carries the answer's sign, so CheckBox3 on with 8 in the box returns "-8".
        f.RichTextBox1.Text = n1
        f.RichTextBox2.Text = n2
        f.CheckBox1.Checked = neg1
        f.CheckBox2.Checked = neg2
        ' Ui.Click waits until the button is enabled again and All is idle, so RichTextBox3 and
        ' CheckBox3 are final when read.
        Ui.Click(f, b)
        Return If(f.CheckBox3.Checked, "-", "") & f.RichTextBox3.Text
    End Function

    <Fact>
    Public Sub FourOperationsFollowTheSignBoxes()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Assert.Equal("8", Calc(f, f.Button1, "5", "3"))
                   Assert.True(f.CheckBox3.Visible)
                   ' CheckBox3 belongs to this test thread, so the sign that the finished job left
                   ' there is read without Invoke.
                   Assert.False(f.CheckBox3.InvokeRequired)
                   ' For addition, equal signs add the magnitudes and keep the sign: -5 + -3 = -8.
                   ' Differing signs subtract the smaller magnitude and take the larger one's
                   ' sign: -5 + 3 = -2, -3 + 5 = 2.
                   Assert.Equal("-8", Calc(f, f.Button1, "5", "3", True, True))
                   Assert.Equal("-2", Calc(f, f.Button1, "5", "3", True, False))
                   Assert.Equal("2", Calc(f, f.Button1, "3", "5", True, False))
                   Assert.Equal("-2", Calc(f, f.Button1, "3", "5", False, True))
                   Assert.Equal("2", Calc(f, f.Button1, "5", "3", False, True))
                   ' Button2 subtracts: 3 - 5 = -2, -5 - 3 = -8, 5 - (-3) = 8, -5 - (-3) = -2 and
                   ' -3 - (-5) = 2.
                   Assert.Equal("-2", Calc(f, f.Button2, "3", "5"))
                   Assert.Equal("2", Calc(f, f.Button2, "5", "3"))
                   Assert.Equal("-8", Calc(f, f.Button2, "5", "3", True, False))
                   Assert.Equal("8", Calc(f, f.Button2, "5", "3", False, True))
                   Assert.Equal("-2", Calc(f, f.Button2, "5", "3", True, True))
                   Assert.Equal("2", Calc(f, f.Button2, "3", "5", True, True))
                   ' Button3 multiplies, and the product is negative only when exactly one sign
                   ' box is checked.
                   Assert.Equal("12", Calc(f, f.Button3, "4", "3", True, True))
                   Assert.Equal("-12", Calc(f, f.Button3, "4", "3", True, False))
                   Assert.Equal("-12", Calc(f, f.Button3, "4", "3", False, True))
                   ' ".6" without a leading zero is read as 0.6, so 2.5 × 0.6 gives 1.5.
                   Assert.Equal("1.5", Calc(f, f.Button3, "2.5", ".6"))
                   ' Button4 divides under the same sign rule as multiplication. Dividing 7 by 0
                   ' is expected to put the text NaN in the answer box.
                   Assert.Equal("3.5", Calc(f, f.Button4, "7", "2", True, True))
                   Assert.Equal("-3.5", Calc(f, f.Button4, "7", "2", True, False))
                   Assert.Equal("-3.5", Calc(f, f.Button4, "7", "2", False, True))
                   Assert.Equal("3.5", Calc(f, f.Button4, "7", "2"))
                   Assert.Equal("NaN", Calc(f, f.Button4, "7", "0"))
                   ' The routines behind the buttons keep a zero result's digit and read a
                   ' divisor's zero ahead of the separator.
                   Dim digits = Function(o As Object) New String(DirectCast(o, Char())).TrimEnd(Chr(0))
                   Assert.Equal("0", digits(f.SumR("0", "0")))
                   Assert.Equal("0", digits(f.mulR("0", "5")))
                   ' The expected result is 1 / 0.5 = 2, showing that the zero before the
                   ' separator in the divisor is read correctly.
                   Assert.Equal("2", CStr(f.divR("1", "0.5")))
               End Sub)
    End Sub

    <Fact>
    Public Sub FactorialPlainAndFromAKnownFactorial()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' Button5 gives the factorial of Num1: 10! = 3628800.
                   Assert.Equal("3628800", Calc(f, f.Button5, "10", "0"))
                   ' With CheckBox4 on, the job starts from a known factorial: RichTextBox10 holds
                   ' its base 5 and Num2 its value 120 = 5!. So 7! = 120 × 6 × 7 = 5040.
                   f.CheckBox4.Checked = True
                   f.RichTextBox10.Text = "5"
                   Assert.Equal("5040", Calc(f, f.Button5, "7", "120"))
                   ' After such a run, CheckBox4 is cleared and Num2 goes back to 0.
                   Assert.False(f.CheckBox4.Checked)
                   Assert.Equal("0", f.RichTextBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FactorialOver900AsksFirst()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' The answer box is preset to 9 to show that a cancelled job leaves it
                   ' unchanged.
                   f.RichTextBox3.Text = "9"
                   f.RichTextBox1.Text = "901"
                   ' A Num1 above 900 brings up a warning first, and Cancel stops the job before
                   ' any result is written.
                   Assert.Contains("more than 1 hour", Ui.ClickAndAnswer(f, f.Button5, "Cancel"))
                   Assert.Equal("9", f.RichTextBox3.Text)
                   f.CheckBox4.Checked = True
                   ' The known factorial is given as 1 at base 900, so after OK the job multiplies
                   ' 1 by 901 alone and the answer is 901. The warning still appears because Num1
                   ' exceeds 900.
                   f.RichTextBox10.Text = "900"
                   f.RichTextBox2.Text = "1"
                   Assert.Contains("more than 1 hour", Ui.ClickAndAnswer(f, f.Button5, "OK"))
                   Assert.Equal("901", f.RichTextBox3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RootsPowerAndRemainder()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' Button6 is expected to give 12 from 144, Button24 1024 from 2 and 10,
                   ' Button25 3 from 27 and 3, and Button31 the remainder 17 mod 5 = 2.
                   Assert.Equal("12", Calc(f, f.Button6, "144", "0"))
                   Assert.Equal("1024", Calc(f, f.Button24, "2", "10"))
                   Assert.Equal("3", Calc(f, f.Button25, "27", "3"))
                   Assert.Equal("2", Calc(f, f.Button31, "17", "5"))
                   ' sqnR0 gives an approximate value, so a range around 4 is checked, not an
                   ' exact text.
                   Assert.InRange(Val(f.sqnR0("16", 2)), 3.99, 4.01)
                   f.RichTextBox2.Text = "12"
                   ' A Num2 of 12 is outside 1–9 and is refused. The 2 left in RichTextBox3 is the
                   ' remainder from the previous step.
                   Assert.Contains("between 1-9", Ui.ClickAndAnswer(f, f.Button25, "OK"))
                   Assert.Equal("2", f.RichTextBox3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub InputMistakesAreRefusedAndTheAnswerStays()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.RichTextBox3.Text = "7"
                   ' A letter is refused before any computation, and the earlier answer 7 remains.
                   f.RichTextBox1.Text = "1a"
                   Assert.Contains("valid characters", Ui.ClickAndAnswer(f, f.Button1, "OK"))
                   Assert.Equal("7", f.RichTextBox3.Text)
                   ' Two separators in Num1 are refused with a message that names Num1.
                   f.RichTextBox1.Text = "1.2.3"
                   Assert.Contains("more than one <.> in Num1", Ui.ClickAndAnswer(f, f.Button1, "OK"))
                   Assert.Equal("7", f.RichTextBox3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CompareCountAndClear()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.RichTextBox1.Text = "12.5"
                   f.RichTextBox2.Text = "3"
                   ' Button7 writes the comparison as text. Button11 counts characters, separator
                   ' included, so "12.5" counts 4 and "3" counts 1.
                   f.Button7.PerformClick()
                   Assert.Equal("num1>num2", f.RichTextBox3.Text)
                   f.Button11.PerformClick()
                   Assert.Equal("Count Num1=4  ;  Count Num2=1", f.RichTextBox3.Text)
                   ' Button9 puts 0 back into all three boxes.
                   f.Button9.PerformClick()
                   Assert.Equal({"0", "0", "0"}, {f.RichTextBox1.Text, f.RichTextBox2.Text, f.RichTextBox3.Text})
               End Sub)
    End Sub

    ''' <summary>Types at the caret, a character at a time, as the keyboard does.</summary>
    Private Shared Sub Type(box As RichTextBox, keys As String)
        ' Each character replaces the current selection, so the box's handlers see one change per
        ' key, as with real typing.
        For Each key In keys
            box.SelectedText = key
        Next
    End Sub

    <Fact>
    Public Sub TypingOverADroppedZeroKeepsTheOrder()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' The caret is placed after the initial 0. Typing 12.5 there must drop that 0
                   ' and keep the digits in the order typed.
                   f.RichTextBox1.SelectionStart = 1
                   Type(f.RichTextBox1, "12.5")
                   f.RichTextBox2.SelectAll()
                   ' Typing 0.5 over the selected 0 is expected to leave ".5", without the zero
                   ' before the separator.
                   Type(f.RichTextBox2, "0.5")
                   Assert.Equal({"12.5", ".5"}, {f.RichTextBox1.Text, f.RichTextBox2.Text})
                   f.RichTextBox2.SelectAll()
                   ' The box is emptied first; typing 7 afterwards must give "7" alone.
                   f.RichTextBox2.SelectedText = ""
                   Type(f.RichTextBox2, "7")
                   Assert.Equal("7", f.RichTextBox2.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub KeypadWritesIntoTheBoxLastClicked()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' The keypad writes into the box last clicked, which Ui.ClickBox sets by
                   ' raising mouse events.
                   Ui.ClickBox(f.RichTextBox2)
                   ' The keys give 1 through 9, 0, the separator, 1 and 0 again, then Button26.
                   ' The text expected afterwards ends at ".1".
                   For Each b In {f.Button14, f.Button15, f.Button13, f.Button17, f.Button18, f.Button19, f.Button22, f.Button21, f.Button20, f.Button23, f.Button27, f.Button14, f.Button23, f.Button26}
                       b.PerformClick()
                   Next
                   Assert.Equal("1234567890.1", f.RichTextBox2.Text)
                   Assert.Equal("0", f.RichTextBox1.Text)
                   Ui.ClickBox(f.RichTextBox1)
                   ' With Num1 at 0, the separator followed by 5 gives ".5", as when typing.
                   f.Button27.PerformClick()
                   f.Button18.PerformClick()
                   Assert.Equal(".5", f.RichTextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ConstantsGoIntoTheBoxLastClicked()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Ui.ClickBox(f.RichTextBox3)
                   ' Each constant button is paired with the leading digits of its value.
                   ' StartsWith lets the box show more digits than listed.
                   Dim expected = {(f.Button16, "3.14159265358979"), (f.Button28, "2.71828182845904"), (f.Button8, "0.0000000000667384"),
                                   (f.Button10, "0.000000000000000000000000000000000662606957"), (f.Button29, "299792458"), (f.Button30, "0.000000000000000000160217733")}
                   For Each c In expected
                       c.Item1.PerformClick()
                       Assert.StartsWith(c.Item2, f.RichTextBox3.Text)
                   Next
                   ' Num1 keeps its 0, showing that the constants went only to RichTextBox3.
                   Assert.Equal("0", f.RichTextBox1.Text)
               End Sub)
    End Sub

    ''' <summary>Picks a category and two units as a user does, clicking each list first.</summary>
    Private Shared Function Convert(f As EVDAZA.Form1, category As String, from As String, [to] As String, value As String, Optional negative As Boolean = False) As String
        ' The category is chosen first. OnClick is then raised by reflection on each unit list
        ' before its item is picked, as a user clicks the list before choosing.
        f.RichTextBox1.Text = value
        f.CheckBox1.Checked = negative
        f.ComboBox1.SelectedItem = category
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.ComboBox2, {EventArgs.Empty})
        f.ComboBox2.SelectedItem = from
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.ComboBox3, {EventArgs.Empty})
        f.ComboBox3.SelectedItem = [to]
        f.Button32.PerformClick()
        Return If(f.CheckBox3.Checked, "-", "") & f.RichTextBox3.Text
    End Function

    <Fact>
    Public Sub ConvertsInEachCategory()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' -40 °C is -40 °F, with the sign passing in through CheckBox1 and out through
                   ' CheckBox3. For 25 °C: 25 × 9/5 + 32 = 77.
                   Assert.Equal("-40", Convert(f, "Temperature", "Celsius", "Fahrenheit", "40", True))
                   Assert.Equal("77", Convert(f, "Temperature", "Celsius", "Fahrenheit", "25"))
                   Assert.Equal("5000", Convert(f, "Length", "Kilometer", "Meter", "5"))
                   Assert.Equal("2000", Convert(f, "Mass", "Kilogram", "Gram", "2"))
                   ' 10 km/h = 10000 m / 3600 s = 2.7777… m/s, expected rounded to five decimals.
                   Assert.Equal("2.77778", Convert(f, "Speed", "Km/hour", "Meters/sec", "10"))
                   Assert.Equal("3000", Convert(f, "Volume", "Liter", "Milliliter", "3"))
                   Assert.Equal("20000", Convert(f, "Area", "Hectare", "Square meter", "2"))
                   Assert.Equal("120", Convert(f, "Time", "Hour", "Minute", "2"))
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyCutPasteAndMoveTheAnswer()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   f.RichTextBox1.Text = "123"
                   Ui.ClickBox(f.RichTextBox1)
                   ' Copy and paste act on the box last clicked, so RichTextBox1's 123 reaches
                   ' RichTextBox2.
                   f.CopyToolStripMenuItem.PerformClick()
                   Ui.ClickBox(f.RichTextBox2)
                   f.PasteToolStripMenuItem1.PerformClick()
                   Assert.Equal("123", f.RichTextBox2.Text)
                   f.RichTextBox2.Text = "45"
                   ' Cutting from RichTextBox2 leaves 0, not an empty box. The 45 then pastes into
                   ' RichTextBox3 through PasteToolStripMenuItem2.
                   f.CutToolStripMenuItem1.PerformClick()
                   Assert.Equal("0", f.RichTextBox2.Text)
                   Ui.ClickBox(f.RichTextBox3)
                   f.PasteToolStripMenuItem2.PerformClick()
                   Assert.Equal("45", f.RichTextBox3.Text)
                   f.RichTextBox1.Text = "678"
                   Ui.ClickBox(f.RichTextBox1)
                   ' After the cut, RichTextBox1 shows 0. A paste of 0 into RichTextBox2 follows,
                   ' so the second copy took that 0 in place of 678.
                   f.CutToolStripMenuItem.PerformClick()
                   Assert.Equal("0", f.RichTextBox1.Text)
                   f.CopyToolStripMenuItem1.PerformClick()
                   Ui.ClickBox(f.RichTextBox2)
                   f.PasteToolStripMenuItem2.PerformClick()
                   Assert.Equal("0", f.RichTextBox2.Text)
                   ' 3 - 5 leaves 2 with CheckBox3 on. Moving the answer to Num1 carries both the
                   ' 2 and the sign into CheckBox1.
                   Assert.Equal("-2", Calc(f, f.Button2, "3", "5"))
                   f.MoveAnsToNum1ToolStripMenuItem.PerformClick()
                   Assert.Equal(("2", True), (f.RichTextBox1.Text, f.CheckBox1.Checked))
                   Assert.Equal("2", Calc(f, f.Button2, "5", "3"))
                   ' A positive answer moved to Num2 leaves CheckBox2 cleared.
                   f.MoveAnsToNum2ToolStripMenuItem.PerformClick()
                   Assert.Equal(("2", False), (f.RichTextBox2.Text, f.CheckBox2.Checked))
               End Sub)
    End Sub

    <Fact>
    Public Sub FontAndColoursAreAppliedSavedAndLoadedAgain()
        ' Settings are reset in Finally so the chosen font and colours do not carry into other
        ' tests.
        Try
            Ui.Run(Sub()
                       Dim f = Ui.Start()
                       ' The choices are preset on FontDialog1 and ColorDialog1, and the watcher
                       ' closes each dialog with OK so they are applied.
                       f.FontDialog1.Font = New Font(FontFamily.GenericSerif, 14)
                       f.FontDialog1.Color = Color.Blue
                       Dim shown = Ui.Answer("OK")
                       f.FontsToolStripMenuItem.PerformClick()
                       shown.Wait()
                       ' Fonts sets the size on the number boxes and the colour on their text, as
                       ' RichTextBox1 and RichTextBox3 show.
                       Assert.Equal(14, f.RichTextBox1.Font.Size)
                       Assert.Equal(Color.Blue.ToArgb(), f.RichTextBox3.ForeColor.ToArgb())
                       f.ColorDialog1.Color = Color.Red
                       shown = Ui.Answer("OK")
                       f.TitlesToolStripMenuItem.PerformClick()
                       shown.Wait()
                       ' Titles colours Label1's text, and Background colours the form itself.
                       Assert.Equal(Color.Red.ToArgb(), f.Label1.ForeColor.ToArgb())
                       f.ColorDialog1.Color = Color.Yellow
                       shown = Ui.Answer("OK")
                       f.BackgroundToolStripMenuItem1.PerformClick()
                       shown.Wait()
                       Assert.Equal(Color.Yellow.ToArgb(), f.BackColor.ToArgb())
                   End Sub)
            ' Reload discards the in-memory settings and reads the saved ones, so the new form
            ' below shows only what was stored.
            EVDAZA.My.MySettings.Default.Reload()
            Ui.Run(Sub()
                       ' A new Form1, not the default instance, so its look comes from the loaded
                       ' settings. It is hidden afterwards, leaving the default instance for other
                       ' tests.
                       Dim f = Ui.NewStart()
                       Assert.Equal(14, f.RichTextBox2.Font.Size)
                       Assert.Equal(Color.Blue.ToArgb(), f.RichTextBox2.ForeColor.ToArgb())
                       Assert.Equal(Color.Red.ToArgb(), f.CheckBox1.ForeColor.ToArgb())
                       Assert.Equal(Color.Yellow.ToArgb(), f.Label2.BackColor.ToArgb())
                       f.Hide()
                   End Sub)
        Finally
            EVDAZA.My.MySettings.Default.Reset()
        End Try
    End Sub
End Class
