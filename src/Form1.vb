' Digit strings of any length are handled as text rather than as numeric types. Zero-padding
' helpers build Char arrays with zeros added on the left, on the right or after a leading decimal
' point. Comparison helpers decide which of two decimal strings is larger by inspecting their
' digits one at a time. Padded results come back as an Object holding a Char array, and
' comparisons come back as one of the strings "num1>num2", "num1<num2" or "num1=num2", so callers
' must match those exact texts. The helpers keep no state; the only side effect is that an unknown
' padding mode shows an error box and closes the form.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a as a Char array padded with zeros, where q selects left padding by l zeros (0),
    ''' right padding by h zeros (1) or both (2); in modes 0 and 1 the count that mode does not use
    ''' is ignored.
    ''' </summary>
    Function addR(ByVal a As String, ByVal q As Integer, ByVal l As Integer, ByVal h As Integer) As Object
        Dim inp As String
        inp = a
        Dim lennum1 As Integer
        lennum1 = inp.Length
        Select Case q
            Case 0
                ' VB array bounds are upper indexes, so this array has l + length + 1 slots; the
                ' digits fill slots l through l + length - 1, and the final slot keeps the default
                ' Char.
                Dim ansArray1(l + lennum1) As Char
                For o As Integer = 1 To lennum1
                    ' Copying from the end right-aligns the input, so for a = "12" and l = 2 the
                    ' digits land in slots 2 and 3.
                    ansArray1(l + lennum1 - o) = inp(lennum1 - o)
                Next
                ' The first l slots become zeros, which gives "0012" in that example; with l = 0
                ' nothing is prefixed.
                If l <> 0 Then
                    For i As Integer = 1 To l
                        ansArray1(i - 1) = "0"
                    Next
                End If
                addR = ansArray1
            Case 1
                Dim ansArray1(h + lennum1) As Char
                ' Mode 1 keeps the input at the start; for a = "12" and h = 2 the loop below
                ' writes zeros into slots 2 and 3, giving "1200".
                For i As Integer = 1 To lennum1
                    ansArray1(i - 1) = inp(i - 1)
                Next
                If h <> 0 Then
                    For o As Integer = 1 To h
                        ansArray1(h + lennum1 - o) = "0"
                    Next
                End If
                addR = ansArray1

            Case 2
                ' Mode 2 first left-pads exactly as mode 0 does, then copies that result into a
                ' wider array and appends h zeros; a = "12", l = 1, h = 2 gives "01200".
                Dim ansArray1(l + lennum1) As Char
                For o As Integer = 1 To lennum1
                    ansArray1(l + lennum1 - o) = inp(lennum1 - o)
                Next
                If l <> 0 Then
                    For i As Integer = 1 To l
                        ansArray1(i - 1) = "0"
                    Next
                End If
                Dim ansArray2(h + l + lennum1) As Char
                For i As Integer = 1 To l + lennum1
                    ansArray2(i - 1) = ansArray1(i - 1)
                Next
                If h <> 0 Then
                    For o As Integer = 1 To h
                        ansArray2(h + l + lennum1 - o) = "0"
                    Next
                End If
                addR = ansArray2
            Case Else
                ' Any other mode shows an error and closes the form, and the function then returns
                ' Nothing, so callers should pass only 0, 1 or 2.
                MessageBox.Show("Unexpected problem occurred", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
        End Select

    End Function

    ''' <summary>
    ''' Builds a fraction string from a dot, q zeros and then the digits of a; for a = "5" and q = 2
    ''' the result is ".005", and q = 0 gives ".5".
    ''' </summary>
    Function addR2(ByVal a As String, ByVal q As Integer) As Object
        Dim inp As String
        inp = a
        Dim lennum1 As Integer
        lennum1 = inp.Length
        ' Slot 0 holds the dot, slots 1 to q hold the zeros and slots q + 1 to q + length hold the
        ' digits; the last slot of this q + length + 2 slot array keeps its default.
        Dim ansArray2(q + lennum1 + 1) As Char
        For o As Integer = 1 To lennum1
            ansArray2(q + lennum1 + 1 - o) = inp(lennum1 - o)
        Next
        If q <> 0 Then
            For i As Integer = 2 To q + 1
                ansArray2(i - 1) = "0"
            Next
            ansArray2(0) = "."
        Else
            ansArray2(0) = "."
        End If
        addR2 = ansArray2
    End Function
    'compares num1 and num2 and returns which one is larger
    Function CompR(ByVal n1 As String, ByVal n2 As String) As Object
        ' ansK and ansL count the characters before the first dot, or the whole string when there
        ' is no dot, so they are the integer-part lengths of n1 and n2; ".5" counts 0.
        Dim ansK As Integer
        Dim i As Integer
        ansK = 0
        For i = 1 To n1.Length
            If n1(i - 1) = "." Then Exit For
            ansK = ansK + 1
        Next
        Dim ansL As Integer
        Dim m As Integer
        ansL = 0
        For m = 1 To n2.Length
            If n2(m - 1) = "." Then Exit For
            ansL = ansL + 1
        Next
        Dim flagC As Integer
        flagC = 0
        ' A longer integer part means the larger number, except when the longer side is just "0"
        ' and the other has an empty integer part: ".5" against "0" gives ansK = 0 and ansL = 1
        ' and returns num1>num2.
        If (ansL > ansK) And (n2 <> "0") Then
            CompR = "num1<num2"
        ElseIf (ansL < ansK) And (n1 <> "0") Then
            CompR = "num1>num2"
        ElseIf (ansL > ansK) And (n2 = "0") Then
            CompR = "num1>num2"
        ElseIf (ansL < ansK) And (n1 = "0") Then
            CompR = "num1<num2"
        Else
            ' The integer parts have equal length here, so they are compared digit by digit from
            ' the left; the first differing digit decides, and flagC records that a verdict was
            ' reached.
            For i = 1 To ansK
                If Val(n1(i - 1)) > Val(n2(i - 1)) Then
                    CompR = "num1>num2"
                    flagC = 1
                    Exit For
                ElseIf Val(n1(i - 1)) < Val(n2(i - 1)) Then
                    CompR = "num1<num2"
                    flagC = 1
                    Exit For
                End If
            Next
            If flagC = 0 Then
                ' ansdCa - ansK and ansdCb - ansL are the lengths of the fractional parts
                ' including the dot, so 0 means the number has no dot at all.
                Dim ansdCa As Integer
                ansdCa = n1.Length
                Dim ansdCb As Integer
                ansdCb = n2.Length
                Dim j As Integer
                ' When both numbers have fractions, the loop walks the digits after the dot up to
                ' the length of the shorter fraction; with "3.25" and "3.2" only slot 2 is
                ' compared, it ties, and the length check below settles the result.
                If ((ansdCa - ansK) > (ansdCb - ansL)) And ((ansdCa - ansK) <> 0) And ((ansdCb - ansL) <> 0) Then
                    For j = 1 To ansdCb - ansL - 1
                        If Val(n2(ansL + j)) > Val(n1(ansK + j)) Then
                            CompR = "num1<num2"
                            flagC = 1
                            Exit For
                        ElseIf Val(n2(ansL + j)) < Val(n1(ansK + j)) Then
                            CompR = "num1>num2"
                            flagC = 1
                            Exit For
                        End If
                    Next
                ElseIf ((ansdCa - ansK) < (ansdCb - ansL)) And ((ansdCa - ansK) <> 0) And ((ansdCb - ansL) <> 0) Then
                    For j = 1 To ansdCa - ansK - 1
                        If Val(n1(ansK + j)) > Val(n2(ansL + j)) Then
                            CompR = "num1>num2"
                            flagC = 1
                            Exit For
                        ElseIf Val(n1(ansK + j)) < Val(n2(ansL + j)) Then
                            CompR = "num1<num2"
                            flagC = 1
                            Exit For
                        End If
                    Next
                ElseIf ((ansdCa - ansK) = (ansdCb - ansL)) And ((ansdCa - ansK) <> 0) And ((ansdCb - ansL) <> 0) Then
                    For j = 1 To ansdCa - ansK - 1
                        If Val(n1(ansK + j)) > Val(n2(ansL + j)) Then
                            CompR = "num1>num2"
                            flagC = 1
                            Exit For
                        ElseIf Val(n1(ansK + j)) < Val(n2(ansL + j)) Then
                            CompR = "num1<num2"
                            flagC = 1
                            Exit For
                        End If
                    Next
                ElseIf ((ansdCa - ansK) = 0) And ((ansdCb - ansL) <> 0) Then
                    CompR = "num1<num2"
                    flagC = 1
                ElseIf ((ansdCb - ansL) = 0) And ((ansdCa - ansK) <> 0) Then
                    CompR = "num1>num2"
                    flagC = 1
                ElseIf ((ansdCa - ansK) = 0) And ((ansdCb - ansL) = 0) Then
                    CompR = "num1=num2"
                    flagC = 1
                End If
            End If
            ' If the shared digits still tie, the longer string wins, so "3.25" against "3.2"
            ' (lengths 4 and 3) returns num1>num2, and equal lengths return num1=num2.
            If flagC = 0 Then
                If (n1.Length > n2.Length) Then
                    CompR = "num1>num2"
                ElseIf (n1.Length < n2.Length) Then
                    CompR = "num1<num2"
                Else
                    CompR = "num1=num2"
                End If

            End If

        End If
    End Function

    ''' <summary>
    ''' Compares decimal string n1 with n2, where n2 is handled as a whole number without a dot;
    ''' only n1's integer-part length ansK is measured, and n2's full length stands in for its
    ''' integer part.
    ''' </summary>
    Function compR2(ByVal n1 As String, ByVal n2 As String) As Object
        Dim lengthK As Integer
        Dim lengthL As Integer
        Dim ansK As Integer
        Dim i As Integer
        Dim flagC As Integer
        ansK = 0
        lengthK = n1.Length
        lengthL = n2.Length
        For i = 1 To lengthK
            If n1(i - 1) = "." Then Exit For
            ansK = ansK + 1
        Next
        flagC = 0
        ' Different lengths decide the result directly: "123.4" against "99" has ansK = 3 and
        ' lengthL = 2 and returns num1>num2.
        If lengthL > ansK Then
            compR2 = "num1<num2"
        ElseIf lengthL < ansK Then
            compR2 = "num1>num2"
        Else

            For i = 1 To ansK
                If Val(n1(i - 1)) > Val(n2(i - 1)) Then
                    compR2 = "num1>num2"
                    flagC = 1
                    Exit For
                ElseIf Val(n1(i - 1)) < Val(n2(i - 1)) Then
                    compR2 = "num1<num2"
                    flagC = 1
                    Exit For
                End If

            Next
            ' When the integer digits match, any characters after n1's integer part, even a lone
            ' dot, make n1 the larger, so "12.5" against "12" returns num1>num2; with nothing
            ' after the integer part the result is num1=num2.
            If flagC = 0 Then
                If (lengthK - ansK) <> 0 Then
                    compR2 = "num1>num2"
                    flagC = 1
                ElseIf (lengthK - ansK) = 0 Then
                    compR2 = "num1=num2"
                    flagC = 1
                End If
            End If

        End If

    End Function

#Region " Component Designer generated code "

    ''' <summary>
    ''' Controls are declared WithEvents so that methods with Handles clauses on these fields
    ''' receive their events, and assigning a new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents DonateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PasteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveAnsToNum1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveAnsToNum2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox12 As System.Windows.Forms.RichTextBox
#End Region

End Class
