' Adds and subtracts decimal numbers written as digit strings with an optional '.', one column at
' a time from the right. SumR and MinR first find each operand's '.' position and pass one or both
' operands to addR with the counts of integer and fraction characters they lack against the other.
' They then walk the two aligned strings right to left with a carry (iWarning) or borrow (iW) that
' passes through the '.' column unchanged, and trim leading and trailing zeros. SumR2 runs the
' same carry walk over whole-number strings aligned by length alone. SumR and SumR2 return Char
' arrays and MinR returns a String; MinR uses CompR only to pick the minuend, returns no sign, and
' uses RichTextBox12.Text as scratch space, so calling it overwrites that control's text.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first two loops measure where each '.' sits, and the branch table lines the operands up
    ''' through addR. The column loop adds right to left into tempNum, and the last three loops
    ''' strip leading zeros, then trailing fraction zeros. The result is a Char array assigned to
    ''' the untyped function result.
    ''' </summary>
    Function SumR(n1 As String, n2 As String)
        ' TrimDown is reused: first as the column sum inside the add loop, then reset as the count
        ' of leading characters to drop. iWarning is the carry, 0 or 1.
        Dim lenN1, lenN2, isDecimal1, isDecimal2, iL, iWarning, n, Count, TrimDown As Integer
        Dim tempNum(), arrSum(), NumZero() As Char
        Dim nM1, nM2 As String
        lenN1 = n1.Length
        lenN2 = n2.Length
        isDecimal1 = 0
        isDecimal2 = 0
        ' isDecimal ends as the index of the first '.', or the full length when there is none, so
        ' lenN - isDecimal is the length of the '.' plus fraction digits: "12.345" gives 2 and 4,
        ' "700" gives 3 and 0.
        For iL = 1 To lenN1
            If n1(iL - 1) = "." Then
                Exit For
            End If
            isDecimal1 = isDecimal1 + 1
        Next iL
        For iL = 1 To lenN2
            If n2(iL - 1) = "." Then
                Exit For
            End If
            isDecimal2 = isDecimal2 + 1
        Next iL
        ' The nine branches cover every pairing of >, < and = between the integer-part lengths and
        ' between the fraction-part lengths, so nM1 and nM2 are always assigned. The third addR
        ' argument is an integer shortfall and the fourth a fraction shortfall; mode 0 is only
        ' used with a zero fourth argument and mode 1 only with a zero third argument.
        If isDecimal1 > isDecimal2 And lenN1 - isDecimal1 > lenN2 - isDecimal2 Then
            ' n1 has both the longer integer part and the longer fraction, so only n2 is padded,
            ' by both shortfalls, and n1 is used as is.
            nM1 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            nM2 = n1
        ElseIf isDecimal1 > isDecimal2 And lenN1 - isDecimal1 < lenN2 - isDecimal2 Then
            nM1 = addR(n2, 0, isDecimal1 - isDecimal2, 0)
            nM2 = addR(n1, 1, 0, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
        ElseIf isDecimal1 < isDecimal2 And lenN1 - isDecimal1 > lenN2 - isDecimal2 Then
            nM1 = addR(n1, 0, isDecimal2 - isDecimal1, 0)
            nM2 = addR(n2, 1, 0, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
        ElseIf isDecimal1 < isDecimal2 And lenN1 - isDecimal1 < lenN2 - isDecimal2 Then
            nM1 = addR(n1, 2, isDecimal2 - isDecimal1, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
            nM2 = n2
        ElseIf isDecimal1 = isDecimal2 And lenN1 - isDecimal1 > lenN2 - isDecimal2 Then
            nM1 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            nM2 = n1
        ElseIf isDecimal1 > isDecimal2 And lenN1 - isDecimal1 = lenN2 - isDecimal2 Then
            nM1 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            nM2 = n1
        ElseIf isDecimal1 = isDecimal2 And lenN1 - isDecimal1 < lenN2 - isDecimal2 Then
            nM1 = addR(n2, 0, isDecimal1 - isDecimal2, 0)
            nM2 = addR(n1, 1, 0, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
        ElseIf isDecimal1 < isDecimal2 And lenN1 - isDecimal1 = lenN2 - isDecimal2 Then
            nM1 = addR(n1, 0, isDecimal2 - isDecimal1, 0)
            nM2 = addR(n2, 1, 0, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
        ElseIf isDecimal1 = isDecimal2 And lenN1 - isDecimal1 = lenN2 - isDecimal2 Then
            nM1 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            nM2 = n1
        End If
        ' The loop below indexes nM2 with positions taken from nM1, so it relies on the two
        ' aligned strings having the same length and the '.' at the same index.
        n = nM1.Length - 1
        TrimDown = 0
        iWarning = 0
        ' tempNum gets n + 2 slots: slot 0 is kept for a final carry, slots 1..n take the column
        ' results, and the last slot is never written and is not copied out later.
        ReDim tempNum(n + 1)
        For iL = 1 To n + 1
            tempNum(iL - 1) = "0"
        Next iL
        ' Columns are read from index n - 1 down to 0, and the result for source index k lands in
        ' tempNum slot k + 1, leaving slot 0 free for a carry out of the leftmost column.
        For iL = 1 To n
            If Not (nM1(n - iL) = ".") And Not (nM2(n - iL) = ".") Then
                ' A column sum is at most 9 + 9 + 1 = 19; the chain maps 10..19 to the units digit
                ' with carry 1 and 0..9 to itself with carry 0. Example: 7 + 8 with an incoming
                ' carry gives 16, so the slot gets "6" and the carry stays 1. A non-digit reads as
                ' 0 through Val.
                TrimDown = Val(nM1(n - iL)) + Val(nM2(n - iL)) + iWarning
                If TrimDown = 19 Then
                    tempNum(n + 1 - iL) = "9"
                    iWarning = 1
                ElseIf TrimDown = "18" Then
                    tempNum(n + 1 - iL) = "8"
                    iWarning = 1
                ElseIf TrimDown = 17 Then
                    tempNum(n + 1 - iL) = "7"
                    iWarning = 1
                ElseIf TrimDown = 16 Then
                    tempNum(n + 1 - iL) = "6"
                    iWarning = 1
                ElseIf TrimDown = 15 Then
                    tempNum(n + 1 - iL) = "5"
                    iWarning = 1
                ElseIf TrimDown = 14 Then
                    tempNum(n + 1 - iL) = "4"
                    iWarning = 1
                ElseIf TrimDown = 13 Then
                    tempNum(n + 1 - iL) = "3"
                    iWarning = 1
                ElseIf TrimDown = 12 Then
                    tempNum(n + 1 - iL) = "2"
                    iWarning = 1
                ElseIf TrimDown = 11 Then
                    tempNum(n + 1 - iL) = "1"
                    iWarning = 1
                ElseIf TrimDown = 10 Then
                    tempNum(n + 1 - iL) = "0"
                    iWarning = 1
                ElseIf TrimDown = 9 Then
                    tempNum(n + 1 - iL) = "9"
                    iWarning = 0
                ElseIf TrimDown = 8 Then
                    tempNum(n + 1 - iL) = "8"
                    iWarning = 0
                ElseIf TrimDown = 7 Then
                    tempNum(n + 1 - iL) = "7"
                    iWarning = 0
                ElseIf TrimDown = 6 Then
                    tempNum(n + 1 - iL) = "6"
                    iWarning = 0
                ElseIf TrimDown = 5 Then
                    tempNum(n + 1 - iL) = "5"
                    iWarning = 0
                ElseIf TrimDown = 4 Then
                    tempNum(n + 1 - iL) = "4"
                    iWarning = 0
                ElseIf TrimDown = 3 Then
                    tempNum(n + 1 - iL) = "3"
                    iWarning = 0
                ElseIf TrimDown = 2 Then
                    tempNum(n + 1 - iL) = "2"
                    iWarning = 0
                ElseIf TrimDown = 1 Then
                    tempNum(n + 1 - iL) = "1"
                    iWarning = 0
                ElseIf TrimDown = 0 Then
                    tempNum(n + 1 - iL) = "0"
                    iWarning = 0
                End If
            ElseIf (nM1(n - iL) = "." Or nM2(n - iL) = ".") Then
                ' The '.' column copies the point and leaves iWarning alone, so a carry out of the
                ' first fraction digit passes into the last integer digit.
                tempNum(n + 1 - iL) = "."
            End If
            ' On the last column a pending carry is written to slot 0; with no carry that slot
            ' keeps its "0" for the leading trim below.
            If iL = n And iWarning = 1 Then
                tempNum(n + 1 - iL - 1) = "1"
            End If
        Next iL
        TrimDown = 0
        For iL = 1 To n
            ' The leading scan stops at the first nonzero digit or at '.', since Val of a
            ' non-digit Char is 0, and before the last slot, so a zero sum keeps its "0". A zero
            ' just before '.' is therefore dropped as well: "0.5" becomes ".5".
            If Not (Val(tempNum(iL - 1)) < 1 And Not (tempNum(iL - 1) = ".")) Then
                Exit For
            End If
            TrimDown = TrimDown + 1
        Next iL
        ' NumZero takes tempNum slots TrimDown..n, filled from its index n - TrimDown down to 0.
        ' ReDim takes an upper bound, so the array has one extra element left at the Char default,
        ' which the trailing scan reads first.
        ReDim NumZero(n + 1 - (TrimDown))
        For iL = 1 To n + 1 - (TrimDown)
            NumZero((n + 1 - (TrimDown)) - iL) = tempNum((n + 1) - iL)
        Next iL
        ' Count ends as the index of the '.' in NumZero, or its full length when there is none, in
        ' which case the trailing scan below runs zero times.
        Count = 0
        For iL = 1 To NumZero.Length
            If NumZero(iL - 1) = "." Then
                Exit For
            End If
            Count = Count + 1
        Next iL
        ' n is reused to count trailing characters to drop, scanning from the end back to the '.';
        ' the spare slot, zeros and the '.' itself all have Val 0 and are counted. Example:
        ' "12.50" plus the spare counts the spare and the "0", stops at "5" and leaves "12.5";
        ' "12.00" counts down through the '.', leaving "12".
        n = 0
        For iL = 1 To NumZero.Length - Count
            If Val(NumZero(NumZero.Length - iL)) >= 1 Then
                Exit For
            End If
            n = n + 1
        Next iL
        'size control
        ReDim arrSum(NumZero.Length - n)
        ' Copies the first NumZero.Length - n characters; arrSum again has one spare slot from its
        ' ReDim bound.
        For iL = 1 To NumZero.Length - n
            arrSum(iL - 1) = NumZero(iL - 1)
        Next iL
        SumR = arrSum
    End Function
    ''' <summary>
    ''' Adds two strings as whole digit strings with no '.' handling: every character goes through
    ''' Val, so anything but a digit counts as 0. The shorter operand is passed to addR with the
    ''' length difference, and Start then bounds the column loop.
    ''' </summary>
    Function SumR2(n1 As String, n2 As String)
        Dim lenN1, lenN2, Warning, iA, i, Zero, Start As Integer
        Dim Answer() As Char
        Dim num1Final, num2Final As String
        lenN1 = n1.Length
        lenN2 = n2.Length
        ' num1Final takes the longer input unchanged, or n1 on a tie, and num2Final the other
        ' operand.
        If lenN1 > lenN2 Then
            num2Final = addR(n2, 0, lenN1 - lenN2, 0)
            num1Final = n1
            ' With unequal lengths Start is one less than the aligned string's length; the loop
            ' reads indices Start - 1 down to 0 of both strings.
            Start = num2Final.Length - 1
        ElseIf lenN1 < lenN2 Then
            num2Final = (addR(n1, 0, (lenN2 - lenN1), 0))
            num1Final = n2
            Start = num2Final.Length - 1
        ElseIf lenN1 = lenN2 Then
            num2Final = n2
            num1Final = n1
            ' Equal lengths skip addR, and Start takes the full length so every index from Length
            ' - 1 down to 0 is added.
            Start = num2Final.Length
        End If
        iA = 0
        Warning = 0
        ' Answer has Start + 2 slots: slot 0 for a final carry, slots 1..Start for the column
        ' digits, and a last slot that is never written and not copied.
        ReDim Answer((Start + 1))
        For i = 1 To Start + 1
            Answer(i - 1) = "0"
        Next i
        For i = 1 To Start
            ' Same carry rule as SumR: a column sum of 10..19 writes its units digit and sets
            ' Warning, 0..9 writes itself and clears it.
            iA = Val(num2Final(Start - i)) + Val(num1Final(Start - i)) + Warning
            If iA = 19 Then
                Answer((Start + 1) - i) = "9"
                Warning = 1
            ElseIf iA = "18" Then
                Answer((Start + 1) - i) = "8"
                Warning = 1
            ElseIf iA = 17 Then
                Answer((Start + 1) - i) = "7"
                Warning = 1
            ElseIf iA = 16 Then
                Answer((Start + 1) - i) = "6"
                Warning = 1
            ElseIf iA = 15 Then
                Answer((Start + 1) - i) = "5"
                Warning = 1
            ElseIf iA = 14 Then
                Answer((Start + 1) - i) = "4"
                Warning = 1
            ElseIf iA = 13 Then
                Answer((Start + 1) - i) = "3"
                Warning = 1
            ElseIf iA = 12 Then
                Answer((Start + 1) - i) = "2"
                Warning = 1
            ElseIf iA = 11 Then
                Answer((Start + 1) - i) = "1"
                Warning = 1
            ElseIf iA = 10 Then
                Answer((Start + 1) - i) = "0"
                Warning = 1
            ElseIf iA = 9 Then
                Answer((Start + 1) - i) = "9"
                Warning = 0
            ElseIf iA = 8 Then
                Answer((Start + 1) - i) = "8"
                Warning = 0
            ElseIf iA = 7 Then
                Answer((Start + 1) - i) = "7"
                Warning = 0
            ElseIf iA = 6 Then
                Answer((Start + 1) - i) = "6"
                Warning = 0
            ElseIf iA = 5 Then
                Answer((Start + 1) - i) = "5"
                Warning = 0
            ElseIf iA = 4 Then
                Answer((Start + 1) - i) = "4"
                Warning = 0
            ElseIf iA = 3 Then
                Answer((Start + 1) - i) = "3"
                Warning = 0
            ElseIf iA = 2 Then
                Answer((Start + 1) - i) = "2"
                Warning = 0
            ElseIf iA = 1 Then
                Answer((Start + 1) - i) = "1"
                Warning = 0
            ElseIf iA = 0 Then
                Answer((Start + 1) - i) = "0"
                Warning = 0
            End If
            ' A carry left after the leftmost column goes into slot 0.
            If i = Start And Warning = 1 Then
                Answer((Start + 1) - i - 1) = "1"
            End If
        Next i
        Zero = 0
        ' Only slot 0 can be dropped, and Zero is 1 when no final carry was written there.
        ' Example: "45" + "67" fills Answer with "112" and keeps all three; "12" + "34" leaves
        ' "046", and the copy drops the "0" to give "46".
        If Answer(0) = "0" Then
            Zero = 1
        End If
        ' SumAns2 receives Answer slots Zero..Start in order; its last element, from the Dim upper
        ' bound, is left at the Char default.
        Dim SumAns2(Start + 1 - Zero) As Char
        For i = 1 To Start + 1 - Zero
            SumAns2((Start) + 1 - Zero - i) = Answer((Start) + 1 - i)
        Next i
        Return SumAns2
    End Function
    ''' <summary>
    ''' After locating each '.', it asks CompR for the order of the inputs and lines them up with
    ''' addR so that nM1 is the operand subtracted from. It then runs a borrow loop and trims the
    ''' result. The returned String has no sign: it holds the digits of nM1 minus nM2.
    ''' </summary>
    Function MinR(n1 As String, n2 As String)
        ' iW is the borrow, 0 or 1, and minOp the digit for the current column; TrimDown,
        ' TrimDown2 and TrimDown3 hold the leading characters to drop, the '.' index and the
        ' trailing characters to drop.
        Dim lenN1, lenN2, minOp, isDecimal1, isDecimal2, n, iL, iW, Count, TrimDown, TrimDown2, TrimDown3 As Integer
        Dim tempNum(), MinAnswer(), SumNum() As Char
        Dim Sign, Ninus, MinResult, nM1, nM2 As String
        lenN1 = n1.Length
        lenN2 = n2.Length
        isDecimal1 = 0
        isDecimal2 = 0
        For iL = 1 To lenN1
            If n1(iL - 1) = "." Then
                Exit For
            End If
            isDecimal1 = isDecimal1 + 1
        Next iL
        For iL = 1 To lenN2
            If n2(iL - 1) = "." Then
                Exit For
            End If
            isDecimal2 = isDecimal2 + 1
        Next iL
        ' Sign is only consulted when both integer parts have the same length; otherwise the
        ' operand with more integer characters becomes nM1 whatever CompR returns.
        Sign = CompR(n1, n2)
        If isDecimal1 > isDecimal2 And lenN1 - isDecimal1 > lenN2 - isDecimal2 Then
            nM2 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            nM1 = n1
            n = nM1.Length
        ElseIf isDecimal1 > isDecimal2 And lenN1 - isDecimal1 < lenN2 - isDecimal2 Then
            nM2 = addR(n2, 0, isDecimal1 - isDecimal2, 0)
            ' Branches that pad the minuend pass it through RichTextBox12.Text and read n back
            ' from the control, so after MinR returns that control is left holding the aligned
            ' minuend.
            RichTextBox12.Text = n1
            nM1 = addR(RichTextBox12.Text, 1, 0, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
            RichTextBox12.Text = nM1
            n = RichTextBox12.Text.Length
        ElseIf isDecimal1 < isDecimal2 And lenN1 - isDecimal1 > lenN2 - isDecimal2 Then
            nM2 = addR(n1, 0, isDecimal2 - isDecimal1, 0)
            RichTextBox12.Text = n2
            nM1 = addR(RichTextBox12.Text, 1, 0, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            RichTextBox12.Text = nM1
            n = RichTextBox12.Text.Length
        ElseIf isDecimal1 < isDecimal2 And lenN1 - isDecimal1 < lenN2 - isDecimal2 Then
            nM2 = addR(n1, 2, isDecimal2 - isDecimal1, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
            nM1 = n2
            n = nM1.Length
        ElseIf isDecimal1 = isDecimal2 And lenN1 - isDecimal1 > lenN2 - isDecimal2 Then
            ' With equal integer lengths CompR decides the roles: for "num1>num2" n1 is the
            ' minuend, for "num1<num2" and "num1=num2" n2 is.
            If Sign = "num1>num2" Then
                nM2 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
                nM1 = n1
                n = nM1.Length
            ElseIf Sign = "num1<num2" Then
                RichTextBox12.Text = n2
                nM1 = addR(RichTextBox12.Text, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
                nM2 = n1
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            ElseIf Sign = "num1=num2" Then
                RichTextBox12.Text = n2
                nM1 = addR(RichTextBox12.Text, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
                nM2 = n1
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            End If
        ElseIf isDecimal1 > isDecimal2 And lenN1 - isDecimal1 = lenN2 - isDecimal2 Then
            nM2 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            nM1 = n1
            n = nM1.Length
        ElseIf isDecimal1 = isDecimal2 And lenN1 - isDecimal1 < lenN2 - isDecimal2 Then
            If Sign = "num1>num2" Then
                nM2 = addR(n2, 0, isDecimal1 - isDecimal2, 0)
                RichTextBox12.Text = n1
                nM1 = addR(RichTextBox12.Text, 1, 0, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            ElseIf Sign = "num1<num2" Then
                RichTextBox12.Text = n2
                nM1 = addR(RichTextBox12.Text, 0, isDecimal1 - isDecimal2, 0)
                nM2 = addR(n1, 1, 0, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            ElseIf Sign = "num1=num2" Then
                RichTextBox12.Text = n2
                nM1 = addR(RichTextBox12.Text, 0, isDecimal1 - isDecimal2, 0)
                nM2 = addR(n1, 1, 0, (lenN2 - isDecimal2) - (lenN1 - isDecimal1))
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            End If
        ElseIf isDecimal1 < isDecimal2 And lenN1 - isDecimal1 = lenN2 - isDecimal2 Then
            nM2 = addR(n1, 0, isDecimal2 - isDecimal1, 0)
            RichTextBox12.Text = n2
            nM1 = addR(RichTextBox12.Text, 1, 0, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
            RichTextBox12.Text = nM1
            n = RichTextBox12.Text.Length
        ElseIf isDecimal1 = isDecimal2 And lenN1 - isDecimal1 = lenN2 - isDecimal2 Then
            If Sign = "num1>num2" Then
                nM2 = addR(n2, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
                nM1 = n1
                n = nM1.Length
            ElseIf Sign = "num1<num2" Then
                RichTextBox12.Text = n2
                nM1 = addR(RichTextBox12.Text, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
                nM2 = n1
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            ElseIf Sign = "num1=num2" Then
                RichTextBox12.Text = n2
                nM1 = addR(RichTextBox12.Text, 2, isDecimal1 - isDecimal2, (lenN1 - isDecimal1) - (lenN2 - isDecimal2))
                nM2 = n1
                RichTextBox12.Text = nM1
                n = RichTextBox12.Text.Length
            End If
        End If
        ' tempNum has n + 1 slots; the column loop writes each result at the same index it reads,
        ' 0..n - 1, and the last slot stays at the Char default.
        iW = 0
        minOp = 0
        ReDim tempNum(n)
        For iL = 1 To n
            tempNum(iL - 1) = "0"
        Next iL
        ' Unlike SumR, this loop reads every index of the aligned strings, n - 1 down to 0,
        ' indexing nM2 with nM1's positions.
        For iL = 1 To n
            If Not (nM1(n - iL) = ".") And Not (nM2(n - iL) = ".") Then
                ' A larger top digit subtracts the borrow and clears it; a smaller one adds 10,
                ' subtracts the borrow and sets it; equal digits give 0 with no borrow, or 9 with
                ' the borrow passed on. Example: "52" minus "37": 2 < 7 gives 10 + 2 - 7 = 5 with
                ' a borrow, then 5 - 3 - 1 = 1, so tempNum is "15".
                If Val(nM1(n - iL)) > Val(nM2(n - iL)) Then
                    If iW = 0 Then
                        minOp = Val(nM1(n - iL)) - Val(nM2(n - iL))
                        If minOp = 9 Then
                            tempNum(n - iL) = "9"
                            iW = 0
                        ElseIf minOp = 8 Then
                            tempNum(n - iL) = "8"
                            iW = 0
                        ElseIf minOp = 7 Then
                            tempNum(n - iL) = "7"
                            iW = 0
                        ElseIf minOp = 6 Then
                            tempNum(n - iL) = "6"
                            iW = 0
                        ElseIf minOp = 5 Then
                            tempNum(n - iL) = "5"
                            iW = 0
                        ElseIf minOp = 4 Then
                            tempNum(n - iL) = "4"
                            iW = 0
                        ElseIf minOp = 3 Then
                            tempNum(n - iL) = "3"
                            iW = 0
                        ElseIf minOp = 2 Then
                            tempNum(n - iL) = "2"
                            iW = 0
                        ElseIf minOp = 1 Then
                            tempNum(n - iL) = "1"
                            iW = 0
                        ElseIf minOp = 0 Then
                            tempNum(n - iL) = "0"
                            iW = 0
                        End If
                    ElseIf iW = 1 Then
                        minOp = Val(nM1(n - iL)) - Val(nM2(n - iL)) - 1
                        If minOp = 9 Then
                            tempNum(n - iL) = "9"
                            iW = 0
                        ElseIf minOp = 8 Then
                            tempNum(n - iL) = "8"
                            iW = 0
                        ElseIf minOp = 7 Then
                            tempNum(n - iL) = "7"
                            iW = 0
                        ElseIf minOp = 6 Then
                            tempNum(n - iL) = "6"
                            iW = 0
                        ElseIf minOp = 5 Then
                            tempNum(n - iL) = "5"
                            iW = 0
                        ElseIf minOp = 4 Then
                            tempNum(n - iL) = "4"
                            iW = 0
                        ElseIf minOp = 3 Then
                            tempNum(n - iL) = "3"
                            iW = 0
                        ElseIf minOp = 2 Then
                            tempNum(n - iL) = "2"
                            iW = 0
                        ElseIf minOp = 1 Then
                            tempNum(n - iL) = "1"
                            iW = 0
                        ElseIf minOp = 0 Then
                            tempNum(n - iL) = "0"
                            iW = 0
                        End If
                    End If
                ElseIf Val(nM1(n - iL)) < Val(nM2(n - iL)) Then
                    If iW = 0 Then
                        minOp = 10 + Val(nM1(n - iL)) - Val(nM2(n - iL))
                        If minOp = 9 Then
                            tempNum(n - iL) = "9"
                            iW = 1
                        ElseIf minOp = 8 Then
                            tempNum(n - iL) = "8"
                            iW = 1
                        ElseIf minOp = 7 Then
                            tempNum(n - iL) = "7"
                            iW = 1
                        ElseIf minOp = 6 Then
                            tempNum(n - iL) = "6"
                            iW = 1
                        ElseIf minOp = 5 Then
                            tempNum(n - iL) = "5"
                            iW = 1
                        ElseIf minOp = 4 Then
                            tempNum(n - iL) = "4"
                            iW = 1
                        ElseIf minOp = 3 Then
                            tempNum(n - iL) = "3"
                            iW = 1
                        ElseIf minOp = 2 Then
                            tempNum(n - iL) = "2"
                            iW = 1
                        ElseIf minOp = 1 Then
                            tempNum(n - iL) = "1"
                            iW = 1
                        ElseIf minOp = 0 Then
                            tempNum(n - iL) = "0"
                            iW = 1
                        End If
                    ElseIf iW = 1 Then
                        minOp = 10 + Val(nM1(n - iL)) - Val(nM2(n - iL)) - 1
                        If minOp = 9 Then
                            tempNum(n - iL) = "9"
                            iW = 1
                        ElseIf minOp = 8 Then
                            tempNum(n - iL) = "8"
                            iW = 1
                        ElseIf minOp = 7 Then
                            tempNum(n - iL) = "7"
                            iW = 1
                        ElseIf minOp = 6 Then
                            tempNum(n - iL) = "6"
                            iW = 1
                        ElseIf minOp = 5 Then
                            tempNum(n - iL) = "5"
                            iW = 1
                        ElseIf minOp = 4 Then
                            tempNum(n - iL) = "4"
                            iW = 1
                        ElseIf minOp = 3 Then
                            tempNum(n - iL) = "3"
                            iW = 1
                        ElseIf minOp = 2 Then
                            tempNum(n - iL) = "2"
                            iW = 1
                        ElseIf minOp = 1 Then
                            tempNum(n - iL) = "1"
                            iW = 1
                        ElseIf minOp = 0 Then
                            tempNum(n - iL) = "0"
                            iW = 1
                        End If
                    End If
                Else
                    If iW = 0 Then
                        tempNum(n - iL) = "0"
                        iW = 0
                    ElseIf iW = 1 Then
                        tempNum(n - iL) = "9"
                        iW = 1
                    End If
                End If
            ElseIf (nM1(n - iL) = "." Or nM2(n - iL) = ".") Then
                ' The '.' column leaves iW untouched, so a borrow taken in the fraction is paid by
                ' the last integer digit.
                tempNum(n - iL) = "."
            End If
        Next iL
        Count = tempNum.Length
        ' Ninus includes the unwritten last slot; Val reads the leading number from it, and an
        ' all-zero difference such as "00.00" returns "0" directly, skipping the trims.
        Ninus = New String(tempNum)
        If Val(Ninus) = 0 Then
            MinResult = "0"
        Else
            ' Example: tempNum "0.50" drops its first "0" and stops at '.', so TrimDown is 1.
            TrimDown = 0
            For iL = 1 To n
                If Not (Val(tempNum(iL - 1)) < 1 And Not (tempNum(iL - 1) = ".")) Then
                    Exit For
                End If
                TrimDown = TrimDown + 1
            Next iL
            ' SumNum copies tempNum slots TrimDown..n - 1 to its indices 0..n - TrimDown - 1, plus
            ' one spare slot from ReDim, which the trailing scan counts as a zero.
            ReDim SumNum(n - TrimDown)
            For iL = 1 To n - TrimDown
                SumNum((n - TrimDown) - iL) = tempNum(n - iL)
            Next iL
            ' TrimDown2 is the '.' index, or SumNum.Length when there is none, which leaves the
            ' trailing scan empty so whole-number results keep their zeros.
            TrimDown2 = 0
            For iL = 1 To SumNum.Length
                If SumNum(iL - 1) = "." Then
                    Exit For
                End If
                TrimDown2 = TrimDown2 + 1
            Next iL
            ' TrimDown3 counts from the end back to the '.', over the spare slot, zeros and the
            ' point itself. Continuing the example: ".50" plus the spare counts 2 and stops at
            ' "5", so MinAnswer gets ".5".
            TrimDown3 = 0
            For iL = 1 To SumNum.Length - TrimDown2
                If Val(SumNum(SumNum.Length - iL)) >= 1 Then
                    Exit For
                End If
                TrimDown3 = TrimDown3 + 1
            Next iL
            'size control
            ReDim MinAnswer(SumNum.Length - TrimDown3)
            For iL = 1 To SumNum.Length - TrimDown3
                MinAnswer(iL - 1) = SumNum(iL - 1)
            Next iL
            MinResult = New String(MinAnswer)
        End If
        MinR = MinResult
    End Function
End Class
