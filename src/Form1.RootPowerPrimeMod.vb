' Does arbitrary-size decimal arithmetic on strings: an nc1-th root found digit by digit, whole
' powers by repeated multiplication, a prime test that builds factor pairs from the last digit
' upward, and a remainder taken from a quotient. Multiplying, comparing, dividing and subtracting
' go through mulR, mulR2, CompR, divR and MinR, and CompR's answer is tested against the strings
' "num1>num2", "num1=num2" and "num1<num2". RichTextBox8 and RichTextBox9, plus RichTextBox12 in
' ModR, act as shared scratch registers: operands are written there before a call and read back
' afterwards. xnR itself overwrites RichTextBox8, so no caller can expect its own value there to
' survive a call.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the root that sqnR1 returns; nothing else shown here writes it.
    ''' </summary>
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Finds n1 to the power 1/nc1 in three steps. n1 is shifted right by a whole multiple of nc1
    ''' places to make a fraction below 1. Each digit of the root fraction is then the largest one
    ''' whose nc1-th power does not exceed that fraction. Finally the root is shifted back by a
    ''' power of ten. For "625" with nc1 = 2: fraction .0625, root .25, and .25 × 100 = 25.
    ''' </summary>
    Public Function sqnR1(ByVal n1 As String, ByVal nc1 As Double, ByVal nc2 As Double)
        ' n1 Cost Number
        ' nc1 num^1/nc
        ' nc2 sqr(num)
        If n1 = "0" And nc1 <> 0 Then
            sqnR1 = "0"
        ElseIf nc1 = 0 Then
            sqnR1 = "NaN"
        ElseIf nc1 = 1 Then
            sqnR1 = n1
        Else
            'num1 Length
            Dim n1l As Integer = n1.Length
            'nc5 num1 counter
            Dim nc5 As Integer = 0
            'Make nc5 counter
            For nc4 As Integer = 1 To n1l
                If n1(nc4 - 1) = "." Then
                    Exit For
                Else
                    nc5 = nc5 + 1
                End If
            Next
            'make a numer for change num1 to 10* num1/sqrt(nc)=num1^1/nc1
            Dim nc As Double
            Dim nc1l As Integer = 1
            nc1l = 0
            ' Stops at the first nc1l for which (nc5 + nc1l)/nc1 is whole, because only then does
            ' the value times ten end in "0". nc1l is raised after the test, so it leaves one
            ' above that offset. For nc5 = 3 and nc1 = 2: 15 fails and 20 passes, so nc1l = 2.
            Do
                nc = ((nc5 + nc1l) / nc1) * 10
                nc1l = nc1l + 1
                Dim nc4 As String = nc.ToString
                If nc4(nc4.Length - 1) = "0" Then
                    Exit Do
                End If
            Loop
            ' Make a character and assign char value='0'
            Dim c5 As Char() = New Char(n1l + nc1l) {}
            For nc3 As Integer = 1 To n1l + nc1l
                c5(nc3 - 1) = "0"
            Next
            ' the charcter start with '.'
            c5(0) = "."
            ' remenber the step changed number
            nc = 1
            'change num1 to a good number
            For nc3 As Integer = nc1l + 1 To nc1l + n1l
                If n1(nc3 - nc1l - 1) <> "." Then
                    c5(nc - 1 + nc1l) = n1(nc3 - nc1l - 1)
                    nc += 1
                End If

            Next
            'make a neat number
            nc = (nc5 + nc1l - 1) / nc1
            'Make new character for new number
            Dim c2 As Char() = New Char(nc + 1) {}
            For n As Double = 1 To nc + 1 'make a neat number
                If n = 1 Then
                    c2(n - 1) = "1"
                Else
                    c2(n - 1) = "0"
                End If
            Next
            'Length of numbers to sqr(nc) and Value
            Dim n1n As Integer = Math.Ceiling(n1.Length / 2) + Math.Floor(Math.Log10(nc1)) + 3
            Dim c1 As Char() = New Char(n1n) {}
            For nc6 As Integer = 1 To n1n
                If nc6 = 1 Then
                    c1(nc6 - 1) = "."
                Else
                    c1(nc6 - 1) = "0"
                End If
            Next
            'make zero for each num1 and c5 numbarics
            RichTextBox8.Text = "0"
            RichTextBox9.Text = "0"
            'make each number one by one and compare it with num1-i and c5-i
            For j As Integer = 1 To n1n
                If j = 1 Then
                    c1(j - 1) = "."
                    Continue For
                Else
                    c1(j - 1) = ("5")
                    RichTextBox8.Text = New String(c1)
                    RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                    RichTextBox9.Text = New String(c5)
                    Dim num As String = CompR(RichTextBox8.Text, RichTextBox9.Text)
                    ' The power with 5 is too big, so the digit is below 5 and the search goes
                    ' down to 2.
                    If num = "num1>num2" Then
                        c1(j - 1) = "2"
                        RichTextBox8.Text = New String(c1)
                        RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                        RichTextBox9.Text = New String(c5)
                        num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                        If num = "num1>num2" Then
                            c1(j - 1) = "1"
                            RichTextBox8.Text = New String(c1)
                            RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                            RichTextBox9.Text = New String(c5)
                            num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            ' Even 1 overshoots, so this place is 0 and the next place is tried.
                            If num = "num1>num2" Then
                                c1(j - 1) = "0"
                                Continue For
                            ElseIf num = "num1<num2" Then
                                c1(j - 1) = "1"
                                Continue For
                            ElseIf num = "num1=num2" Then
                                c1(j - 1) = "1"
                                Exit For
                            End If
                        ElseIf num = "num1=num2" Then
                            c1(j - 1) = "2"
                            Exit For
                        ElseIf num = "num1<num2" Then
                            c1(j - 1) = "3"
                            RichTextBox8.Text = New String(c1)
                            RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                            RichTextBox9.Text = New String(c5)
                            num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If num = "num1>num2" Then
                                c1(j - 1) = "2"
                                Continue For
                            ElseIf num = "num1=num2" Then
                                c1(j - 1) = "3"
                                Exit For
                            ElseIf num = "num1<num2" Then
                                c1(j - 1) = "4"
                                RichTextBox8.Text = New String(c1)
                                RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                                RichTextBox9.Text = New String(c5)
                                num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                                If num = "num1>num2" Then
                                    c1(j - 1) = "3"
                                    Continue For
                                ElseIf num = "num1<num2" Then
                                    c1(j - 1) = "4"
                                    Continue For
                                ElseIf num = "num1=num2" Then
                                    c1(j - 1) = "4"
                                    Exit For
                                End If
                            End If
                        End If
                    ElseIf num = "num1=num2" Then
                        c1(j - 1) = "5"
                        Exit For
                    ElseIf num = "num1<num2" Then
                        ' The power with 5 is still below c5, so the digit is at least 5 and the
                        ' search moves up to 7.
                        c1(j - 1) = "7"
                        RichTextBox8.Text = New String(c1)
                        RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                        RichTextBox9.Text = New String(c5)
                        num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                        If num = "num1>num2" Then
                            c1(j - 1) = "6"
                            RichTextBox8.Text = New String(c1)
                            RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                            RichTextBox9.Text = New String(c5)
                            num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If num = "num1>num2" Then
                                c1(j - 1) = "5"
                                Continue For
                            ElseIf num = "num1<num2" Then
                                c1(j - 1) = "6"
                                Continue For
                            ElseIf num = "num1=num2" Then
                                c1(j - 1) = "6"
                                Exit For
                            End If
                        ElseIf num = "num1<num2" Then
                            c1(j - 1) = "8"
                            RichTextBox8.Text = New String(c1)
                            RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                            RichTextBox9.Text = New String(c5)
                            num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                            If num = "num1>num2" Then
                                c1(j - 1) = "7"
                                Continue For
                            ElseIf num = "num1=num2" Then
                                c1(j - 1) = "8"
                                Exit For
                            ElseIf num = "num1<num2" Then
                                c1(j - 1) = "9"
                                RichTextBox8.Text = New String(c1)
                                RichTextBox8.Text = xnR(RichTextBox8.Text, nc1)
                                RichTextBox9.Text = New String(c5)
                                num = CompR(RichTextBox8.Text, RichTextBox9.Text)
                                If num = "num1>num2" Then
                                    c1(j - 1) = "8"
                                    Continue For
                                ElseIf num = "num1<num2" Then
                                    c1(j - 1) = "9"
                                    Continue For
                                ElseIf num = "num1=num2" Then
                                    c1(j - 1) = "9"
                                    Exit For
                                End If
                            End If
                        ElseIf num = "num1=num2" Then
                            c1(j - 1) = "7"
                            Exit For
                        End If
                    End If
                End If
            Next

            ' Multiplies the root fraction by 10^nc to move it back to n1's scale. The result also
            ' stays in RichTextBox8 and is copied to RichTextBox3.
            RichTextBox8.Text = New String(c1)
            RichTextBox9.Text = New String(c2)
            RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox9.Text)
            sqnR1 = RichTextBox8.Text
            RichTextBox3.Text = RichTextBox8.Text

        End If

    End Function
    ''' <summary>
    ''' Raises n1 to the power n2 by multiplying n1 into a running product n2 − 1 times. For "3" and
    ''' 3 this gives 3, 9, 27. An input of "0" always gives "NaN", even with n2 = 0. The loop bound
    ''' is a Double, so n2 = 2.5 loops once like 2, and any n2 below 1 other than 0 returns n1
    ''' itself.
    ''' </summary>
    Public Function xnR(ByVal n1 As String, ByVal n2 As Double) 'n1^a 
        ' n1 Cost number
        ' n2 n2 (x^ n2)
        RichTextBox8.Text = n1
        If n1 <> "0" Then
            If n2 = 0 Then
                xnR = "1"
            Else

                For n As Double = 1 To n2 - 1
                    RichTextBox8.Text = mulR(n1, RichTextBox8.Text)
                Next

                xnR = RichTextBox8.Text

            End If
        Else
            xnR = "NaN"
        End If

    End Function
    ' لازم به ذکر است که اعضایی به طول دو برای رقم صفر استفاده شده است
    ' مانند 02 برای 2
    Public Function CutR(ByVal n1 As String)
        ' Drops the first two characters, the leading pair: "123456" becomes "3456". When one pair
        ' is left the result is "0", the empty mark PNR tests for. PNR's lists hold whole pairs,
        ' so the input is never one character long.
        Dim n1l As Integer = n1.Length
        Dim v1 As Integer
        If n1l = 2 Then
            v1 = 1
        Else
            v1 = n1l - 2
        End If
        Dim c1 As Char() = New Char(v1 - 1) {}
        If n1l = 2 Then
            c1(0) = "0"
        Else
            ' Copies backwards from the end so that c1 keeps the last v1 characters in their
            ' order.
            For n1l1 As Integer = 1 To v1
                c1(v1 - n1l1) = n1(n1l - n1l1)
            Next
        End If
        CutR = c1
    End Function
    ''' <summary>
    ''' Returns n1 with one "0" in front, so "27" becomes "027". PNR calls it until a product has at
    ''' least i1 places.
    ''' </summary>
    Public Function inR(ByVal n1 As String)
        Dim n1l As Integer = n1.Length
        Dim c1 As Char() = New Char(n1l) {}
        For nl As Integer = 1 To n1l
            c1(n1l + 1 - nl) = n1(n1l - nl)
        Next
        c1(0) = "0"
        inR = c1

    End Function
    ''' <summary>
    ''' Tests n1 for primality by trying to rebuild it as a product of two factors, one decimal
    ''' place at a time from the right. At each place it keeps every digit pair that makes the
    ''' product's digit there match n1. At the top place the whole product must equal n1. When a
    ''' place has no pair, the pair below is discarded and the search steps back. Running out of
    ''' pairs at the last digit means no factor was found.
    ''' </summary>
    Public Function PNR(ByVal n1 As String)
        Dim n1l As Integer = 0
        Dim n2l As Integer = 0
        Dim m5 As Integer = n1.Length
        ' sl(k − 1) holds the candidate digits of both factors at place k from the right, as a run
        ' of two-digit pairs, and the first pair is the one in use. "0" marks a place whose
        ' candidates have been used up.
        Dim sl(0 To m5) As String
        ' Make a line of s1(i) with zero value
        For nl As Integer = 1 To m5
            sl(nl - 1) = "0"
        Next
        ' c1 and c4 are the two trial factors, each m5 digits long and right-aligned with n1. They
        ' are zero above the places chosen so far.
        Dim c1() As Char = New Char(m5 - 1) {}
        Dim c4() As Char = New Char(m5 - 1) {}
        Dim cl As String
        Dim cl1 As Integer
        Dim i1 As Integer
        ' Make 2 Number Base on m5 with zero value
        For cl2 As Integer = 1 To m5
            c1(cl2 - 1) = "0"
            c4(cl2 - 1) = "0"

        Next
        If n1 = "0" Or n1 = "1" Then
            PNR = "Num1 is Not a Prime Number!"
        ElseIf n1 = "2" Or n1 = "3" Or n1 = "5" Or n1 = "7" Then
            ' One digit leaves the search below no place to fit, so these are answered here.
            PNR = "Num1 is a Prime Number!"
        ElseIf n1 = "9" Then
            ' 9 is the only odd one-digit composite, and as a single digit it likewise cannot
            ' reach the search.
            PNR = "Num1 is Not a Prime Number" + vbNewLine + "You can divide it to 3"
        ElseIf n1(m5 - 1) = "0" Or n1(m5 - 1) = "2" Or n1(m5 - 1) = "4" Or n1(m5 - 1) = "6" Or n1(m5 - 1) = "8" Then
            PNR = "Num1 is Not a Prime Number" + vbNewLine + "You can divide it to 2"
        ElseIf n1(m5 - 1) = "5" Then
            PNR = "Num1 is Not a Prime Number" + vbNewLine + "You can divide it to 5"
        Else
            ' Start with the last-digit pairs whose product ends in n1's last digit: 1·1, 3·7,
            ' 9·9 for 1; 1·3, 7·9 for 3; 1·7, 3·9 for 7; 1·9, 3·3, 7·7 for 9.
            sl(0) = If(n1(m5 - 1) = "1", "113799", If(n1(m5 - 1) = "3", "1379", If(n1(m5 - 1) = "7", "1739", "193377")))
            ' i1 is the place being searched. It is raised to 2 at the start of every pass,
            ' because sl(0) already covers place 1.
            i1 = 1
            Do
                n1l = n1l + 1
                i1 = i1 + 1
                ' Rebuilds both factors from the first pair stored for every lower place. sl(0) is
                ' read two characters at a time, the last-digit pairs seeded above.
                For i2 As Integer = 1 To i1 - 1
                    If sl(i2 - 1) <> "0" Then
                        c1(m5 - i2) = sl(i2 - 1)(0)
                        c4(m5 - i2) = sl(i2 - 1)(1)
                    End If
                Next
                n2l = 0
                cl = "0"
                ' Tries all 100 digit pairs for place i1. Only places up to i1 are nonzero, so the
                ' product's digit at place i1 is already final.
                For i2 As Integer = 0 To 9
                    c1(m5 - i1) = i2.ToString
                    For i3 As Integer = 0 To 9
                        cl1 = 0
                        c4(m5 - i1) = i3.ToString
                        RichTextBox8.Text = New String(c1)
                        RichTextBox9.Text = New String(c4)
                        RichTextBox8.Text = mulR2(RichTextBox8.Text, RichTextBox9.Text)
                        Dim n5 As String = RichTextBox8.Text
                        Dim n3 As String = n5
                        ' Leading zeros pad the product to i1 places, so n5(n5l - i1) is the digit at
                        ' place i1 even when the factors' zero digits make the product shorter.
                        Do While n5.Length < i1
                            n5 = inR(n5)
                        Loop

                        Dim n5l As Integer = n5.Length
                        ' The factors without their leading zeros, and without the Chr(0) that ends
                        ' mulR2's array; c1 and c4 keep all m5 places.
                        Dim d1 As String = New String(mulR2(New String(c1), "1")).TrimEnd(Chr(0))
                        Dim d4 As String = New String(mulR2(New String(c4), "1")).TrimEnd(Chr(0))
                        ' The pairing 1 × n1, either way round, does not count as a factor. cl1
                        ' marks it so that the last place skips it.
                        If CompR(d1, "1") = "num1=num2" And CompR(d4, n1) = "num1=num2" Then
                            cl1 = 1
                        End If
                        If CompR(d4, "1") = "num1=num2" And CompR(d1, n1) = "num1=num2" Then
                            cl1 = 1
                        End If
                        ' At the last place a matching digit is not enough: the whole product must
                        ' equal n1. The first such pair that is not 1 × n1 ends the test with d1
                        ' as the divisor. For "21" the pair 1·1 fails, and then 3·7 gives 03 × 07
                        ' = 21, which reports 3.
                        If i1 = m5 Then
                            If cl1 = 0 Then
                                If Val(n5(n5l - i1)) = Val(n1(m5 - i1)) Then
                                    RichTextBox8.Text = n3
                                    RichTextBox9.Text = n1
                                    ' bayad 2 adad sedo az moghayase bezanam
                                    If CompR(RichTextBox8.Text, RichTextBox9.Text) = "num1=num2" Then
                                        'agar adad avali bod ispat az 0*0 shoro shavad
                                        n2l = n2l + 1
                                        If n2l = 1 Then
                                            cl = i2.ToString
                                            cl = cl + i3.ToString
                                        Else
                                            cl = cl + i2.ToString
                                            cl = cl + i3.ToString
                                        End If
                                        Dim n4 As String = d1
                                        ' bayad raghm mostadie ra dar adadbandi gharar dahi
                                        sl(i1 - 1) = cl
                                        PNR = "Num1 is Not a Prime Number!" + vbNewLine + "You can divide it to " + n4
                                        Exit Function
                                    End If
                                End If
                            End If
                        Else
                            ' Below the last place, each pair whose product digit matches n1's
                            ' digit at place i1 is added to cl. The first match replaces the "0"
                            ' mark, and the run is stored for place i1.
                            If Val(n5(n5l - i1)) = Val(n1(m5 - i1)) Then
                                n2l = n2l + 1
                                If n2l = 1 Then
                                    cl = i2.ToString
                                    cl = cl + i3.ToString
                                Else
                                    cl = cl + i2.ToString
                                    cl = cl + i3.ToString
                                End If
                                sl(i1 - 1) = cl
                            End If
                        End If
                    Next

                Next
                ' No pair fits at place i1, so the pair in use one place lower is dropped and the
                ' search steps down. If that place is empty too, it keeps stepping down and
                ' dropping a pair at each place until it reaches a place that still has
                ' candidates. The next pass then raises i1 again and rebuilds the factors from the
                ' remaining pairs.
                If n2l = 0 Then
                    sl(i1 - 1 - 1) = CutR(sl(i1 - 1 - 1))
                    i1 = i1 - 1
                    Dim k1 As Integer = 0
                    Do
                        If i1 - 1 = 0 Then
                            If sl(i1 - 1) = "0" Then
                                ' Place 1 has been cut down to "0", so no last-digit pair is left
                                ' to try and n1 is reported as prime.
                                PNR = "Num1 is a Prime Number!"
                                k1 = 1
                            End If
                            Exit Do
                        ElseIf sl(i1 - 1) <> "0" Then
                            Exit Do
                        Else
                            i1 = i1 - 1
                            sl(i1 - 1) = CutR(sl(i1 - 1))
                        End If
                    Loop
                    If k1 = 1 Then
                        Exit Do
                    End If
                End If
            Loop
        End If

    End Function
    ''' <summary>
    ''' Finds the remainder of n1 divided by n2: it keeps divR's quotient up to its first ".",
    ''' multiplies that by n2 with mulR, and subtracts the product from n1 with MinR. If divR gives
    ''' "3.4" for "17" and "5", the whole part is 3, 3 × 5 = 15, and the remainder is 17 − 15.
    ''' </summary>
    Public Function ModR(ByVal n1 As String, ByVal n2 As String)
        Dim n1l, n2l As Integer
        Dim num As String = CompR(n1, n2)
        n2l = 0
        If num = "num1>num2" Or num = "num1=num2" Then
            RichTextBox12.Text = divR(n1, n2)
            Dim n6 As String = RichTextBox12.Text
            n1l = n6.Length
            ' n2l counts the characters before the first "." in the quotient. If there is no
            ' point, the whole quotient is copied.
            For nl As Integer = 1 To n1l
                If n6(nl - 1) = "." Then
                    Exit For
                End If
                n2l = n2l + 1
            Next
            Dim c1 As Char() = New Char(n2l) {}
            For nl As Integer = 1 To n2l
                c1(nl - 1) = n6(nl - 1)
            Next
            RichTextBox8.Text = New String(c1)
            RichTextBox9.Text = n2
            Dim num1 As String = mulR(RichTextBox8.Text, RichTextBox9.Text)
            RichTextBox8.Text = n1
            RichTextBox9.Text = num1
            Dim c3 As String = MinR(RichTextBox8.Text, RichTextBox9.Text)
            ModR = c3
        Else
            ' When n1 is smaller than n2 the result is the comparison string itself, not the
            ' number n1.
            ModR = "num1<num2"

        End If

    End Function

End Class
