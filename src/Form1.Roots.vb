' Two routines take roots of numbers held as decimal strings, with all arithmetic done by the
' string helpers mulR, CompR, MinR, SumR, divR and xnR. sqrtR builds a square root one digit at a
' time: it shifts the input into a normalized target, picks each root digit as the largest whose
' square stays at or below that target, then scales the result back by a power of ten. sqnR0
' starts from half the input and repeatedly corrects its estimate until two successive estimates
' differ by at most .01. Both routines pass operands through RichTextBox8, RichTextBox9 and, in
' sqnR0, RichTextBox12, using them as scratch registers. Whatever those boxes held before a call
' is overwritten.
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    '''''''''''''''''''
    '''sqrtR function'''
    '''''''''''''''''''
    Public Function sqrtR(ByVal n1 As String, ByVal nl1 As Double)
        ' sqrtR returns the square root of the decimal string n1 as text. N is the working copy
        ' that every later step reads.
        Dim N As String = n1 'nString
        Dim NL As Double = nl1 'nLong
        Dim DecPlaces As Integer 'nCountDec
        Dim DecZero As Integer 'nDecFill1
        Dim TmpN1() As Char
        Dim TmpN2() As Char
        Dim TmpN3() As Char
        Dim RSTMP As String
        Dim CompV As Integer 'if N have part dec or not
        Dim CompNl As Integer
        Dim J, K As Integer

        ' counter dec
        If N = "0" Then
            Return "0"
        End If
        ' DecPlaces ends as the number of characters before the first ".", or the whole length
        ' when there is no dot. For example, "144" gives 3 and "12.25" gives 2.
        DecPlaces = 0
        For K = 1 To N.Length
            If N(K - 1) = "." Then
                Exit For
            End If
            DecPlaces = DecPlaces + 1 '0
        Next K

        ' When N has no dot, the even branch adds a leading "." without removing one, so it needs
        ' N.Length + 1 characters; DecZero supplies that extra slot.
        If (N.Length - DecPlaces) = 0 Then
            DecZero = 1
        Else
            DecZero = 0
        End If

        ReDim TmpN1(N.Length + DecZero)

        ' With an even count of integer digits, TmpN1 becomes "." followed by every digit, which
        ' is N divided by 10^DecPlaces. For example, "12.25" becomes ".1225". Its root then needs
        ' a factor of 10^(DecPlaces/2) added back at the end.
        If (DecPlaces / 2 - Floor(DecPlaces / 2)) = 0 Then
            TmpN1(0) = "."
            J = 2
            For K = 1 To N.Length
                If N(K - 1) <> "." Then
                    TmpN1(J - 1) = N(K - 1)
                    J = J + 1
                End If
            Next K
            CompV = 0
        ElseIf (N.Length - DecPlaces) = 0 And DecPlaces = 1 Then
            TmpN1(0) = N(0)
            CompV = 1
        Else
            ' With an odd count, the layout is the first digit, then ".", then the remaining
            ' digits, which divides N by 10^(DecPlaces-1). For example, "144" becomes "1.44", so
            ' the target lies in the one-digit range.
            TmpN1(0) = N(0)
            TmpN1(1) = "."
            J = 3
            For K = 2 To N.Length
                If N(K - 1) <> "." Then
                    TmpN1(J - 1) = N(K - 1)
                    J = J + 1
                End If
            Next K
            CompV = 1
        End If

        ' J is the digit count of the restoring factor 10^(J-1). An even DecPlaces of 4 gives J =
        ' 3 ("100"), an odd DecPlaces of 3 gives J = 2 ("10"), and 0 or a single digit gives "1".
        If CompV = 0 Then
            If DecPlaces = 0 Then
                J = 1
            Else
                J = Round(DecPlaces / 2 + 1)
            End If
        Else
            If DecPlaces = 1 Then
                J = 1
            Else
                J = Round((DecPlaces - 1) / 2 + 1)
            End If
        End If

        ' TmpN2 becomes "1" followed by J-1 zeros, the power of ten applied in the final multiply.
        ' Its upper bound J leaves one element that the loop does not fill.
        ReDim TmpN2(J)
        For K = 1 To J
            If K = 1 Then
                TmpN2(K - 1) = "1"
            Else
                TmpN2(K - 1) = "0"
            End If
        Next K
        ' counter dec original

        CompNl = Ceiling(N.Length / 2) + 4
        ' CompNl is the number of root positions, counting the dot. For example, a length of 3
        ' gives Ceiling(1.5) + 4 = 6. ReDim creates one element more than the loops fill.
        ReDim TmpN3(CompNl)
        ' TmpN3 is prefilled with zeros, with the dot placed first for CompV = 0 or second for
        ' CompV = 1 to match TmpN1's layout. The zeros matter because an exact match leaves the
        ' loop early and keeps every later position at zero.
        If CompV = 0 Then
            For K = 1 To CompNl
                If K = 1 Then
                    TmpN3(K - 1) = "."
                Else
                    TmpN3(K - 1) = "0"
                End If
            Next K
        Else
            For K = 1 To CompNl
                If K = 2 Then
                    TmpN3(K - 1) = "."
                Else
                    TmpN3(K - 1) = "0"
                End If
            Next K
        End If

        ' Both scratch boxes are reset here; any text shown in them before the call is lost.
        RichTextBox8.Text = "0"
        RichTextBox9.Text = "0"

        J = 0

        ' Each non-dot position is settled by a fixed decision tree. It tries 5 first, then 2 or
        ' 7, then 1, 3, 6 or 8, then 0, 4, 5 or 9. It keeps the largest digit whose partial root
        ' squared is at most TmpN1, using at most four mulR squarings per digit.
        For K = 1 To CompNl

            If CompV = 0 Then
                If K = 1 Then
                    TmpN3(K - 1) = "."
                Else


                    ' The trial root with 5 in the current position is squared and compared with
                    ' the target. CompR answers with one of three fixed strings, and the branches
                    ' below match them literally.
                    TmpN3(K - 1) = "5"
                    RichTextBox8.Text = New String(TmpN3)
                    RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                    RichTextBox9.Text = New String(TmpN1)
                    RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)

                    ' Five squared overshoots, so the digit must come from 0 to 4.
                    If RSTMP = "num1>num2" Then
                        TmpN3(K - 1) = "2"

                        RichTextBox8.Text = New String(TmpN3)
                        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                        RichTextBox9.Text = New String(TmpN1)
                        RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                        If RSTMP = "num1>num2" Then
                            TmpN3(K - 1) = "1"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "0"
                                ' Continue For keeps the chosen digit and moves to the next
                                ' position. An Exit For on "num1=num2" means the partial root
                                ' squares exactly to the target, so the search stops there.
                                Continue For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "1"
                                Continue For
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "1"
                                Exit For
                            End If
                        ElseIf RSTMP = "num1=num2" Then
                            TmpN3(K - 1) = "2"
                            Exit For
                        ElseIf RSTMP = "num1<num2" Then
                            TmpN3(K - 1) = "3"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                ' Three overshot and two was already known to fit, so two is the
                                ' answer without another multiply.
                                TmpN3(K - 1) = "2"
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "3"
                                Exit For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "4"
                                RichTextBox8.Text = New String(TmpN3)
                                RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                                RichTextBox9.Text = New String(TmpN1)
                                RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                                If RSTMP = "num1>num2" Then
                                    TmpN3(K - 1) = "3"
                                ElseIf RSTMP = "num1<num2" Then
                                    TmpN3(K - 1) = "4"
                                ElseIf RSTMP = "num1=num2" Then
                                    TmpN3(K - 1) = "4"
                                    Exit For
                                End If
                            End If
                        End If
                    ElseIf RSTMP = "num1=num2" Then
                        TmpN3(K - 1) = "5"
                        Exit For
                    ElseIf RSTMP = "num1<num2" Then
                        ' Five fits, so the digit comes from 5 to 9, and the tree continues upward
                        ' from 7.
                        TmpN3(K - 1) = "7"
                        RichTextBox8.Text = New String(TmpN3)
                        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                        RichTextBox9.Text = New String(TmpN1)
                        RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                        If RSTMP = "num1>num2" Then
                            TmpN3(K - 1) = "6"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "5"
                                Continue For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "6"
                                Continue For
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "6"
                                Exit For
                            End If
                        ElseIf RSTMP = "num1=num2" Then
                            TmpN3(K - 1) = "7"
                            Exit For
                        ElseIf RSTMP = "num1<num2" Then
                            TmpN3(K - 1) = "8"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "7"
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "8"
                                Exit For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "9"
                                RichTextBox8.Text = New String(TmpN3)
                                RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                                RichTextBox9.Text = New String(TmpN1)
                                RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                                If RSTMP = "num1>num2" Then
                                    TmpN3(K - 1) = "8"
                                ElseIf RSTMP = "num1<num2" Then
                                    TmpN3(K - 1) = "9"
                                ElseIf RSTMP = "num1=num2" Then
                                    TmpN3(K - 1) = "9"
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf CompV = 1 Then
                ' In this layout the dot is the second character, so position 1 is searched as the
                ' root's integer digit. That digit lies between 1 and 3, since the target lies in
                ' the one-digit range.
                If K = 2 Then
                    TmpN3(K - 1) = "."
                Else

                    ' This decision tree repeats the CompV = 0 tree exactly, so any change made
                    ' there must be made here as well.
                    TmpN3(K - 1) = "5"
                    RichTextBox8.Text = New String(TmpN3)
                    RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                    RichTextBox9.Text = New String(TmpN1)
                    RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)

                    If RSTMP = "num1>num2" Then
                        TmpN3(K - 1) = "2"

                        RichTextBox8.Text = New String(TmpN3)
                        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                        RichTextBox9.Text = New String(TmpN1)
                        RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                        If RSTMP = "num1>num2" Then
                            TmpN3(K - 1) = "1"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "0"
                                Continue For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "1"
                                Continue For
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "1"
                                Exit For
                            End If
                        ElseIf RSTMP = "num1=num2" Then
                            TmpN3(K - 1) = "2"
                            Exit For
                        ElseIf RSTMP = "num1<num2" Then
                            TmpN3(K - 1) = "3"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "2"
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "3"
                                Exit For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "4"
                                RichTextBox8.Text = New String(TmpN3)
                                RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                                RichTextBox9.Text = New String(TmpN1)
                                RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                                If RSTMP = "num1>num2" Then
                                    TmpN3(K - 1) = "3"
                                ElseIf RSTMP = "num1<num2" Then
                                    TmpN3(K - 1) = "4"
                                ElseIf RSTMP = "num1=num2" Then
                                    TmpN3(K - 1) = "4"
                                    Exit For
                                End If
                            End If
                        End If
                    ElseIf RSTMP = "num1=num2" Then
                        TmpN3(K - 1) = "5"
                        Exit For
                    ElseIf RSTMP = "num1<num2" Then
                        TmpN3(K - 1) = "7"
                        RichTextBox8.Text = New String(TmpN3)
                        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                        RichTextBox9.Text = New String(TmpN1)
                        RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                        If RSTMP = "num1>num2" Then
                            TmpN3(K - 1) = "6"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "5"
                                Continue For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "6"
                                Continue For
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "6"
                                Exit For
                            End If
                        ElseIf RSTMP = "num1=num2" Then
                            TmpN3(K - 1) = "7"
                            Exit For
                        ElseIf RSTMP = "num1<num2" Then
                            TmpN3(K - 1) = "8"
                            RichTextBox8.Text = New String(TmpN3)
                            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                            RichTextBox9.Text = New String(TmpN1)
                            RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If RSTMP = "num1>num2" Then
                                TmpN3(K - 1) = "7"
                            ElseIf RSTMP = "num1=num2" Then
                                TmpN3(K - 1) = "8"
                                Exit For
                            ElseIf RSTMP = "num1<num2" Then
                                TmpN3(K - 1) = "9"
                                RichTextBox8.Text = New String(TmpN3)
                                RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox8.Text)
                                RichTextBox9.Text = New String(TmpN1)
                                RSTMP = CompR(RichTextBox8.Text, RichTextBox9.Text)
                                If RSTMP = "num1>num2" Then
                                    TmpN3(K - 1) = "8"
                                ElseIf RSTMP = "num1<num2" Then
                                    TmpN3(K - 1) = "9"
                                ElseIf RSTMP = "num1=num2" Then
                                    TmpN3(K - 1) = "9"
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Next K
        ' For "144", TmpN1 is "1.44". Position 1 tries 5 (25 is greater), 2 (4 is greater) and 1
        ' (1 is smaller), so it keeps 1. Position 3 tries 5 ("1.5" squares to 2.25, greater) and
        ' then 2 (exactly 1.44), and exits with "1.2000". Multiplying by "10" then gives 12.
        RichTextBox8.Text = New String(TmpN3)
        RichTextBox9.Text = New String(TmpN2)
        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox9.Text)
        ' The result is whatever text mulR wrote into RichTextBox8.
        Return RichTextBox8.Text
    End Function

    '''''''''''''''''''''
    ''' sqnR function '''
    ''' temporary Return
    '''''''''''''''''''''
    Public Function sqnR0(ByVal n1 As String, ByVal nc1 As Double)
        ' sqnR0 refines an estimate for n1 and the exponent-like value nc1. Each pass builds a
        ' correction from xnR, MinR or SumR, divR and mulR, and the loop ends once the estimate
        ' moves by no more than .01.
        RichTextBox8.Text = ".5"
        RichTextBox9.Text = n1
        Dim itmp, ntmp, jtmp, ktmp, mtmp, ptmp As Integer
        ' The starting estimate X is .5 × n1, computed with mulR.
        Dim X As String = mulR(RichTextBox8.Text, RichTextBox9.Text)
        ' Across the branches below, X and Y are handled as magnitudes, and itmp carries their
        ' sign (1 means negative). The estimate starts with itmp at 0, so it begins positive.
        itmp = 0
        ntmp = 0
        jtmp = 0
        ktmp = 0
        mtmp = 0
        ptmp = 0
        Dim Y1, ostring, MulTmp, StepTmp, Y, CompTmp As String

        ' The loop has no pass limit; the .01 test at the end is its only exit.
        Do
            'loop cicle0:
            RichTextBox8.Text = X
            RichTextBox9.Text = nc1
            ' Y1 is xnR applied to the current estimate and nc1. nc1 reaches xnR as text because
            ' it is passed through a text box.
            Y1 = xnR(RichTextBox8.Text, RichTextBox9.Text)
            'comparison start
            Dim StringLen As Integer
            ' DecTmp equals 5 × nc1, so for a whole nc1 its text ends in "0" exactly when nc1 is
            ' even. For example, 2 gives "10" and 3 gives "15". Even values set ntmp to 0; odd
            ' values copy the sign itmp.
            Dim DecTmp As Double = nc1 / 2 * 10
            Dim StringTmp As String = DecTmp.ToString()
            StringLen = StringTmp.Length
            If StringTmp(StringLen - 1) = "0" Then
                ntmp = 0
            Else
                ntmp = itmp
            End If
            ' The code treats MinR's result as the size of the Y1–n1 difference (identical texts
            ' give "0" without a call). It keeps the direction in jtmp: 0 when Y1 ≥ n1 and 1
            ' otherwise.
            If ntmp = 0 Then
                RichTextBox8.Text = Y1
                RichTextBox9.Text = n1
                If RichTextBox8.Text = RichTextBox9.Text Then
                    ostring = "0"
                Else
                    ostring = MinR(RichTextBox8.Text, RichTextBox9.Text)
                End If
                CompTmp = CompR(Y1, n1)
                If CompTmp = "num1>num2" Or CompTmp = "num1=num2" Then
                    jtmp = 0
                Else
                    jtmp = 1
                End If
            ElseIf ntmp = 1 Then
                RichTextBox8.Text = Y1
                RichTextBox9.Text = n1
                ostring = SumR(RichTextBox8.Text, RichTextBox9.Text)
                jtmp = 1
            End If
            'comparison end

            'counter n.dec start
            RichTextBox9.Text = nc1 - 1
            ' RichTextBox9 holds nc1 − 1 at this point, so MulTmp becomes nc1 × xnR(X, nc1 − 1).
            ' When either factor's text is "0", MulTmp is set to "0" without calling mulR.
            RichTextBox12.Text = X
            RichTextBox9.Text = xnR(RichTextBox12.Text, RichTextBox9.Text)
            RichTextBox8.Text = nc1
            If RichTextBox8.Text = "0" Or RichTextBox9.Text = "0" Then
                MulTmp = "0"
            Else
                MulTmp = mulR(RichTextBox8.Text, RichTextBox9.Text)
            End If

            ' ktmp is 0 when the text of (nc1 − 1)/2 ends in "0", and otherwise copies itmp. For
            ' example, nc1 = 1 gives "0" and so 0; nc1 = 2 gives "0.5" and nc1 = 3 gives "1", both
            ' copying itmp; nc1 = 21 gives "10" and so 0.
            DecTmp = (nc1 - 1) / 2
            StringTmp = DecTmp.ToString()
            StringLen = StringTmp.Length
            If StringTmp(StringLen - 1) = "0" Then
                ktmp = 0
            Else
                ktmp = itmp
            End If
            'counter n.dec end

            'division start
            RichTextBox9.Text = "1"
            RichTextBox12.Text = MulTmp
            ' The reciprocal 1 / MulTmp is computed with divR so that the step can be formed with
            ' a single mulR.
            RichTextBox9.Text = divR(RichTextBox9.Text, RichTextBox12.Text)
            'division end

            RichTextBox12.Text = ostring
            ' StepTmp is the difference magnitude times the reciprocal. A "0" operand gives "0"
            ' directly.
            If RichTextBox12.Text = "0" Or RichTextBox9.Text = "0" Then
                StepTmp = "0"
            Else
                StepTmp = mulR(RichTextBox9.Text, RichTextBox12.Text)
            End If

            ' mtmp is 1 when jtmp equals ktmp and 0 when they differ. Value 1 means the step is
            ' taken away from the signed estimate; value 0 means it is added.
            If jtmp = 0 And ktmp = 0 Then
                mtmp = 1
            ElseIf jtmp = 1 And ktmp = 0 Then
                mtmp = 0
            ElseIf jtmp = 0 And ktmp = 1 Then
                mtmp = 0
            ElseIf jtmp = 1 And ktmp = 1 Then
                mtmp = 1
            End If

            ' The sign of the estimate and the step direction combine into four cases. A positive
            ' estimate with an added step, or a negative one with a removed step, grows in
            ' magnitude through SumR and keeps its sign. The two mixed cases take the MinR
            ' difference, and CompR decides the new sign.
            If itmp = 0 And mtmp = 0 Then
                RichTextBox8.Text = StepTmp
                RichTextBox9.Text = X
                Y = SumR(RichTextBox8.Text, RichTextBox9.Text)
                itmp = 0
            ElseIf itmp = 0 And mtmp = 1 Then
                'comparison start
                RichTextBox8.Text = StepTmp
                RichTextBox9.Text = X
                'compare three type: minors, major, same
                If RichTextBox8.Text = RichTextBox9.Text Then
                    Y = "0"
                Else
                    Y = MinR(RichTextBox8.Text, RichTextBox9.Text)
                End If

                'return dimension comparison
                CompTmp = CompR(StepTmp, X)
                ' If the step exceeds a positive estimate, the result crosses zero and itmp
                ' becomes 1. An equal step gives "0", which stays marked positive.
                If CompTmp = "num1>num2" Then
                    itmp = 1
                ElseIf CompTmp = "num1<num2" Or CompTmp = "num1=num2" Then
                    itmp = 0
                End If
                'comparison end
            ElseIf itmp = 1 And mtmp = 0 Then
                'comparison start
                RichTextBox8.Text = StepTmp
                RichTextBox9.Text = X
                'compare three type: minors, major, same
                If RichTextBox8.Text = RichTextBox9.Text Then
                    Y = "0"
                Else
                    Y = MinR(RichTextBox8.Text, RichTextBox9.Text)
                End If

                'return dimension comparison
                CompTmp = CompR(StepTmp, X)
                ' If the step is at least the size of a negative estimate, the result is zero or
                ' positive, so itmp returns to 0.
                If CompTmp = "num1>num2" Or CompTmp = "num1=num2" Then
                    itmp = 0
                ElseIf CompTmp = "num1<num2" Then
                    itmp = 1
                End If
                'comparison end
            ElseIf itmp = 1 And mtmp = 1 Then
                RichTextBox8.Text = StepTmp
                RichTextBox9.Text = X
                Y = SumR(RichTextBox8.Text, RichTextBox9.Text)
                itmp = 1

            End If

            ' The change between passes is the MinR difference of the two magnitudes, or "0" when
            ' their texts are identical.
            RichTextBox8.Text = Y
            RichTextBox9.Text = X
            'comparison start
            'compare three type: minors, major, same
            If RichTextBox8.Text = RichTextBox9.Text Then
                RichTextBox8.Text = "0"
            Else
                RichTextBox8.Text = MinR(RichTextBox8.Text, RichTextBox9.Text)
            End If

            'comparison end
            RichTextBox9.Text = ".01"
            ' The tolerance is an absolute .01 whatever the size of n1. A change equal to .01 also
            ' ends the loop.
            CompTmp = CompR(RichTextBox8.Text, RichTextBox9.Text)
            If CompTmp = "num1<num2" Or CompTmp = "num1=num2" Then
                Exit Do
            End If
            ' Y becomes the next estimate; itmp already holds its sign from the branch above.
            X = Y
        Loop

        ' Returns the text of the last estimate Y; its sign flag itmp stays local to this call.
        Return Y

    End Function

End Class
