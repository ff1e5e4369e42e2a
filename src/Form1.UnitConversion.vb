Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the convert click. It reads the number from RichTextBox1, the category from
    ''' ComboBox1 and the units from ComboBox2 and ComboBox3, and writes the result into
    ''' RichTextBox3. For temperatures the input sign comes from CheckBox1 and the output sign goes
    ''' to CheckBox3. The number text itself never holds a minus sign.
    ''' </summary>
    Private Sub Button32_Click(sender As System.Object, e As System.EventArgs) Handles Button32.Click

        ' An empty box is written back as "0", so the user sees the replacement. It also keeps the
        ' Chars(inputLength - 1) lookup below from being asked for index −1.
        If RichTextBox1.Text.Length = 0 Then

            RichTextBox1.Text = "0"

        End If

        ' inputLength is at least 1 here because of the replacement above.
        Dim RichtxtboxInput As String = RichTextBox1.Text
        ' inputLength is read once, before any trailing "." is stripped. The two scans further
        ' down read RichTextBox1.Text.Length again, so they see the shortened text and not this
        ' count.
        Dim inputLength As Integer = RichtxtboxInput.Length

        ' Only a trailing "." is handled here. A leading one, as in ".5", is left in place and
        ' passes the checks below.
        If RichtxtboxInput.Chars(inputLength - 1) = "." Then


            ' VB array sizes give the upper bound, so New Char(inputLength - 2) holds inputLength
            ' − 1 characters, which is everything but the last. For "12." the length is 3, the
            ' array has indexes 0 and 1, and the result is "12". A lone "." gives New Char(-1), a
            ' zero-length array, so the box is left empty.
            Dim TempChar As Char() = New Char(inputLength - 2) {}

            ' loop1 starts at 1, so loop1 - 1 is the zero-based index used for both the array and
            ' Chars. The final character, the ".", is never copied.
            For loop1 As Integer = 1 To inputLength - 1

                TempChar(loop1 - 1) = RichtxtboxInput.Chars(loop1 - 1)


            Next

            ' The trimmed text goes back into RichTextBox1 itself, so the user sees the "."
            ' disappear and every later read in this method uses the trimmed text. RichtxtboxInput
            ' still holds the old text but is not read again.
            RichTextBox1.Text = New String(TempChar)


        End If

        ' Both counters start at 0 on every click, so nothing from an earlier click can carry over
        ' into the gate further down.
        Dim DecimalCount1 As Integer = 0
        Dim ErrorCount1 As Integer = 0

        ' Chars is zero-based, hence loop2 - 1. For "3.14" the scan ends with DecimalCount1 = 1,
        ' and for "3.1.4" it stops at the second "." with a count of 2.
        For loop2 As Integer = 1 To RichTextBox1.Text.Length

            If RichTextBox1.Text.Chars(loop2 - 1) = "." Then
                DecimalCount1 = DecimalCount1 + 1
            End If

            ' Exit For stops at the second ".", so DecimalCount1 never goes past 2 and the message
            ' appears once. The character check below still runs, so "1.2.x" produces both
            ' messages.
            If DecimalCount1 > 1 Then

                ' The message box is modal, so the method waits until it is closed. Afterwards the
                ' character scan and the gate still run, and the gate rejects the input because
                ' DecimalCount1 is 2.
                MessageBox.Show("There are more than one <.> in Num1 TextBox.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit For

            End If
        Next

        ' VB's And evaluates every comparison, so all eleven tests run for each character. A
        ' character counts as bad only when it differs from all eleven. For "4a" the scan passes
        ' "4" and stops at "a".
        For loop3 As Integer = 1 To RichTextBox1.Text.Length

            ' Only the digits 0–9 and "." pass. A minus sign, a comma, a space or an exponent such
            ' as "1e5" counts as an error. Negative temperatures are entered with CheckBox1, and
            ' "." is the decimal mark whatever the system culture.
            If RichTextBox1.Text.Chars(loop3 - 1) <> "0" And RichTextBox1.Text.Chars(loop3 - 1) <> "1" And RichTextBox1.Text.Chars(loop3 - 1) <> "2" And RichTextBox1.Text.Chars(loop3 - 1) <> "3" And RichTextBox1.Text.Chars(loop3 - 1) <> "4" And RichTextBox1.Text.Chars(loop3 - 1) <> "5" And RichTextBox1.Text.Chars(loop3 - 1) <> "6" And RichTextBox1.Text.Chars(loop3 - 1) <> "7" And RichTextBox1.Text.Chars(loop3 - 1) <> "8" And RichTextBox1.Text.Chars(loop3 - 1) <> "9" And RichTextBox1.Text.Chars(loop3 - 1) <> "." Then


                ' ErrorCount1 drives two things: the message test just below and the gate that
                ' decides whether anything is converted.
                ErrorCount1 = ErrorCount1 + 1

            End If

            ' This test sits inside the loop, so the first bad character ends the scan.
            ' ErrorCount1 is at most 1 and the message shows once.
            If ErrorCount1 > 0 Then

                ' No result is produced after this message. RichTextBox1 keeps the user's text,
                ' apart from a trailing "." already trimmed above, so it can be corrected and
                ' clicked again.
                MessageBox.Show("Please use valid characters<0123456789> or <.> in Num1 Text box.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit For

            End If
        Next

        ' sameCategory is an Integer used as a 1-or-0 flag. fromCategory and toCategory are read
        ' here but not set in this method. Their equality is the third condition of the gate.
        Dim sameCategory As Integer = 0

        If (fromCategory = toCategory) Then

            sameCategory = 1

        Else

            sameCategory = 0

        End If

        ' All three conditions must hold for anything to be converted. When the gate fails,
        ' RichTextBox3 keeps what it showed before, and no message is shown for the fromCategory check.
        If DecimalCount1 <= 1 And ErrorCount1 = 0 And sameCategory = 1 Then

            ' From here on, values are handled as text. Every arithmetic step goes through mulR,
            ' SumR, MinR or CompR, which are passed strings and whose results are stored as text.
            Dim finalconv_val As String = RichTextBox1.Text
            ' Category and unit names are matched by exact, case-sensitive text. Every literal
            ' below must stay equal to the ComboBox items. Renaming an item without editing its
            ' branch makes that branch unreachable.
            Dim finalconv_typ As String = ComboBox1.Text
            ' ComboBox2 supplies the source unit and ComboBox3 the target. If either text matches
            ' none of the literals in the chosen category, no branch assigns finaloutputval. It
            ' then keeps the Nothing it was declared with, and that is what gets written to
            ' RichTextBox3.
            Dim finalconv_from As String = ComboBox2.Text
            Dim finalconv_to As String = ComboBox3.Text

            ' This is assigned only inside the branch for the selected category, source unit and
            ' target unit.
            Dim finaloutputval As String

            ' Temperature is the only category with offsets, so it cannot be a single multiply.
            ' Intermediate values are parked in RichTextBox8 and RichTextBox9, and those boxes
            ' keep the last intermediate values after the click. Each sub-branch keeps the input,
            ' or a product of it, in RichTextBox8 and builds the result in RichTextBox9. CompR
            ' then compares RichTextBox8 with the offset, and that comparison alone decides
            ' CheckBox3. A negative input arrives as its absolute value plus CheckBox1.
            If finalconv_typ = "Temperature" Then


                ' Each temperature pair is chosen by the source unit first and the target unit
                ' second. In all nine pairs, every path that assigns finaloutputval also sets
                ' CheckBox3, so after a temperature result CheckBox3 reflects this click and not
                ' an earlier one.
                If finalconv_from = "Celsius" Then


                    ' For the same unit, the value passes through unchanged and CheckBox1's sign
                    ' is copied to CheckBox3. Fahrenheit to Fahrenheit and Kelvin to Kelvin follow
                    ' the same pattern.
                    If finalconv_to = "Celsius" Then

                        ' Passing the text through skips mulR entirely, so the output matches the
                        ' validated input character for character, including a leading "." as in
                        ' ".5".
                        finaloutputval = finalconv_val

                        ' CheckBox1 is read only inside the temperature branches. The other six
                        ' categories never look at it.
                        If CheckBox1.Checked = True Then
                            CheckBox3.Checked = True
                        Else
                            CheckBox3.Checked = False
                        End If


                    ElseIf finalconv_to = "Fahrenheit" Then


                        ' F = C × 1.8 + 32. The product stays in RichTextBox8 because both sign
                        ' branches below need it. RichTextBox9 is loaded with the constant and
                        ' then overwritten.
                        RichTextBox9.Text = "1.8"
                        ' mulR is given the user's unsigned text and the "1.8" just placed in
                        ' RichTextBox9. Example: an input of 25 gives 45, and the sign branch
                        ' below then combines that with 32.
                        RichTextBox8.Text = mulR(finalconv_val, RichTextBox9.Text)

                        ' For a negative Celsius input, F = 32 − 1.8 × |C|, so the sign depends on
                        ' whether the product passes 32. Example: −10 °C gives a product of 18,
                        ' which is below 32, so the result of 14 °F is positive. −40 °C gives 72,
                        ' which is above 32, so the result is −40 °F and CheckBox3 is set.
                        If CheckBox1.Checked = True Then

                            ' RichTextBox9 now holds the offset. MinR receives the product first
                            ' and 32 second, and CompR below is given the same pair in the same
                            ' order, so both see the same operands.
                            RichTextBox9.Text = "32"
                            RichTextBox9.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
                            ' The comparison uses the product in RichTextBox8, not the user's
                            ' input. Its outcome only sets CheckBox3; the text in RichTextBox9 is
                            ' what gets shown.
                            If CompR(RichTextBox8.Text, "32") = "num1>num2" Then
                                ' Each ElseIf below calls CompR again with the same two arguments,
                                ' and neither box changes between the calls. If CompR returned any
                                ' text other than the three tested here, no branch would run, and
                                ' both finaloutputval and CheckBox3 would be left unset by this
                                ' pair.
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = True
                            ElseIf CompR(RichTextBox8.Text, "32") = "num1<num2" Then
                                ' num1<num2 means the product is under 32, so the Fahrenheit
                                ' result is above zero and the sign is cleared. Example: −5 °C
                                ' gives a product of 9, and 32 − 9 = 23 °F is shown as positive.
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = False
                            ElseIf CompR(RichTextBox8.Text, "32") = "num1=num2" Then
                                ' On an exact tie the text is forced to "0" and the sign is
                                ' cleared, so a negative zero is never shown. Every later tie
                                ' branch does the same.
                                finaloutputval = "0"
                                CheckBox3.Checked = False
                            End If
                        Else
                            ' For a positive Celsius input the sum is always positive: 25 °C → 45
                            ' + 32 = 77 °F.
                            RichTextBox9.Text = "32"
                            ' SumR gets the product and "32" in that order. The sum lands in
                            ' RichTextBox9 and is copied to the output unchanged. Example: 100 °C
                            ' gives 180 + 32 = 212 °F.
                            RichTextBox9.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                            finaloutputval = RichTextBox9.Text
                            ' CheckBox3 is cleared explicitly, so a sign left over from an earlier
                            ' negative result does not stay lit next to a positive one.
                            CheckBox3.Checked = False
                        End If


                    ElseIf finalconv_to = "Kelvin" Then


                        ' For a negative Celsius input, K = 273.15 − |C|. Example: −20 °C gives
                        ' 253.15 K, which is positive. An input below −273.15 °C, such as −300,
                        ' lands in the num1>num2 branch and gives −26.85 K, with CheckBox3 set.
                        If CheckBox1.Checked = True Then
                            ' The raw input goes into RichTextBox8 here, not a product. Celsius
                            ' and Kelvin degrees are the same size, so only the 273.15 offset
                            ' differs.
                            RichTextBox8.Text = finalconv_val
                            RichTextBox9.Text = "273.15"

                            ' MinR receives the input first and 273.15 second, matching the order
                            ' CompR uses below. Example: −100 °C with CheckBox1 set reaches
                            ' num1<num2 and shows 173.15 K.
                            RichTextBox9.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
                            If CompR(RichTextBox8.Text, "273.15") = "num1>num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = True
                            ElseIf CompR(RichTextBox8.Text, "273.15") = "num1<num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = False
                            ElseIf CompR(RichTextBox8.Text, "273.15") = "num1=num2" Then
                                ' An input of exactly 273.15 with CheckBox1 set is absolute zero.
                                ' This branch writes "0" and ignores the MinR text left in
                                ' RichTextBox9.
                                finaloutputval = "0"
                                CheckBox3.Checked = False
                            End If

                        Else
                            ' For a positive Celsius input no comparison is needed, since the sum
                            ' is always positive: 25 °C → 298.15 K.
                            RichTextBox9.Text = "273.15"
                            ' RichTextBox9 is loaded before RichTextBox8 here, the reverse of the
                            ' negative branch. SumR reads both only afterwards, so the order of
                            ' the two assignments does not change the result.
                            RichTextBox8.Text = finalconv_val
                            ' Example: 0 °C gives 0 + 273.15 = 273.15 K, and 100 °C gives 373.15
                            ' K.
                            RichTextBox9.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                            finaloutputval = RichTextBox9.Text
                            CheckBox3.Checked = False
                        End If

                    End If


                ElseIf finalconv_from = "Fahrenheit" Then


                    If finalconv_to = "Celsius" Then


                        ' For a negative Fahrenheit input, C = −(|F| + 32) × 5/9. The result is
                        ' always negative, so CheckBox3 is set without a comparison. Example: −40
                        ' °F → 72 × 5/9 = 40, shown with CheckBox3 on.
                        If CheckBox1.Checked = True Then
                            ' RichTextBox8 holds |F|. SumR adds 32, so the magnitude of −|F| − 32
                            ' is carried without a minus sign. Example: −4 °F gives 4 + 32 = 36,
                            ' and 36 × .5555555555555 = 19.999999999998, shown with CheckBox3 on.
                            RichTextBox8.Text = finalconv_val
                            RichTextBox9.Text = "32"

                            ' The sum comes before the scaling. Adding 32 after mulR would apply
                            ' the offset to Celsius-sized degrees instead of Fahrenheit ones.
                            RichTextBox9.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                            ' .5555555555555 is 5/9 cut to 13 places, so 72 × .5555555555555 =
                            ' 39.999999999996, not 40. Every Fahrenheit-to-other branch uses this
                            ' same factor.
                            RichTextBox9.Text = mulR(RichTextBox9.Text, ".5555555555555")
                            finaloutputval = RichTextBox9.Text
                            CheckBox3.Checked = True
                        Else
                            ' For a positive Fahrenheit input, C = (F − 32) × 5/9, which is
                            ' negative below 32 °F. Example: 50 °F → 18 × 5/9 = 10 °C. 14 °F gives
                            ' −10 °C, so CheckBox3 is set.
                            RichTextBox8.Text = finalconv_val
                            ' RichTextBox8 keeps the raw input, and RichTextBox9 receives the
                            ' offset, then the difference, then the scaled result in turn.
                            RichTextBox9.Text = "32"

                            ' MinR runs before mulR, so the 32 offset comes off in Fahrenheit
                            ' degrees before scaling. Swapping the two calls would subtract 32
                            ' from an already scaled value.
                            RichTextBox9.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
                            ' Example: 212 °F gives 180 from MinR, and 180 × .5555555555555 =
                            ' 99.99999999999 rather than exactly 100.
                            RichTextBox9.Text = mulR(RichTextBox9.Text, ".5555555555555")
                            ' RichTextBox8 still holds the untouched input here, because only
                            ' RichTextBox9 was overwritten above. The sign test depends on that.
                            If CompR(RichTextBox8.Text, "32") = "num1>num2" Then
                                ' num1>num2 means the input is above 32 °F, so the Celsius value
                                ' is positive and CheckBox3 is cleared.
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = False
                            ElseIf CompR(RichTextBox8.Text, "32") = "num1<num2" Then
                                finaloutputval = RichTextBox9.Text
                                ' Below 32 °F the Celsius value is negative. The text shown is the
                                ' magnitude from RichTextBox9, and CheckBox3 carries the minus.
                                CheckBox3.Checked = True
                            ElseIf CompR(RichTextBox8.Text, "32") = "num1=num2" Then
                                ' Exactly 32 °F is 0 °C. The forced "0" replaces the MinR-and-mulR
                                ' text, which would otherwise be 0 times the truncated factor.
                                finaloutputval = "0"
                                CheckBox3.Checked = False
                            End If

                        End If


                    ElseIf finalconv_to = "Fahrenheit" Then

                        ' Fahrenheit to Fahrenheit skips every helper, so no rounding from the
                        ' truncated 5/9 factor is applied.
                        finaloutputval = finalconv_val

                        If CheckBox1.Checked = True Then
                            CheckBox3.Checked = True
                        Else
                            CheckBox3.Checked = False
                        End If

                    ElseIf finalconv_to = "Kelvin" Then


                        ' For a negative Fahrenheit input, K = (459.67 − |F|) × 5/9. Example: −40
                        ' °F → 419.67 × 5/9 = 233.15 K. Only inputs below −459.67 °F reach the
                        ' num1>num2 branch and a negative result.
                        If CheckBox1.Checked = True Then
                            ' Example: −100 °F with CheckBox1 set gives 459.67 − 100 = 359.67,
                            ' then × .5555555555555, which is about 199.82 K, shown positive.
                            RichTextBox8.Text = finalconv_val
                            RichTextBox9.Text = "459.67"

                            ' MinR runs before mulR, so 459.67 is taken off in Fahrenheit-sized
                            ' degrees. The 5/9 scaling then turns the difference into kelvin.
                            RichTextBox9.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
                            RichTextBox9.Text = mulR(RichTextBox9.Text, ".5555555555555")
                            ' The comparison uses the unscaled input in RichTextBox8 against
                            ' 459.67. The mulR result in RichTextBox9 plays no part in choosing
                            ' the sign.
                            If CompR(RichTextBox8.Text, "459.67") = "num1>num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = True
                            ElseIf CompR(RichTextBox8.Text, "459.67") = "num1<num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = False
                            ElseIf CompR(RichTextBox8.Text, "459.67") = "num1=num2" Then
                                ' −459.67 °F is absolute zero, so the tie writes "0" with the sign
                                ' cleared.
                                finaloutputval = "0"
                                CheckBox3.Checked = False
                            End If
                        Else
                            ' For a positive Fahrenheit input, K = (F + 459.67) × 5/9. Example: 32
                            ' °F → 491.67 × 5/9 = 273.15 K.
                            RichTextBox8.Text = finalconv_val
                            RichTextBox9.Text = "459.67"

                            ' Example: 212 °F gives 671.67, and 671.67 × .5555555555555 is just
                            ' under 373.15 K because the factor is truncated.
                            RichTextBox9.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                            RichTextBox9.Text = mulR(RichTextBox9.Text, ".5555555555555")
                            finaloutputval = RichTextBox9.Text
                            CheckBox3.Checked = False
                        End If

                    End If


                ElseIf finalconv_from = "Kelvin" Then


                    If finalconv_to = "Celsius" Then


                        ' For a negative Kelvin input, C = −(|K| + 273.15). This is always
                        ' negative, so CheckBox3 is set without a comparison.
                        If CheckBox1.Checked = True Then
                            ' Example: a Kelvin input of 10 with CheckBox1 set gives 10 + 273.15 =
                            ' 283.15. It is shown with CheckBox3 on, meaning −283.15 °C.
                            RichTextBox8.Text = finalconv_val
                            RichTextBox9.Text = "273.15"

                            RichTextBox9.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                            finaloutputval = RichTextBox9.Text
                            CheckBox3.Checked = True
                        Else
                            ' For a positive Kelvin input, C = K − 273.15. Example: 300 K → 26.85
                            ' °C. 0 K falls in num1<num2, so CheckBox3 is set for −273.15 °C.
                            RichTextBox8.Text = finalconv_val
                            RichTextBox9.Text = "273.15"

                            ' Example: 373.15 K gives 100 °C through num1>num2 with CheckBox3
                            ' cleared. Inputs below 273.15 take num1<num2 and show the magnitude
                            ' with the sign set.
                            RichTextBox9.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
                            If CompR(RichTextBox8.Text, "273.15") = "num1>num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = False
                            ElseIf CompR(RichTextBox8.Text, "273.15") = "num1<num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = True
                            ElseIf CompR(RichTextBox8.Text, "273.15") = "num1=num2" Then
                                ' Exactly 273.15 K is 0 °C. The tie writes "0" so that the result
                                ' of MinR is not shown.
                                finaloutputval = "0"
                                CheckBox3.Checked = False
                            End If
                        End If


                    ElseIf finalconv_to = "Fahrenheit" Then


                        ' The multiply comes first, and its product replaces the input in
                        ' RichTextBox8. The comparisons below therefore test 1.8 × K against
                        ' 459.67, not the Kelvin value.
                        RichTextBox8.Text = finalconv_val
                        ' The "1.8" goes into RichTextBox9 only to be passed to mulR. Both sign
                        ' branches below overwrite RichTextBox9 with 459.67 before using it again.
                        RichTextBox9.Text = "1.8"
                        ' Overwriting RichTextBox8 with the product means both sign branches start
                        ' from 1.8 × K. Example: 255 K becomes 459 here.
                        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox9.Text)

                        ' For a negative Kelvin input the result is −(1.8 × |K| + 459.67), which
                        ' is always negative.
                        If CheckBox1.Checked = True Then
                            RichTextBox9.Text = "459.67"
                            ' Example: a Kelvin input of 10 with CheckBox1 set gives 18 + 459.67 =
                            ' 477.67, shown with CheckBox3 on as −477.67 °F.
                            RichTextBox9.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                            finaloutputval = RichTextBox9.Text
                            CheckBox3.Checked = True
                        Else
                            ' For a positive Kelvin input, 300 K → 540 − 459.67 = 80.33 °F. 0 K
                            ' gives a product of 0, which is below 459.67, so CheckBox3 is set for
                            ' −459.67 °F.
                            RichTextBox9.Text = "459.67"
                            ' Example: 255 K gives a product of 459, and 459 − 459.67 is a
                            ' magnitude of 0.67. CompR reports num1<num2, so CheckBox3 is set for
                            ' −0.67 °F.
                            RichTextBox9.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
                            If CompR(RichTextBox8.Text, "459.67") = "num1>num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = False
                            ElseIf CompR(RichTextBox8.Text, "459.67") = "num1<num2" Then
                                finaloutputval = RichTextBox9.Text
                                CheckBox3.Checked = True
                            ElseIf CompR(RichTextBox8.Text, "459.67") = "num1=num2" Then
                                ' This tie is 0 °F. It is reached only when the product text from
                                ' mulR compares equal to 459.67.
                                finaloutputval = "0"
                                CheckBox3.Checked = False
                            End If
                        End If


                    ElseIf finalconv_to = "Kelvin" Then
                        ' Kelvin to Kelvin copies the text and the sign box as they are, just like
                        ' the other two same-unit pairs.
                        finaloutputval = finalconv_val

                        If CheckBox1.Checked = True Then
                            CheckBox3.Checked = True
                        Else
                            CheckBox3.Checked = False
                        End If
                    End If


                End If

            ElseIf finalconv_typ = "Length" Then


                ' Length table: result = input × one factor per pair. All nine units are both
                ' sources and targets, which makes 81 pairs. Adding a unit means a new source
                ' block plus a new target case in every other block. The sign checkboxes are not
                ' touched here or in any later category, so CheckBox3 keeps its state from the
                ' last temperature conversion.
                If finalconv_from = "Kilometer" Then

                    ' CheckBox1 is not read in this category or any later one. A checked sign box
                    ' is ignored here, and the value is converted as if it were positive.
                    If finalconv_to = "Kilometer" Then

                        ' Each same-unit pair assigns the input text directly, so the output keeps
                        ' the user's exact digits, including a leading ".", and mulR is never
                        ' called.
                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Meter" Then

                        ' Metric steps are exact powers of ten: 5 km → 5000 m, 500000 cm, 5000000
                        ' mm.
                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Centimeter" Then

                        ' 100000 is 1000 m × 100 cm, so this factor is the product of two exact
                        ' steps.
                        finaloutputval = mulR(finalconv_val, "100000")

                    ElseIf finalconv_to = "Millimeter" Then

                        finaloutputval = mulR(finalconv_val, "1000000")

                    ElseIf finalconv_to = "Mile" Then
                        ' Factors across systems are rounded to about six significant figures. A
                        ' round trip from km to mile and back gives .621371 × 1.60934 ≈ 0.999997
                        ' rather than 1.
                        finaloutputval = mulR(finalconv_val, ".621371")

                    ElseIf finalconv_to = "Yard" Then

                        ' 1093.61 is 1000 times the meter-to-yard factor 1.09361 further down.
                        ' Example: 2 km gives 2187.22 yd.
                        finaloutputval = mulR(finalconv_val, "1093.61")

                    ElseIf finalconv_to = "Foot" Then

                        ' 3280.84 is 1000 × 3.28084. Example: .5 km gives 1640.42 ft.
                        finaloutputval = mulR(finalconv_val, "3280.84")

                    ElseIf finalconv_to = "Inch" Then

                        ' 39370.1 is 1000 × 39.3701, the meter-to-inch factor. Example: 2 km gives
                        ' 78740.2 in.
                        finaloutputval = mulR(finalconv_val, "39370.1")

                    ElseIf finalconv_to = "Nautical mile" Then

                        ' A nautical mile is exactly 1852 m, so this is 1/1.852 rounded to
                        ' .539957.
                        finaloutputval = mulR(finalconv_val, ".539957")

                    End If

                ElseIf finalconv_from = "Meter" Then


                    If finalconv_to = "Kilometer" Then


                        ' Each factor in the Meter block is the matching Kilometer factor divided
                        ' by 1000. Example: 2500 m × .001 = 2.5 km.
                        finaloutputval = mulR(finalconv_val, ".001")

                    ElseIf finalconv_to = "Meter" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Centimeter" Then


                        finaloutputval = mulR(finalconv_val, "100")

                    ElseIf finalconv_to = "Millimeter" Then


                        finaloutputval = mulR(finalconv_val, "1000")

                    ElseIf finalconv_to = "Mile" Then

                        ' .000621371 is the km-to-mile factor shifted three places. Example:
                        ' 1609.34 m gives about .9999972 mi, not exactly 1.
                        finaloutputval = mulR(finalconv_val, ".000621371")

                    ElseIf finalconv_to = "Yard" Then


                        ' Example: 10 m × 1.09361 = 10.9361 yd.
                        finaloutputval = mulR(finalconv_val, "1.09361")

                    ElseIf finalconv_to = "Foot" Then

                        ' The same 3.28084 is the Meters/sec-to-Feet/sec factor in the speed
                        ' table. Example: 100 m gives 328.084 ft.
                        finaloutputval = mulR(finalconv_val, "3.28084")

                    ElseIf finalconv_to = "Inch" Then

                        ' 1 / .0254 is 39.3700787…, rounded here to 39.3701.
                        finaloutputval = mulR(finalconv_val, "39.3701")

                    ElseIf finalconv_to = "Nautical mile" Then

                        ' .000539957 is 1/1852 rounded to six figures. Example: 1852 m gives
                        ' .999990364 nautical mile.
                        finaloutputval = mulR(finalconv_val, ".000539957")

                    End If

                ElseIf finalconv_from = "Centimeter" Then


                    If finalconv_to = "Kilometer" Then


                        ' .00001 is 1/100000, the inverse of the Kilometer-to-Centimeter factor,
                        ' so 500000 cm gives 5 km exactly.
                        finaloutputval = mulR(finalconv_val, ".00001")

                    ElseIf finalconv_to = "Meter" Then

                        finaloutputval = mulR(finalconv_val, ".01")

                    ElseIf finalconv_to = "Centimeter" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Millimeter" Then

                        finaloutputval = mulR(finalconv_val, "10")

                    ElseIf finalconv_to = "Mile" Then

                        ' .0000062137 drops the final 1 of .00000621371, so it carries five
                        ' significant figures. Example: 100000 cm gives .62137 mi.
                        finaloutputval = mulR(finalconv_val, ".0000062137")

                    ElseIf finalconv_to = "Yard" Then

                        finaloutputval = mulR(finalconv_val, ".0109361")

                    ElseIf finalconv_to = "Foot" Then

                        ' .0328084 is the meter-to-foot factor divided by 100. Example: 30.48 cm
                        ' gives .999999 ft.
                        finaloutputval = mulR(finalconv_val, ".0328084")

                    ElseIf finalconv_to = "Inch" Then

                        finaloutputval = mulR(finalconv_val, ".393701")

                    ElseIf finalconv_to = "Nautical mile" Then

                        ' .0000053996 is .00000539957 rounded to five figures, one fewer than the
                        ' meter factor.
                        finaloutputval = mulR(finalconv_val, ".0000053996")

                    End If

                ElseIf finalconv_from = "Millimeter" Then


                    If finalconv_to = "Kilometer" Then

                        ' The Millimeter factors are the Meter factors shifted three places, so
                        ' 1000000 mm gives exactly 1 km.
                        finaloutputval = mulR(finalconv_val, ".000001")

                    ElseIf finalconv_to = "Meter" Then

                        finaloutputval = mulR(finalconv_val, ".001")

                    ElseIf finalconv_to = "Centimeter" Then

                        finaloutputval = mulR(finalconv_val, ".1")

                    ElseIf finalconv_to = "Millimeter" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Mile" Then

                        ' .00000062137 keeps the same five-figure rounding as the centimeter
                        ' factor, not the six figures of the meter factor.
                        finaloutputval = mulR(finalconv_val, ".00000062137")


                    ElseIf finalconv_to = "Yard" Then


                        finaloutputval = mulR(finalconv_val, ".00109361")

                    ElseIf finalconv_to = "Foot" Then


                        finaloutputval = mulR(finalconv_val, ".00328084")

                    ElseIf finalconv_to = "Inch" Then

                        ' .0393701 is 39.3701 / 1000. Example: 25.4 mm gives 1.00000054 in.
                        finaloutputval = mulR(finalconv_val, ".0393701")


                    ElseIf finalconv_to = "Nautical mile" Then


                        ' .00000053996 carries the same five figures as the centimeter factor,
                        ' shifted one place.
                        finaloutputval = mulR(finalconv_val, ".00000053996")

                    End If

                ElseIf finalconv_from = "Mile" Then


                    If finalconv_to = "Kilometer" Then


                        ' 1.60934 is 1.609344 rounded. Example: 26.2 mi gives 42.164708 km.
                        finaloutputval = mulR(finalconv_val, "1.60934")


                    ElseIf finalconv_to = "Meter" Then

                        ' 1609.34 is the same six digits, so 1 mi gives 1609.34 m rather than the
                        ' exact 1609.344.
                        finaloutputval = mulR(finalconv_val, "1609.34")


                    ElseIf finalconv_to = "Centimeter" Then


                        ' 160934 is the same six digits as 1.60934 km, just shifted; the mile
                        ' factors keep that precision at every scale.
                        finaloutputval = mulR(finalconv_val, "160934")


                    ElseIf finalconv_to = "Millimeter" Then

                        ' Example: 1 mi gives 1609340 mm, with the same last-digit rounding as the
                        ' meter factor.
                        finaloutputval = mulR(finalconv_val, "1609340")

                    ElseIf finalconv_to = "Mile" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Yard" Then

                        ' Factors within the imperial units are exact whole numbers: 1760 yd, 5280
                        ' ft and 63360 in per mile.
                        finaloutputval = mulR(finalconv_val, "1760")


                    ElseIf finalconv_to = "Foot" Then

                        finaloutputval = mulR(finalconv_val, "5280")


                    ElseIf finalconv_to = "Inch" Then

                        ' 63360 is 5280 × 12. Together with 1760 and 5280, it means
                        ' imperial-to-imperial results from miles are exact.
                        finaloutputval = mulR(finalconv_val, "63360")


                    ElseIf finalconv_to = "Nautical mile" Then


                        ' .868976 also serves as the Miles/hour-to-Knot factor in the speed table,
                        ' since the per-hour part cancels.
                        finaloutputval = mulR(finalconv_val, ".868976")

                    End If


                ElseIf finalconv_from = "Yard" Then


                    If finalconv_to = "Kilometer" Then

                        ' .0009144 is .9144 / 1000, so this factor is exact too. Example: 1000 yd
                        ' gives .9144 km.
                        finaloutputval = mulR(finalconv_val, ".0009144")


                    ElseIf finalconv_to = "Meter" Then


                        ' Yard, foot and inch to metric are exact (.9144 m, .3048 m, .0254 m),
                        ' since the inch is defined as 2.54 cm.
                        finaloutputval = mulR(finalconv_val, ".9144")


                    ElseIf finalconv_to = "Centimeter" Then


                        finaloutputval = mulR(finalconv_val, "91.44")


                    ElseIf finalconv_to = "Millimeter" Then


                        finaloutputval = mulR(finalconv_val, "914.4")


                    ElseIf finalconv_to = "Mile" Then


                        ' .000568182 is 1/1760 rounded. Example: 1760 yd gives 1.00000032 mi.
                        finaloutputval = mulR(finalconv_val, ".000568182")

                    ElseIf finalconv_to = "Yard" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Foot" Then


                        ' Example: 5 yd × 3 = 15 ft exactly, since the factor is a whole number.
                        finaloutputval = mulR(finalconv_val, "3")


                    ElseIf finalconv_to = "Inch" Then


                        finaloutputval = mulR(finalconv_val, "36")

                    ElseIf finalconv_to = "Nautical mile" Then


                        ' .000493737 is .9144 / 1852 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, ".000493737")

                    End If

                ElseIf finalconv_from = "Foot" Then



                    If finalconv_to = "Kilometer" Then


                        ' .0003048 is .3048 / 1000 and exact. Example: 1000 ft gives .3048 km.
                        finaloutputval = mulR(finalconv_val, ".0003048")


                    ElseIf finalconv_to = "Meter" Then


                        finaloutputval = mulR(finalconv_val, ".3048")


                    ElseIf finalconv_to = "Centimeter" Then


                        finaloutputval = mulR(finalconv_val, "30.48")


                    ElseIf finalconv_to = "Millimeter" Then


                        finaloutputval = mulR(finalconv_val, "304.8")


                    ElseIf finalconv_to = "Mile" Then


                        ' .000189394 is 1/5280 rounded. Example: 5280 ft gives 1.00000032 mi.
                        finaloutputval = mulR(finalconv_val, ".000189394")


                    ElseIf finalconv_to = "Yard" Then


                        ' This is 1/3 cut to six places: 3 ft → .999999 yd.
                        finaloutputval = mulR(finalconv_val, ".333333")


                    ElseIf finalconv_to = "Foot" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Inch" Then


                        ' Example: 2.5 ft × 12 = 30 in exactly.
                        finaloutputval = mulR(finalconv_val, "12")


                    ElseIf finalconv_to = "Nautical mile" Then

                        ' .000164579 is .3048 / 1852 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, ".000164579")

                    End If


                ElseIf finalconv_from = "Inch" Then

                    If finalconv_to = "Kilometer" Then

                        ' .0000254 is .0254 / 1000 and exact, as are the meter, centimeter and
                        ' millimeter factors for the inch.
                        finaloutputval = mulR(finalconv_val, ".0000254")


                    ElseIf finalconv_to = "Meter" Then


                        finaloutputval = mulR(finalconv_val, ".0254")


                    ElseIf finalconv_to = "Centimeter" Then

                        finaloutputval = mulR(finalconv_val, "2.54")


                    ElseIf finalconv_to = "Millimeter" Then


                        finaloutputval = mulR(finalconv_val, "25.4")


                    ElseIf finalconv_to = "Mile" Then


                        ' .000015783 is 1/63360 rounded to five figures. Example: 63360 in gives
                        ' 1.00001088 mi.
                        finaloutputval = mulR(finalconv_val, ".000015783")

                    ElseIf finalconv_to = "Yard" Then


                        ' .0277778 is 1/36 rounded. Example: 36 in gives 1.0000008 yd.
                        finaloutputval = mulR(finalconv_val, ".0277778")


                    ElseIf finalconv_to = "Foot" Then


                        ' This is 1/12 cut to seven places: 12 in → .9999996 ft.
                        finaloutputval = mulR(finalconv_val, ".0833333")

                    ElseIf finalconv_to = "Inch" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Nautical mile" Then


                        ' .000013715 is .0254 / 1852 rounded to five figures.
                        finaloutputval = mulR(finalconv_val, ".000013715")

                    End If

                ElseIf finalconv_from = "Nautical mile" Then


                    If finalconv_to = "Kilometer" Then

                        ' With 1852 m per nautical mile, these metric factors are exact.
                        finaloutputval = mulR(finalconv_val, "1.852")

                    ElseIf finalconv_to = "Meter" Then

                        ' Example: 2 nautical miles × 1852 = 3704 m exactly.
                        finaloutputval = mulR(finalconv_val, "1852")


                    ElseIf finalconv_to = "Centimeter" Then

                        finaloutputval = mulR(finalconv_val, "185200")

                    ElseIf finalconv_to = "Millimeter" Then

                        finaloutputval = mulR(finalconv_val, "1852000")


                    ElseIf finalconv_to = "Mile" Then


                        ' 1.15078 is 1852 / 1609.344 rounded. The same factor converts knots to
                        ' miles per hour in the speed table.
                        finaloutputval = mulR(finalconv_val, "1.15078")

                    ElseIf finalconv_to = "Yard" Then


                        ' 2025.37 is 1852 / .9144 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, "2025.37")


                    ElseIf finalconv_to = "Foot" Then


                        ' 6076.12 is 1852 / .3048 rounded. Example: 1 nautical mile gives 6076.12
                        ' ft.
                        finaloutputval = mulR(finalconv_val, "6076.12")


                    ElseIf finalconv_to = "Inch" Then


                        ' 72913.4 is 1852 / .0254 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, "72913.4")


                    ElseIf finalconv_to = "Nautical mile" Then

                        finaloutputval = finalconv_val

                    End If

                End If

            ElseIf finalconv_typ = "Mass" Then


                ' Mass table, using the same single-multiply scheme over ten units (100 pairs).
                ' "Mcg" has to match the ComboBox item exactly.
                If finalconv_from = "Metric ton" Then

                    If finalconv_to = "Metric ton" Then

                        ' Unlike the temperature pass-throughs, the same-unit pairs in the
                        ' non-temperature tables leave both checkboxes untouched.
                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Kilogram" Then

                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Gram" Then

                        ' Example: .25 metric ton × 1000000 = 250000 g.
                        finaloutputval = mulR(finalconv_val, "1000000")


                    ElseIf finalconv_to = "Milligram" Then

                        ' 1000000000 is 1000 kg × 1000 g × 1000 mg per metric ton. Every step is
                        ' exact.
                        finaloutputval = mulR(finalconv_val, "1000000000")

                    ElseIf finalconv_to = "Mcg" Then


                        ' This is the largest mass factor, 10^12: 5 metric tons → 5000000000000
                        ' Mcg.
                        finaloutputval = mulR(finalconv_val, "1000000000000")

                    ElseIf finalconv_to = "Long ton" Then


                        ' Example: 2 metric tons × .984207 = 1.968414 long tons.
                        finaloutputval = mulR(finalconv_val, ".984207")


                    ElseIf finalconv_to = "Short ton" Then


                        ' 1.10231 is 1000 kg / 907.185 kg rounded. Example: 2 t gives 2.20462
                        ' short tons.
                        finaloutputval = mulR(finalconv_val, "1.10231")


                    ElseIf finalconv_to = "Stone" Then


                        ' 157.473 is 1000 / 6.35029 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, "157.473")


                    ElseIf finalconv_to = "Pound" Then


                        ' 2204.62 is 1000 × 2.20462, the kilogram-to-pound factor.
                        finaloutputval = mulR(finalconv_val, "2204.62")


                    ElseIf finalconv_to = "Ounce" Then

                        ' Example: .5 metric ton × 35274 = 17637 oz.
                        finaloutputval = mulR(finalconv_val, "35274")

                    End If

                ElseIf finalconv_from = "Kilogram" Then

                    If finalconv_to = "Metric ton" Then


                        ' Each factor in the Kilogram block is the Metric ton factor divided by
                        ' 1000, so 750 kg gives .75 t.
                        finaloutputval = mulR(finalconv_val, ".001")

                    ElseIf finalconv_to = "Kilogram" Then


                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Gram" Then


                        finaloutputval = mulR(finalconv_val, "1000")

                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, "1000000")


                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "1000000000")

                    ElseIf finalconv_to = "Long ton" Then


                        ' .000984207 keeps the six figures of .984207 and moves the point three
                        ' places.
                        finaloutputval = mulR(finalconv_val, ".000984207")

                    ElseIf finalconv_to = "Short ton" Then


                        finaloutputval = mulR(finalconv_val, ".00110231")

                    ElseIf finalconv_to = "Stone" Then


                        finaloutputval = mulR(finalconv_val, ".157473")


                    ElseIf finalconv_to = "Pound" Then


                        ' Example: 3 kg × 2.20462 = 6.61386 lb.
                        finaloutputval = mulR(finalconv_val, "2.20462")

                    ElseIf finalconv_to = "Ounce" Then

                        ' 35.274 is 2.20462 × 16 = 35.27392, rounded.
                        finaloutputval = mulR(finalconv_val, "35.274")

                    End If

                ElseIf finalconv_from = "Gram" Then


                    If finalconv_to = "Metric ton" Then

                        ' The Gram factors are the Kilogram factors shifted three more places.
                        ' Example: 5000000 g gives 5 t.
                        finaloutputval = mulR(finalconv_val, ".000001")

                    ElseIf finalconv_to = "Kilogram" Then

                        finaloutputval = mulR(finalconv_val, ".001")

                    ElseIf finalconv_to = "Gram" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Milligram" Then

                        finaloutputval = mulR(finalconv_val, "1000")

                    ElseIf finalconv_to = "Mcg" Then

                        finaloutputval = mulR(finalconv_val, "1000000")

                    ElseIf finalconv_to = "Long ton" Then

                        ' Example: 1016050 g × .000000984207 = 1.00000352… long tons, not exactly
                        ' 1.
                        finaloutputval = mulR(finalconv_val, ".000000984207")

                    ElseIf finalconv_to = "Short ton" Then

                        finaloutputval = mulR(finalconv_val, ".00000110231")

                    ElseIf finalconv_to = "Stone" Then


                        finaloutputval = mulR(finalconv_val, ".000157473")

                    ElseIf finalconv_to = "Pound" Then


                        ' Example: 500 g × .00220462 = 1.10231 lb.
                        finaloutputval = mulR(finalconv_val, ".00220462")

                    ElseIf finalconv_to = "Ounce" Then


                        ' Example: 28.3495 g × .035274 ≈ 1.00000 oz. The two factors come from
                        ' rounding in opposite directions.
                        finaloutputval = mulR(finalconv_val, ".035274")


                    End If


                ElseIf finalconv_from = "Milligram" Then

                    If finalconv_to = "Metric ton" Then

                        ' .000000001 is 10^−9, the inverse of the Metric ton-to-Milligram factor,
                        ' so the round trip between those two units is exact.
                        finaloutputval = mulR(finalconv_val, ".000000001")

                    ElseIf finalconv_to = "Kilogram" Then

                        finaloutputval = mulR(finalconv_val, ".000001")

                    ElseIf finalconv_to = "Gram" Then

                        finaloutputval = mulR(finalconv_val, ".001")

                    ElseIf finalconv_to = "Milligram" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "1000")

                    ElseIf finalconv_to = "Long ton" Then


                        ' The Milligram factors for imperial units keep the six figures of the
                        ' metric ton factors and only shift the point.
                        finaloutputval = mulR(finalconv_val, ".000000000984207")


                    ElseIf finalconv_to = "Short ton" Then


                        finaloutputval = mulR(finalconv_val, ".00000000110231")

                    ElseIf finalconv_to = "Stone" Then


                        finaloutputval = mulR(finalconv_val, ".000000157473")

                    ElseIf finalconv_to = "Pound" Then


                        finaloutputval = mulR(finalconv_val, ".00000220462")

                    ElseIf finalconv_to = "Ounce" Then

                        ' .000035274 is 35.274 / 1000000. Example: 28349.5 mg gives about 1 oz.
                        finaloutputval = mulR(finalconv_val, ".000035274")


                    End If


                ElseIf finalconv_from = "Mcg" Then


                    If finalconv_to = "Metric ton" Then


                        ' .000000000001 is 10^−12, the inverse of the largest mass factor, so
                        ' 1000000000000 Mcg gives exactly 1 metric ton.
                        finaloutputval = mulR(finalconv_val, ".000000000001")

                    ElseIf finalconv_to = "Kilogram" Then

                        finaloutputval = mulR(finalconv_val, ".000000001")


                    ElseIf finalconv_to = "Gram" Then


                        finaloutputval = mulR(finalconv_val, ".000001")


                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, ".001")


                    ElseIf finalconv_to = "Mcg" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Long ton" Then


                        ' The digits of .984207 are kept and shifted by 10^−12, so precision stays
                        ' at six figures even this far down.
                        finaloutputval = mulR(finalconv_val, ".000000000000984207")


                    ElseIf finalconv_to = "Short ton" Then


                        finaloutputval = mulR(finalconv_val, ".00000000000110231")


                    ElseIf finalconv_to = "Stone" Then


                        finaloutputval = mulR(finalconv_val, ".000000000157473")


                    ElseIf finalconv_to = "Pound" Then


                        finaloutputval = mulR(finalconv_val, ".00000000220462")


                    ElseIf finalconv_to = "Ounce" Then


                        ' Example: 28349500 Mcg × .000000035274 ≈ 1 oz.
                        finaloutputval = mulR(finalconv_val, ".000000035274")


                    End If


                ElseIf finalconv_from = "Long ton" Then


                    If finalconv_to = "Metric ton" Then


                        ' 1.01605 is 1016.05 kg / 1000. Example: 2 long tons give 2.0321 t.
                        finaloutputval = mulR(finalconv_val, "1.01605")


                    ElseIf finalconv_to = "Kilogram" Then


                        finaloutputval = mulR(finalconv_val, "1016.05")


                    ElseIf finalconv_to = "Gram" Then


                        ' The gram, milligram and Mcg factors are 1016.05 times powers of ten, so
                        ' all three keep its six figures.
                        finaloutputval = mulR(finalconv_val, "1016050")


                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, "1016050000")

                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "1016050000000")


                    ElseIf finalconv_to = "Long ton" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Short ton" Then


                        ' 2240 lb / 2000 lb = 1.12 exactly. The stone, pound and ounce factors
                        ' against the long ton are exact as well.
                        finaloutputval = mulR(finalconv_val, "1.12")

                    ElseIf finalconv_to = "Stone" Then


                        ' 160 is 2240 / 14, the number of stone in a long ton.
                        finaloutputval = mulR(finalconv_val, "160")


                    ElseIf finalconv_to = "Pound" Then


                        finaloutputval = mulR(finalconv_val, "2240")

                    ElseIf finalconv_to = "Ounce" Then


                        ' 35840 is 2240 × 16. Example: .5 long ton gives 17920 oz.
                        finaloutputval = mulR(finalconv_val, "35840")


                    End If


                ElseIf finalconv_from = "Short ton" Then


                    If finalconv_to = "Metric ton" Then


                        ' .907185 t per short ton is .453592 × 2000 / 1000 = .907184, rounded the
                        ' other way in the last digit.
                        finaloutputval = mulR(finalconv_val, ".907185")


                    ElseIf finalconv_to = "Kilogram" Then

                        finaloutputval = mulR(finalconv_val, "907.185")


                    ElseIf finalconv_to = "Gram" Then


                        finaloutputval = mulR(finalconv_val, "907185")


                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, "907185000")


                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "907185000000")


                    ElseIf finalconv_to = "Long ton" Then


                        ' The reverse, 2000/2240 = 0.892857…, is rounded to six places.
                        finaloutputval = mulR(finalconv_val, ".892857")

                    ElseIf finalconv_to = "Short ton" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Stone" Then


                        ' 2000 / 14 = 142.857…, rounded to six figures.
                        finaloutputval = mulR(finalconv_val, "142.857")


                    ElseIf finalconv_to = "Pound" Then


                        ' Example: 1.5 short tons × 2000 = 3000 lb exactly.
                        finaloutputval = mulR(finalconv_val, "2000")


                    ElseIf finalconv_to = "Ounce" Then


                        ' 32000 is 2000 × 16, so the short-ton-to-ounce factor is exact.
                        finaloutputval = mulR(finalconv_val, "32000")


                    End If

                ElseIf finalconv_from = "Stone" Then


                    If finalconv_to = "Metric ton" Then


                        ' .00635029 is 6.35029 / 1000, with the same six figures.
                        finaloutputval = mulR(finalconv_val, ".00635029")


                    ElseIf finalconv_to = "Kilogram" Then


                        ' 6.35029 kg per stone is 14 × .453592 = 6.350288, rounded up in the last
                        ' place.
                        finaloutputval = mulR(finalconv_val, "6.35029")


                    ElseIf finalconv_to = "Gram" Then


                        finaloutputval = mulR(finalconv_val, "6350.29")


                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, "6350290")


                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "6350290000")


                    ElseIf finalconv_to = "Long ton" Then


                        ' .00625 is 14 / 2240 exactly. Example: 160 stone gives 1 long ton.
                        finaloutputval = mulR(finalconv_val, ".00625")


                    ElseIf finalconv_to = "Short ton" Then

                        ' 14 / 2000 = .007 exactly.
                        finaloutputval = mulR(finalconv_val, ".007")


                    ElseIf finalconv_to = "Stone" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Pound" Then


                        finaloutputval = mulR(finalconv_val, "14")


                    ElseIf finalconv_to = "Ounce" Then


                        ' 224 is 14 × 16. Example: 2 stone give 448 oz.
                        finaloutputval = mulR(finalconv_val, "224")


                    End If

                ElseIf finalconv_from = "Pound" Then


                    If finalconv_to = "Metric ton" Then


                        ' .000453592 is .453592 / 1000. Example: 2204.62 lb gives about .99999...
                        ' t.
                        finaloutputval = mulR(finalconv_val, ".000453592")


                    ElseIf finalconv_to = "Kilogram" Then


                        ' .453592 kg per pound, six figures, so 1 lb → 453.592 g.
                        finaloutputval = mulR(finalconv_val, ".453592")


                    ElseIf finalconv_to = "Gram" Then


                        finaloutputval = mulR(finalconv_val, "453.592")


                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, "453592")


                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "453592000")


                    ElseIf finalconv_to = "Long ton" Then


                        ' .000446429 is 1/2240 rounded. Example: 2240 lb gives 1.00000096 long
                        ' tons.
                        finaloutputval = mulR(finalconv_val, ".000446429")


                    ElseIf finalconv_to = "Short ton" Then


                        ' .0005 is 1/2000 exactly, so 2000 lb gives 1 short ton with no rounding.
                        finaloutputval = mulR(finalconv_val, ".0005")


                    ElseIf finalconv_to = "Stone" Then


                        ' This is 1/14 rounded: 14 lb → 1.0000004 stone.
                        finaloutputval = mulR(finalconv_val, ".0714286")


                    ElseIf finalconv_to = "Pound" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Ounce" Then


                        ' Example: 2.5 lb × 16 = 40 oz exactly.
                        finaloutputval = mulR(finalconv_val, "16")

                    End If

                ElseIf finalconv_from = "Ounce" Then


                    If finalconv_to = "Metric ton" Then


                        ' This factor has four significant figures, while the gram factor keeps
                        ' six. So 1 oz comes out as .00002835 t but 28.3495 g.
                        finaloutputval = mulR(finalconv_val, ".00002835")


                    ElseIf finalconv_to = "Kilogram" Then


                        ' .0283495 is .453592 / 16, which works out exactly to .0283495.
                        finaloutputval = mulR(finalconv_val, ".0283495")


                    ElseIf finalconv_to = "Gram" Then


                        finaloutputval = mulR(finalconv_val, "28.3495")


                    ElseIf finalconv_to = "Milligram" Then


                        finaloutputval = mulR(finalconv_val, "28349.5")


                    ElseIf finalconv_to = "Mcg" Then


                        finaloutputval = mulR(finalconv_val, "28349500")


                    ElseIf finalconv_to = "Long ton" Then


                        ' .000027902 is 1/35840 rounded to five figures.
                        finaloutputval = mulR(finalconv_val, ".000027902")


                    ElseIf finalconv_to = "Short ton" Then


                        finaloutputval = mulR(finalconv_val, ".00003125")


                    ElseIf finalconv_to = "Stone" Then


                        ' .00446429 is 1/224 rounded. Example: 224 oz gives 1.00000096 stone.
                        finaloutputval = mulR(finalconv_val, ".00446429")


                    ElseIf finalconv_to = "Pound" Then


                        ' 1/16 is exactly .0625, and 1/32000 is exactly .00003125.
                        finaloutputval = mulR(finalconv_val, ".0625")


                    ElseIf finalconv_to = "Ounce" Then


                        finaloutputval = finalconv_val


                    End If

                End If

            ElseIf finalconv_typ = "Speed" Then


                ' Speed table over five units, 25 pairs.
                If finalconv_from = "Miles/hour" Then

                    ' The speed pass-throughs, like the others outside Temperature, copy the text
                    ' and leave both checkboxes untouched.
                    If finalconv_to = "Miles/hour" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Feet/sec" Then

                        ' 5280 ft / 3600 s ≈ 1.46667, rounded. 60 mph → 88.0002 ft/s rather than
                        ' 88.
                        finaloutputval = mulR(finalconv_val, "1.46667")


                    ElseIf finalconv_to = "Meters/sec" Then

                        ' .44704 is exact: 1609.344 m / 3600 s.
                        finaloutputval = mulR(finalconv_val, ".44704")


                    ElseIf finalconv_to = "Km/hour" Then

                        ' This is the same factor as mile to kilometer in the length table, since
                        ' the per-hour part cancels.
                        finaloutputval = mulR(finalconv_val, "1.60934")


                    ElseIf finalconv_to = "Knot" Then

                        ' Example: 100 mph × .868976 = 86.8976 knots.
                        finaloutputval = mulR(finalconv_val, ".868976")

                    End If

                ElseIf finalconv_from = "Feet/sec" Then


                    If finalconv_to = "Miles/hour" Then

                        ' .681818 is 3600 / 5280 rounded. Example: 88 ft/s gives 59.999984 mph.
                        finaloutputval = mulR(finalconv_val, ".681818")

                    ElseIf finalconv_to = "Feet/sec" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Meters/sec" Then

                        ' .3048 is exact because seconds cancel. The factor equals the
                        ' foot-to-meter length factor.
                        finaloutputval = mulR(finalconv_val, ".3048")

                    ElseIf finalconv_to = "Km/hour" Then

                        ' 1.09728 is .3048 × 3.6 and exact. Example: 10 ft/s gives 10.9728 km/h.
                        finaloutputval = mulR(finalconv_val, "1.09728")


                    ElseIf finalconv_to = "Knot" Then


                        ' .592484 is 1.09728 / 1.852 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, ".592484")

                    End If

                ElseIf finalconv_from = "Meters/sec" Then


                    If finalconv_to = "Miles/hour" Then

                        ' 2.23694 is 1 / .44704 rounded. Example: 10 m/s gives 22.3694 mph.
                        finaloutputval = mulR(finalconv_val, "2.23694")

                    ElseIf finalconv_to = "Feet/sec" Then

                        finaloutputval = mulR(finalconv_val, "3.28084")

                    ElseIf finalconv_to = "Meters/sec" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Km/hour" Then

                        ' 3.6 is exact: 3600 s / 1000 m.
                        finaloutputval = mulR(finalconv_val, "3.6")


                    ElseIf finalconv_to = "Knot" Then


                        ' 1.94384 is 3.6 / 1.852 rounded.
                        finaloutputval = mulR(finalconv_val, "1.94384")


                    End If

                ElseIf finalconv_from = "Km/hour" Then


                    If finalconv_to = "Miles/hour" Then

                        finaloutputval = mulR(finalconv_val, ".621371")

                    ElseIf finalconv_to = "Feet/sec" Then

                        ' .911344 is 1000 / (.3048 × 3600) rounded.
                        finaloutputval = mulR(finalconv_val, ".911344")

                    ElseIf finalconv_to = "Meters/sec" Then

                        ' .277778 is 1/3.6 rounded. Example: 36 km/h gives 10.000008 m/s.
                        finaloutputval = mulR(finalconv_val, ".277778")

                    ElseIf finalconv_to = "Km/hour" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Knot" Then

                        finaloutputval = mulR(finalconv_val, ".539957")


                    End If

                ElseIf finalconv_from = "Knot" Then


                    If finalconv_to = "Miles/hour" Then

                        ' This matches the Nautical mile-to-Mile length factor, since the per-hour
                        ' part cancels.
                        finaloutputval = mulR(finalconv_val, "1.15078")

                    ElseIf finalconv_to = "Feet/sec" Then

                        ' 1.68781 is 1852 / (.3048 × 3600) rounded.
                        finaloutputval = mulR(finalconv_val, "1.68781")

                    ElseIf finalconv_to = "Meters/sec" Then

                        ' .514444 is 1.852 / 3.6 rounded. Example: 10 knots give 5.14444 m/s.
                        finaloutputval = mulR(finalconv_val, ".514444")

                    ElseIf finalconv_to = "Km/hour" Then

                        ' One knot is one nautical mile per hour, so 1.852 km/h is exact.
                        finaloutputval = mulR(finalconv_val, "1.852")

                    ElseIf finalconv_to = "Knot" Then

                        finaloutputval = finalconv_val


                    End If


                End If

            ElseIf finalconv_typ = "Volume" Then

                ' Volume table, seven units, 49 pairs. "Us gal" must match the ComboBox text
                ' including its case.
                If finalconv_from = "Us gal" Then


                    If finalconv_to = "Us gal" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Cubic meter" Then


                        ' .00378541 is 3.78541 / 1000, with the same six figures.
                        finaloutputval = mulR(finalconv_val, ".00378541")


                    ElseIf finalconv_to = "Liter" Then


                        ' 3.78541 L is 231 in³ × .0163871 L per in³ = 3.7854201, rounded.
                        finaloutputval = mulR(finalconv_val, "3.78541")


                    ElseIf finalconv_to = "Milliliter" Then


                        finaloutputval = mulR(finalconv_val, "3785.41")

                    ElseIf finalconv_to = "Imperial gal" Then


                        ' .832674 is 3.78541 / 4.54609 rounded. Example: 10 US gal give 8.32674
                        ' imperial gal.
                        finaloutputval = mulR(finalconv_val, ".832674")


                    ElseIf finalconv_to = "Cubic foot" Then


                        ' .133681 is 231 / 1728 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, ".133681")


                    ElseIf finalconv_to = "Cubic inch" Then


                        ' 231 cubic inches per US gallon is exact, as is 1728 cubic inches per
                        ' cubic foot.
                        finaloutputval = mulR(finalconv_val, "231")


                    End If

                ElseIf finalconv_from = "Cubic meter" Then


                    If finalconv_to = "Us gal" Then


                        ' 264.172 is 1000 / 3.78541 rounded.
                        finaloutputval = mulR(finalconv_val, "264.172")

                    ElseIf finalconv_to = "Cubic meter" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Liter" Then


                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Milliliter" Then


                        ' Example: .002 m³ × 1000000 = 2000 ml exactly.
                        finaloutputval = mulR(finalconv_val, "1000000")


                    ElseIf finalconv_to = "Imperial gal" Then


                        ' 219.969 is 1000 / 4.54609 rounded.
                        finaloutputval = mulR(finalconv_val, "219.969")


                    ElseIf finalconv_to = "Cubic foot" Then


                        ' 35.3147 is 1 / .0283168 rounded.
                        finaloutputval = mulR(finalconv_val, "35.3147")


                    ElseIf finalconv_to = "Cubic inch" Then


                        ' 61023.7 is 1000 × 61.0237, the liter-to-cubic-inch factor.
                        finaloutputval = mulR(finalconv_val, "61023.7")


                    End If


                ElseIf finalconv_from = "Liter" Then


                    If finalconv_to = "Us gal" Then

                        ' Example: 2 L × .264172 = .528344 US gal.
                        finaloutputval = mulR(finalconv_val, ".264172")


                    ElseIf finalconv_to = "Cubic meter" Then


                        finaloutputval = mulR(finalconv_val, ".001")


                    ElseIf finalconv_to = "Liter" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Milliliter" Then


                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Imperial gal" Then


                        finaloutputval = mulR(finalconv_val, ".219969")


                    ElseIf finalconv_to = "Cubic foot" Then


                        finaloutputval = mulR(finalconv_val, ".0353147")


                    ElseIf finalconv_to = "Cubic inch" Then


                        ' 61.0237 is 1 / .0163871 rounded to six figures.
                        finaloutputval = mulR(finalconv_val, "61.0237")

                    End If


                ElseIf finalconv_from = "Milliliter" Then

                    If finalconv_to = "Us gal" Then

                        ' The Milliliter factors are the Liter factors divided by 1000, so 1000 ml
                        ' gives the same result as 1 L.
                        finaloutputval = mulR(finalconv_val, ".000264172")

                    ElseIf finalconv_to = "Cubic meter" Then

                        finaloutputval = mulR(finalconv_val, ".000001")

                    ElseIf finalconv_to = "Liter" Then


                        finaloutputval = mulR(finalconv_val, ".001")

                    ElseIf finalconv_to = "Milliliter" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Imperial gal" Then


                        finaloutputval = mulR(finalconv_val, ".000219969")


                    ElseIf finalconv_to = "Cubic foot" Then


                        finaloutputval = mulR(finalconv_val, ".0000353147")


                    ElseIf finalconv_to = "Cubic inch" Then


                        finaloutputval = mulR(finalconv_val, ".0610237")


                    End If

                ElseIf finalconv_from = "Imperial gal" Then


                    If finalconv_to = "Us gal" Then


                        ' 1.20095 is 4.54609 / 3.78541 rounded. Example: 5 imperial gal give
                        ' 6.00475 US gal.
                        finaloutputval = mulR(finalconv_val, "1.20095")


                    ElseIf finalconv_to = "Cubic meter" Then


                        finaloutputval = mulR(finalconv_val, ".00454609")

                    ElseIf finalconv_to = "Liter" Then


                        ' 4.54609 L per imperial gallon is exact.
                        finaloutputval = mulR(finalconv_val, "4.54609")


                    ElseIf finalconv_to = "Milliliter" Then


                        finaloutputval = mulR(finalconv_val, "4546.09")


                    ElseIf finalconv_to = "Imperial gal" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Cubic foot" Then


                        ' .160544 is 277.42 / 1728 rounded.
                        finaloutputval = mulR(finalconv_val, ".160544")


                    ElseIf finalconv_to = "Cubic inch" Then


                        ' 277.42 is 4.54609 / .0163871 rounded to five figures.
                        finaloutputval = mulR(finalconv_val, "277.42")

                    End If


                ElseIf finalconv_from = "Cubic foot" Then


                    If finalconv_to = "Us gal" Then


                        ' 7.48052 is 1728 / 231 rounded. Example: 2 ft³ give 14.96104 US gal.
                        finaloutputval = mulR(finalconv_val, "7.48052")


                    ElseIf finalconv_to = "Cubic meter" Then


                        ' .0283168 is .3048³ = .028316846…, rounded to six figures.
                        finaloutputval = mulR(finalconv_val, ".0283168")


                    ElseIf finalconv_to = "Liter" Then


                        finaloutputval = mulR(finalconv_val, "28.3168")


                    ElseIf finalconv_to = "Milliliter" Then


                        finaloutputval = mulR(finalconv_val, "28316.8")


                    ElseIf finalconv_to = "Imperial gal" Then


                        finaloutputval = mulR(finalconv_val, "6.22883")


                    ElseIf finalconv_to = "Cubic foot" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Cubic inch" Then


                        ' Example: 1.5 ft³ × 1728 = 2592 in³ exactly.
                        finaloutputval = mulR(finalconv_val, "1728")

                    End If

                ElseIf finalconv_from = "Cubic inch" Then


                    If finalconv_to = "Us gal" Then


                        ' This is 1/231 cut to four significant figures: 231 in³ → .999999 gal.
                        finaloutputval = mulR(finalconv_val, ".004329")


                    ElseIf finalconv_to = "Cubic meter" Then


                        ' .000016387 is .0254³ = .000016387064, cut to five figures.
                        finaloutputval = mulR(finalconv_val, ".000016387")


                    ElseIf finalconv_to = "Liter" Then


                        finaloutputval = mulR(finalconv_val, ".0163871")


                    ElseIf finalconv_to = "Milliliter" Then


                        finaloutputval = mulR(finalconv_val, "16.3871")


                    ElseIf finalconv_to = "Imperial gal" Then


                        ' .00360465 is 1/277.42 rounded.
                        finaloutputval = mulR(finalconv_val, ".00360465")


                    ElseIf finalconv_to = "Cubic foot" Then


                        ' .000578704 is 1/1728 rounded. Example: 1728 in³ gives 1.00000051… ft³.
                        finaloutputval = mulR(finalconv_val, ".000578704")


                    ElseIf finalconv_to = "Cubic inch" Then


                        finaloutputval = finalconv_val

                    End If

                End If

            ElseIf finalconv_typ = "Area" Then

                ' Area table, eight units, 64 pairs.
                If finalconv_from = "Square km" Then


                    If finalconv_to = "Square km" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Hectare" Then


                        ' Example: 3 km² × 100 = 300 ha exactly.
                        finaloutputval = mulR(finalconv_val, "100")


                    ElseIf finalconv_to = "Square meter" Then


                        finaloutputval = mulR(finalconv_val, "1000000")


                    ElseIf finalconv_to = "Square mile" Then


                        ' .386102 is 1 / 2.58999 rounded. Example: 10 km² give 3.86102 mi².
                        finaloutputval = mulR(finalconv_val, ".386102")


                    ElseIf finalconv_to = "Acre" Then


                        ' 247.105 is 100 × 2.47105, the hectare-to-acre factor.
                        finaloutputval = mulR(finalconv_val, "247.105")


                    ElseIf finalconv_to = "Square yard" Then


                        ' These large factors are rounded to four significant figures, coarser
                        ' than the six used per square meter. 1 km² → 10760000 ft² here, but
                        ' 1000000 m² × 10.7639 = 10763900 ft².
                        finaloutputval = mulR(finalconv_val, "1196000")


                    ElseIf finalconv_to = "Square foot" Then


                        finaloutputval = mulR(finalconv_val, "10760000")


                    ElseIf finalconv_to = "Square inch" Then


                        ' 1550000000 is 1000000 × 1550, so it shares the four-figure rounding of
                        ' 1550.
                        finaloutputval = mulR(finalconv_val, "1550000000")


                    End If

                ElseIf finalconv_from = "Hectare" Then


                    If finalconv_to = "Square km" Then


                        finaloutputval = mulR(finalconv_val, ".01")


                    ElseIf finalconv_to = "Hectare" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Square meter" Then


                        ' 10000 m² per hectare and 100 ha per km² are exact.
                        finaloutputval = mulR(finalconv_val, "10000")


                    ElseIf finalconv_to = "Square mile" Then


                        finaloutputval = mulR(finalconv_val, ".00386102")


                    ElseIf finalconv_to = "Acre" Then


                        ' 2.47105 is 10000 / 4046.86 rounded.
                        finaloutputval = mulR(finalconv_val, "2.47105")


                    ElseIf finalconv_to = "Square yard" Then


                        ' 11959.9 is 10000 × 1.19599. This hectare factor keeps six figures,
                        ' unlike the four-figure km² factors.
                        finaloutputval = mulR(finalconv_val, "11959.9")


                    ElseIf finalconv_to = "Square foot" Then


                        ' 107639 is 10000 × 10.7639. Example: 2 ha give 215278 ft².
                        finaloutputval = mulR(finalconv_val, "107639")


                    ElseIf finalconv_to = "Square inch" Then


                        finaloutputval = mulR(finalconv_val, "15500000")


                    End If

                ElseIf finalconv_from = "Square meter" Then


                    If finalconv_to = "Square km" Then


                        ' The Square meter factors to km² and hectare are exact powers of ten.
                        finaloutputval = mulR(finalconv_val, ".000001")


                    ElseIf finalconv_to = "Hectare" Then


                        finaloutputval = mulR(finalconv_val, ".0001")


                    ElseIf finalconv_to = "Square meter" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Square mile" Then


                        finaloutputval = mulR(finalconv_val, ".000000386102")


                    ElseIf finalconv_to = "Acre" Then


                        finaloutputval = mulR(finalconv_val, ".000247105")


                    ElseIf finalconv_to = "Square yard" Then


                        ' 1.19599 is 1 / .836127 rounded.
                        finaloutputval = mulR(finalconv_val, "1.19599")


                    ElseIf finalconv_to = "Square foot" Then


                        ' 10.7639 is 1 / .092903 rounded.
                        finaloutputval = mulR(finalconv_val, "10.7639")


                    ElseIf finalconv_to = "Square inch" Then


                        ' 1550 is 1 / .00064516 = 1550.0031…, rounded.
                        finaloutputval = mulR(finalconv_val, "1550")


                    End If

                ElseIf finalconv_from = "Square mile" Then


                    If finalconv_to = "Square km" Then


                        ' 2.58999 is 1.609344² = 2.589988…, rounded.
                        finaloutputval = mulR(finalconv_val, "2.58999")


                    ElseIf finalconv_to = "Hectare" Then


                        finaloutputval = mulR(finalconv_val, "258.999")


                    ElseIf finalconv_to = "Square meter" Then


                        ' 2590000 is rounded to three significant figures, while 2.58999 × 1000000
                        ' would give 2589990.
                        finaloutputval = mulR(finalconv_val, "2590000")


                    ElseIf finalconv_to = "Square mile" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Acre" Then


                        ' 640 acres per square mile, and 4840 yd² and 43560 ft² per acre, are
                        ' exact.
                        finaloutputval = mulR(finalconv_val, "640")


                    ElseIf finalconv_to = "Square yard" Then


                        ' 1760² is 3097600 exactly, and here it is rounded to 3098000.
                        finaloutputval = mulR(finalconv_val, "3098000")


                    ElseIf finalconv_to = "Square foot" Then


                        ' 5280² is 27878400, shown here as 27880000.
                        finaloutputval = mulR(finalconv_val, "27880000")


                    ElseIf finalconv_to = "Square inch" Then


                        ' 63360² is 4014489600, rounded here to 4014000000.
                        finaloutputval = mulR(finalconv_val, "4014000000")


                    End If

                ElseIf finalconv_from = "Acre" Then


                    If finalconv_to = "Square km" Then


                        finaloutputval = mulR(finalconv_val, ".00404686")


                    ElseIf finalconv_to = "Hectare" Then


                        ' .404686 is 4046.86 / 10000. Example: 10 acres give 4.04686 ha.
                        finaloutputval = mulR(finalconv_val, ".404686")

                    ElseIf finalconv_to = "Square meter" Then


                        finaloutputval = mulR(finalconv_val, "4046.86")


                    ElseIf finalconv_to = "Square mile" Then


                        ' .0015625 is 1/640 exactly, so 640 acres give 1 mi² with no rounding.
                        finaloutputval = mulR(finalconv_val, ".0015625")


                    ElseIf finalconv_to = "Acre" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Square yard" Then


                        finaloutputval = mulR(finalconv_val, "4840")


                    ElseIf finalconv_to = "Square foot" Then


                        finaloutputval = mulR(finalconv_val, "43560")


                    ElseIf finalconv_to = "Square inch" Then


                        ' 4840 × 1296 = 6272640 in² per acre, rounded to 6273000.
                        finaloutputval = mulR(finalconv_val, "6273000")


                    End If

                ElseIf finalconv_from = "Square yard" Then


                    If finalconv_to = "Square km" Then


                        finaloutputval = mulR(finalconv_val, ".00000083613")


                    ElseIf finalconv_to = "Hectare" Then


                        finaloutputval = mulR(finalconv_val, ".000083613")


                    ElseIf finalconv_to = "Square meter" Then


                        ' .836127 is .9144² = .83612736, rounded to six figures.
                        finaloutputval = mulR(finalconv_val, ".836127")


                    ElseIf finalconv_to = "Square mile" Then


                        finaloutputval = mulR(finalconv_val, ".00000032283")


                    ElseIf finalconv_to = "Acre" Then


                        ' .000206612 is 1/4840 rounded.
                        finaloutputval = mulR(finalconv_val, ".000206612")


                    ElseIf finalconv_to = "Square yard" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Square foot" Then


                        ' 9 ft² and 1296 in² per yd², and 144 in² per ft², are exact squares of 3,
                        ' 36 and 12.
                        finaloutputval = mulR(finalconv_val, "9")


                    ElseIf finalconv_to = "Square inch" Then


                        ' Example: 2 yd² × 1296 = 2592 in² exactly.
                        finaloutputval = mulR(finalconv_val, "1296")


                    End If

                ElseIf finalconv_from = "Square foot" Then


                    If finalconv_to = "Square km" Then


                        finaloutputval = mulR(finalconv_val, ".000000092903")


                    ElseIf finalconv_to = "Hectare" Then


                        finaloutputval = mulR(finalconv_val, ".0000092903")


                    ElseIf finalconv_to = "Square meter" Then


                        ' 0.092903 is .3048² = .09290304, rounded. It is written with a leading 0,
                        ' and mulR receives it as is.
                        finaloutputval = mulR(finalconv_val, "0.092903")


                    ElseIf finalconv_to = "Square mile" Then


                        finaloutputval = mulR(finalconv_val, ".00000003587")


                    ElseIf finalconv_to = "Acre" Then


                        ' .000022957 is 1/43560 rounded to five figures.
                        finaloutputval = mulR(finalconv_val, ".000022957")


                    ElseIf finalconv_to = "Square yard" Then


                        ' .111111 is 1/9 cut short. Example: 9 ft² give .999999 yd².
                        finaloutputval = mulR(finalconv_val, ".111111")


                    ElseIf finalconv_to = "Square foot" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Square inch" Then


                        finaloutputval = mulR(finalconv_val, "144")


                    End If

                ElseIf finalconv_from = "Square inch" Then


                    If finalconv_to = "Square km" Then


                        finaloutputval = mulR(finalconv_val, ".00000000064516")


                    ElseIf finalconv_to = "Hectare" Then


                        finaloutputval = mulR(finalconv_val, ".000000064516")


                    ElseIf finalconv_to = "Square meter" Then


                        ' 0.00064516 is .0254² exactly, so 1550 in² gives .999998 m².
                        finaloutputval = mulR(finalconv_val, "0.00064516")


                    ElseIf finalconv_to = "Square mile" Then


                        finaloutputval = mulR(finalconv_val, ".0000000002491")


                    ElseIf finalconv_to = "Acre" Then


                        finaloutputval = mulR(finalconv_val, ".00000015942")


                    ElseIf finalconv_to = "Square yard" Then


                        ' .000771605 is 1/1296 rounded.
                        finaloutputval = mulR(finalconv_val, ".000771605")


                    ElseIf finalconv_to = "Square foot" Then


                        ' .00694444 is 1/144 cut short. Example: 144 in² give .99999936 ft².
                        finaloutputval = mulR(finalconv_val, ".00694444")


                    ElseIf finalconv_to = "Square inch" Then


                        finaloutputval = finalconv_val


                    End If

                End If

            ElseIf finalconv_typ = "Time" Then


                ' Time table, ten units, 100 pairs. Units from nanosecond up to week are exact
                ' multiples of the second; Month and Year use average lengths.
                If finalconv_from = "Nanosecond" Then


                    If finalconv_to = "Nanosecond" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Microsecond" Then


                        ' Example: 5000 ns × .001 = 5 µs exactly. The metric steps in this table
                        ' are powers of ten.
                        finaloutputval = mulR(finalconv_val, ".001")


                    ElseIf finalconv_to = "Millisecond" Then


                        finaloutputval = mulR(finalconv_val, ".000001")


                    ElseIf finalconv_to = "Second" Then


                        finaloutputval = mulR(finalconv_val, ".000000001")


                    ElseIf finalconv_to = "Minute" Then


                        ' This is 1/60 at five significant figures, scaled by 10^−9: 60000000000
                        ' ns → 1.00002 min.
                        finaloutputval = mulR(finalconv_val, ".000000000016667")


                    ElseIf finalconv_to = "Hour" Then


                        ' The Hour, Day and Week factors here are the Second factors shifted by
                        ' 10^−9, so they keep the same five significant figures.
                        finaloutputval = mulR(finalconv_val, ".00000000000027778")


                    ElseIf finalconv_to = "Day" Then


                        finaloutputval = mulR(finalconv_val, ".000000000000011574")


                    ElseIf finalconv_to = "Week" Then


                        finaloutputval = mulR(finalconv_val, ".0000000000000016534")


                    ElseIf finalconv_to = "Month" Then


                        ' Month and Year are reached from nanoseconds with the Second-to-Month and
                        ' Second-to-Year digits shifted nine places.
                        finaloutputval = mulR(finalconv_val, ".00000000000000038027")


                    ElseIf finalconv_to = "Year" Then


                        finaloutputval = mulR(finalconv_val, ".000000000000000031689")


                    End If


                ElseIf finalconv_from = "Microsecond" Then


                    If finalconv_to = "Nanosecond" Then


                        ' The Microsecond block repeats the Nanosecond digits shifted three
                        ' places. Example: 2 µs give 2000 ns.
                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Microsecond" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Millisecond" Then


                        finaloutputval = mulR(finalconv_val, ".001")


                    ElseIf finalconv_to = "Second" Then


                        finaloutputval = mulR(finalconv_val, ".000001")


                    ElseIf finalconv_to = "Minute" Then


                        finaloutputval = mulR(finalconv_val, ".000000016667")


                    ElseIf finalconv_to = "Hour" Then


                        finaloutputval = mulR(finalconv_val, ".00000000027778")


                    ElseIf finalconv_to = "Day" Then


                        finaloutputval = mulR(finalconv_val, ".000000000011574")


                    ElseIf finalconv_to = "Week" Then


                        finaloutputval = mulR(finalconv_val, ".0000000000016534")


                    ElseIf finalconv_to = "Month" Then


                        finaloutputval = mulR(finalconv_val, ".00000000000038027")


                    ElseIf finalconv_to = "Year" Then

                        finaloutputval = mulR(finalconv_val, ".000000000000031689")

                    End If


                ElseIf finalconv_from = "Millisecond" Then


                    If finalconv_to = "Nanosecond" Then


                        finaloutputval = mulR(finalconv_val, "1000000")


                    ElseIf finalconv_to = "Microsecond" Then


                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Millisecond" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Second" Then


                        finaloutputval = mulR(finalconv_val, ".001")


                    ElseIf finalconv_to = "Minute" Then


                        finaloutputval = mulR(finalconv_val, ".000016667")


                    ElseIf finalconv_to = "Hour" Then


                        finaloutputval = mulR(finalconv_val, ".00000027778")


                    ElseIf finalconv_to = "Day" Then


                        finaloutputval = mulR(finalconv_val, ".000000011574")


                    ElseIf finalconv_to = "Week" Then


                        finaloutputval = mulR(finalconv_val, ".0000000016534")


                    ElseIf finalconv_to = "Month" Then


                        finaloutputval = mulR(finalconv_val, ".00000000038027")


                    ElseIf finalconv_to = "Year" Then


                        finaloutputval = mulR(finalconv_val, ".000000000031689")


                    End If


                ElseIf finalconv_from = "Second" Then


                    If finalconv_to = "Nanosecond" Then


                        ' Example: 1.5 s × 1000000000 = 1500000000 ns.
                        finaloutputval = mulR(finalconv_val, "1000000000")


                    ElseIf finalconv_to = "Microsecond" Then


                        finaloutputval = mulR(finalconv_val, "1000000")


                    ElseIf finalconv_to = "Millisecond" Then


                        finaloutputval = mulR(finalconv_val, "1000")


                    ElseIf finalconv_to = "Second" Then


                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Minute" Then


                        ' .016667 is 1/60 rounded. Example: 60 s give 1.00002 min.
                        finaloutputval = mulR(finalconv_val, ".016667")


                    ElseIf finalconv_to = "Hour" Then


                        ' .00027778 is 1/3600 rounded. Example: 3600 s give 1.000008 h.
                        finaloutputval = mulR(finalconv_val, ".00027778")


                    ElseIf finalconv_to = "Day" Then


                        ' .000011574 is 1/86400 cut. Example: 86400 s give .9999936 day.
                        finaloutputval = mulR(finalconv_val, ".000011574")


                    ElseIf finalconv_to = "Week" Then


                        finaloutputval = mulR(finalconv_val, ".0000016534")


                    ElseIf finalconv_to = "Month" Then


                        ' A round trip is not exact: 1 month gives 2630000 s, and 2630000 ×
                        ' .00000038027 = 1.0001101 months.
                        finaloutputval = mulR(finalconv_val, ".00000038027")


                    ElseIf finalconv_to = "Year" Then


                        ' A round trip from 1 year through 31560000 s gives 31560000 ×
                        ' .000000031689 = 1.00010484 years.
                        finaloutputval = mulR(finalconv_val, ".000000031689")


                    End If


                ElseIf finalconv_from = "Minute" Then


                    If finalconv_to = "Nanosecond" Then


                        ' 6 × 10^10 ns per minute is exact, as are the other minute, hour, day and
                        ' week factors to smaller units.
                        finaloutputval = mulR(finalconv_val, "60000000000")

                    ElseIf finalconv_to = "Microsecond" Then

                        finaloutputval = mulR(finalconv_val, "60000000")

                    ElseIf finalconv_to = "Millisecond" Then

                        finaloutputval = mulR(finalconv_val, "60000")

                    ElseIf finalconv_to = "Second" Then

                        finaloutputval = mulR(finalconv_val, "60")

                    ElseIf finalconv_to = "Minute" Then

                        finaloutputval = finalconv_val

                    ElseIf finalconv_to = "Hour" Then

                        ' .0166667 is 1/60 with one more digit than the second-to-minute factor.
                        ' Example: 60 min give 1.000002 h.
                        finaloutputval = mulR(finalconv_val, ".0166667")


                    ElseIf finalconv_to = "Day" Then

                        ' .000694444 is 1/1440 cut. Example: 1440 min give .99999936 day.
                        finaloutputval = mulR(finalconv_val, ".000694444")


                    ElseIf finalconv_to = "Week" Then

                        ' .000099206 is 1/10080 rounded. Example: 10080 min give .99999648 week.
                        finaloutputval = mulR(finalconv_val, ".000099206")


                    ElseIf finalconv_to = "Month" Then

                        ' .000022816 is about 1/43829.1, the inverse of the Month-to-Minute
                        ' factor.
                        finaloutputval = mulR(finalconv_val, ".000022816")


                    ElseIf finalconv_to = "Year" Then

                        ' .0000019013 is about 1/525949, the inverse of the Year-to-Minute factor.
                        finaloutputval = mulR(finalconv_val, ".0000019013")


                    End If


                ElseIf finalconv_from = "Hour" Then


                    If finalconv_to = "Nanosecond" Then

                        finaloutputval = mulR(finalconv_val, "3600000000000")

                    ElseIf finalconv_to = "Microsecond" Then

                        finaloutputval = mulR(finalconv_val, "3600000000")

                    ElseIf finalconv_to = "Millisecond" Then

                        finaloutputval = mulR(finalconv_val, "3600000")

                    ElseIf finalconv_to = "Second" Then


                        finaloutputval = mulR(finalconv_val, "3600")

                    ElseIf finalconv_to = "Minute" Then

                        finaloutputval = mulR(finalconv_val, "60")


                    ElseIf finalconv_to = "Hour" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Day" Then

                        ' This is 1/24 rounded: 24 h → 1.0000008 day.
                        finaloutputval = mulR(finalconv_val, ".0416667")

                    ElseIf finalconv_to = "Week" Then

                        ' .00595238 is 1/168 rounded. Example: 168 h give .99999984 week.
                        finaloutputval = mulR(finalconv_val, ".00595238")

                    ElseIf finalconv_to = "Month" Then

                        ' .00136895 is about 1/730.484, the inverse of the Month-to-Hour factor.
                        finaloutputval = mulR(finalconv_val, ".00136895")

                    ElseIf finalconv_to = "Year" Then

                        ' .00011408 is about 1/8765.81, the inverse of the Year-to-Hour factor.
                        finaloutputval = mulR(finalconv_val, ".00011408")

                    End If


                ElseIf finalconv_from = "Day" Then


                    If finalconv_to = "Nanosecond" Then

                        finaloutputval = mulR(finalconv_val, "86400000000000")

                    ElseIf finalconv_to = "Microsecond" Then

                        finaloutputval = mulR(finalconv_val, "86400000000")

                    ElseIf finalconv_to = "Millisecond" Then

                        finaloutputval = mulR(finalconv_val, "86400000")

                    ElseIf finalconv_to = "Second" Then

                        finaloutputval = mulR(finalconv_val, "86400")


                    ElseIf finalconv_to = "Minute" Then

                        finaloutputval = mulR(finalconv_val, "1440")


                    ElseIf finalconv_to = "Hour" Then

                        ' Example: 1.5 days × 24 = 36 h exactly.
                        finaloutputval = mulR(finalconv_val, "24")


                    ElseIf finalconv_to = "Day" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Week" Then

                        ' This is 1/7 rounded: 7 days → .999999 week.
                        finaloutputval = mulR(finalconv_val, ".142857")


                    ElseIf finalconv_to = "Month" Then

                        ' .0328549 is about 1/30.4368, the days-per-month value used in the Month
                        ' block.
                        finaloutputval = mulR(finalconv_val, ".0328549")


                    ElseIf finalconv_to = "Year" Then

                        ' .00273791 is about 1/365.242, the days-per-year value used in the Year
                        ' block.
                        finaloutputval = mulR(finalconv_val, ".00273791")

                    End If

                ElseIf finalconv_from = "Week" Then


                    If finalconv_to = "Nanosecond" Then

                        finaloutputval = mulR(finalconv_val, "604800000000000")

                    ElseIf finalconv_to = "Microsecond" Then

                        finaloutputval = mulR(finalconv_val, "604800000000")


                    ElseIf finalconv_to = "Millisecond" Then

                        finaloutputval = mulR(finalconv_val, "604800000")


                    ElseIf finalconv_to = "Second" Then

                        finaloutputval = mulR(finalconv_val, "604800")


                    ElseIf finalconv_to = "Minute" Then

                        finaloutputval = mulR(finalconv_val, "10080")


                    ElseIf finalconv_to = "Hour" Then

                        finaloutputval = mulR(finalconv_val, "168")


                    ElseIf finalconv_to = "Day" Then

                        ' Example: 3 weeks × 7 = 21 days exactly.
                        finaloutputval = mulR(finalconv_val, "7")


                    ElseIf finalconv_to = "Week" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Month" Then

                        ' .229984 is about 7 / 30.4368, tying weeks to the same average month.
                        finaloutputval = mulR(finalconv_val, ".229984")


                    ElseIf finalconv_to = "Year" Then

                        ' .0191654 is about 7 / 365.242.
                        finaloutputval = mulR(finalconv_val, ".0191654")

                    End If


                ElseIf finalconv_from = "Month" Then


                    If finalconv_to = "Nanosecond" Then

                        ' 2630000000000000 is the rounded 2630000 s per month times 10^9, so it
                        ' shares that three-figure rounding.
                        finaloutputval = mulR(finalconv_val, "2630000000000000")


                    ElseIf finalconv_to = "Microsecond" Then

                        finaloutputval = mulR(finalconv_val, "2630000000000")


                    ElseIf finalconv_to = "Millisecond" Then

                        finaloutputval = mulR(finalconv_val, "2630000000")


                    ElseIf finalconv_to = "Second" Then

                        ' Month and Year factors to seconds and smaller are rounded to three or
                        ' four significant figures. The day factors are finer: 365.242 × 86400 =
                        ' 31556908.8 s per year, while 1 year → 31560000 s here.
                        finaloutputval = mulR(finalconv_val, "2630000")


                    ElseIf finalconv_to = "Minute" Then

                        ' 43829.1 is about 30.4368 × 1440, which keeps more figures than the
                        ' seconds factor.
                        finaloutputval = mulR(finalconv_val, "43829.1")


                    ElseIf finalconv_to = "Hour" Then

                        ' 730.484 is about 30.4368 × 24.
                        finaloutputval = mulR(finalconv_val, "730.484")


                    ElseIf finalconv_to = "Day" Then

                        ' A month is one twelfth of the year: 365.242 / 12 ≈ 30.4368 days.
                        finaloutputval = mulR(finalconv_val, "30.4368")


                    ElseIf finalconv_to = "Week" Then

                        ' 4.34812 is about 30.4368 / 7.
                        finaloutputval = mulR(finalconv_val, "4.34812")


                    ElseIf finalconv_to = "Month" Then

                        finaloutputval = finalconv_val


                    ElseIf finalconv_to = "Year" Then

                        ' .0833333 is 1/12 cut short. Example: 12 months give .9999996 year.
                        finaloutputval = mulR(finalconv_val, ".0833333")


                    End If


                ElseIf finalconv_from = "Year" Then


                    If finalconv_to = "Nanosecond" Then

                        ' This is the largest factor in the file; the input is multiplied by 3.156
                        ' × 10^16.
                        finaloutputval = mulR(finalconv_val, "31560000000000000")


                    ElseIf finalconv_to = "Microsecond" Then

                        ' 31560000000000 is 31560000 s × 10^6, so it keeps the four-figure
                        ' rounding of the seconds factor.
                        finaloutputval = mulR(finalconv_val, "31560000000000")


                    ElseIf finalconv_to = "Millisecond" Then

                        finaloutputval = mulR(finalconv_val, "31560000000")

                    ElseIf finalconv_to = "Second" Then
                        ' Example: 2 years × 31560000 = 63120000 s, while 2 × 365.242 × 86400
                        ' would give 63113817.6.
                        finaloutputval = mulR(finalconv_val, "31560000")


                    ElseIf finalconv_to = "Minute" Then

                        ' 525949 is about 365.242 × 1440 = 525948.48.
                        finaloutputval = mulR(finalconv_val, "525949")


                    ElseIf finalconv_to = "Hour" Then

                        ' 8765.81 is about 365.242 × 24 = 8765.808.
                        finaloutputval = mulR(finalconv_val, "8765.81")


                    ElseIf finalconv_to = "Day" Then

                        finaloutputval = mulR(finalconv_val, "365.242")

                    ElseIf finalconv_to = "Week" Then

                        ' 52.1775 is about 365.242 / 7.
                        finaloutputval = mulR(finalconv_val, "52.1775")


                    ElseIf finalconv_to = "Month" Then

                        ' Twelve months per year is exact by construction, matching the
                        ' Month-to-Year factor of 1/12.
                        finaloutputval = mulR(finalconv_val, "12")


                    ElseIf finalconv_to = "Year" Then

                        ' Year to Year copies the text, so no rounding from any factor applies.
                        finaloutputval = finalconv_val


                    End If

                End If

            Else

                ' Only the category has this fallback. A category outside the seven handled above
                ' shows "0". Unit names have no such fallback.
                finaloutputval = "0"

            End If


            ' Only the unsigned value is written. For temperatures the sign lives in CheckBox3, so
            ' the two must be read together.
            RichTextBox3.Text = finaloutputval

        End If


    End Sub

End Class
