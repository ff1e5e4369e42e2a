' Divides one decimal number, held as a string, by another without using native numeric types.
' divR first works out, one decimal place at a time, the quotient of a power of ten by the
' divisor's digits. It then multiplies that quotient by a power-of-ten scale factor and by the
' dividend. Last, it cuts the digits short and rounds them up when the last kept digit is 9. All
' arithmetic and comparison goes through the string helpers mulR, mulR2, addR2, SumR and compR2.
' The two rich text boxes act as scratch registers whose Text carries each intermediate value
' between those calls, so a call to divR overwrites whatever they show.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scratch register for the left operand and for each helper's result. Assigning a Char array
    ''' to Text turns it into a string, which is how the arrays below are handed to the helpers.
    ''' </summary>
    Friend WithEvents RichTextBox8 As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Scratch register for the right operand: last, aux8, n1, aux7 and aux11 pass through it.
    ''' </summary>
    Friend WithEvents RichTextBox9 As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Returns n1 divided by n2 as a decimal string, typed Object because there is no As clause. n2
    ''' may hold one "." separator. The divisor's digits are inverted against a power of ten, and
    ''' the result is then rescaled by aux1 and multiplied by n1.
    ''' </summary>
    Public Function divR(ByVal n1 As String, ByVal n2 As String)
        ' A zero dividend returns at once, before any of the divisor's digits are inverted.
        If n1 = "0" Then
            Return "0"
        End If

        'dim everything (including result
        Dim result As String
        Dim aux2 As String
        Dim digitatop As Integer
        Dim digitafloat As Integer
        Dim j As Integer
        Dim butanu As Integer
        Dim naux As Integer
        Dim last As String

        Dim temp As String 'used in comparing
        'calculate how many digits are before the separation symbol
        digitafloat = 0

        Dim aux0 As String '''''''main value but in which the separator is deleted
        ' Zeros ahead of the separator carry no digit, so "0.5" is divided as ".5".
        If n2.TrimStart("0"c).StartsWith(".") Then n2 = n2.TrimStart("0"c)
        ' digitafloat counts the characters before the "." and is the full length when there is
        ' none, e.g. "25" gives 2, "2.5" gives 1 and ".05" gives 0.
        For naux = 1 To n2.Length
            If n2(naux - 1) = "." Then
                Exit For
            End If
            digitafloat += 1
        Next

        Dim digitastergere As Integer
        ' A separator is present exactly when digitafloat stops short of the length, and then one
        ' character must be dropped to get the digit count.
        If n2.Length - digitafloat = 0 Then
            digitastergere = 0
        Else
            digitastergere = 1
        End If
        'make a string with the main value but without the separation symbol 
        Dim myMainValue(n2.Length - digitastergere) As Char
        ' Copies only the digits, so "2.5" becomes "25" and ".05" becomes "05".
        j = 1
        For naux = 1 To n2.Length
            If n2(naux - 1) <> "." Then
                myMainValue(j - 1) = n2(naux - 1)
                j = j + 1
            End If
        Next
        'count zeros from the beggining of the main value
        butanu = 0
        ' butanu counts the digit string's leading zeros; it is only read in the digitafloat = 0
        ' branches, where n2 began with the separator.
        For naux = 1 To n2.Length - digitastergere
            If myMainValue(naux - 1) <> "0" Then
                Exit For
            End If
            butanu = butanu + 1
        Next naux
        'calculate how many digits has the final result
        If digitafloat = 0 Then
            j = butanu + 1
        Else
            If n2.Length - digitafloat = 0 Then
                j = digitafloat + 1
            Else
                j = Math.Abs(digitastergere - digitafloat - 1) + 1
            End If
        End If

        'form a string with the value of 0 and later will form another one with 1
        Dim aux1(j) As Char
        ' For a pure fraction aux1 is "1" followed by zeros, i.e. 10^butanu (".05" gives "10").
        ' Otherwise it is "." then zeros then "1", i.e. 10^-digitafloat ("25" gives ".01").
        If digitafloat = 0 Then
            ' The bound is read once before the loop starts, so reusing j as the counter still
            ' runs j times; j is reassigned at 100 before it is read again.
            For j = 1 To j 'De la coada la cap
                If j = 1 Then
                    aux1(j - 1) = "1"
                Else
                    aux1(j - 1) = "0"
                End If
            Next j
        Else
            For naux = 1 To j 'De la coada la cap
                If naux = 1 Then
                    aux1(naux - 1) = "."
                Else
                    If naux = j Then
                        aux1(naux - 1) = "1"
                    Else
                        aux1(naux - 1) = "0"
                    End If

                End If

            Next naux
        End If

        'calculate the dimension of the aproximated result of the division
        ' and make an array of characters that will store this number
        If digitafloat = 0 Then
            j = n2.Length - digitastergere + 1 - butanu
        Else
            j = n2.Length - digitastergere + 1
        End If

        Dim aux8(j) As Char
        For j = 1 To j 'de la coada la cap
            If j = 1 Then
                aux8(j - 1) = "1"
            Else
                aux8(j - 1) = "0"
            End If
        Next j

        ' calculating the dimension of the final result 
        If digitafloat = 0 Then
            digitatop = n1.Length + 10 + n2.Length
        Else
            digitatop = n1.Length + 10
        End If

        ' aux7 starts as "0.000…"; positions left untouched after an Exit For stay "0".
        Dim aux7(digitatop) As Char

        For j = 1 To digitatop 'de la coada la cap
            If j = 2 Then
                aux7(j - 1) = "."
            Else
                aux7(j - 1) = "0"
            End If
        Next j

        last = "0"
        ' aux0 is the divisor's digit string and serves as the 1× multiple; RichTextBox8 feeds it
        ' to mulR2.
        aux0 = myMainValue
        RichTextBox8.Text = myMainValue

        ' The 2× to 9× multiples of the divisor's digits are computed once and reused at every
        ' position.
        Dim dou As String = mulR2(RichTextBox8.Text, "2")
        Dim tri As String = mulR2(RichTextBox8.Text, "3")
        Dim patru As String = mulR2(RichTextBox8.Text, "4")
        Dim cinci As String = mulR2(RichTextBox8.Text, "5")
        Dim sase As String = mulR2(RichTextBox8.Text, "6")
        Dim sapte As String = mulR2(RichTextBox8.Text, "7")
        Dim opt As String = mulR2(RichTextBox8.Text, "8")
        Dim noua As String = mulR2(RichTextBox8.Text, "9")

        '''''digitele astea iei pe rand, de jos in sus
        j = 0 'pe ce pozitie e cifra care trebuie calculata
        naux = 1 'cifra pe care o trateaza, Ex: 0.0000000 -> daca j=3, atunci naux=8 pentru ca la el trebuie sa ajunga pentru a calcula fracția

        last = "0"
        ' At each position the loop keeps the largest digit d for which last plus d times the
        ' divisor, times the position's factor, stays at or below aux8. last holds the accepted
        ' total so far, and an exact match ends the loop.
        For naux = 1 To digitatop
            If naux = 2 Then
                aux7(naux - 1) = "."
            Else
                If naux = 1 Then
                    ' At the first position the multiple is used unscaled. At later positions it
                    ' is multiplied by the factor addR2 builds from "1" and naux-3.
                    aux2 = cinci
                Else
                    RichTextBox8.Text = "1"
                    RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                    aux2 = mulR(RichTextBox8.Text, cinci)
                End If
                RichTextBox9.Text = last
                RichTextBox8.Text = aux2
                ' The candidate total is SumR of last and the scaled multiple. compR2 then
                ' compares it with aux8, and one of its three result strings picks the branch.
                RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                RichTextBox9.Text = aux8
                temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                ' The search tries 5 first, then 2 or 7, then their neighbours, so each digit
                ' needs at most four comparisons.
                If temp = "num1>num2" Then

                    If naux = 1 Then
                        aux2 = dou
                    Else
                        RichTextBox8.Text = "1"
                        RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                        aux2 = mulR(RichTextBox8.Text, dou)
                    End If
                    RichTextBox9.Text = last
                    RichTextBox8.Text = aux2
                    RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                    RichTextBox9.Text = aux8
                    temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                    If temp = "num1>num2" Then

                        ' 2 overshot, so 1 is tried; if 1 overshoots too, the digit stays "0" and
                        ' last is unchanged.
                        If naux = 1 Then
                            aux2 = aux0
                        Else
                            RichTextBox8.Text = "1"
                            RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                            aux2 = mulR(RichTextBox8.Text, aux0)
                        End If
                        RichTextBox9.Text = last
                        RichTextBox8.Text = aux2
                        RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                        RichTextBox9.Text = aux8
                        temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                        If temp = "num1>num2" Then
                            aux7(naux - 1) = "0"
                        ElseIf temp = "num1<num2" Then
                            aux7(naux - 1) = "1"
                            last = RichTextBox8.Text
                        ElseIf temp = "num1=num2" Then
                            aux7(naux - 1) = "1"
                            last = RichTextBox8.Text
                            Exit For
                        End If
                    ElseIf temp = "num1=num2" Then
                        aux7(naux - 1) = "2"
                        last = RichTextBox8.Text
                        Exit For
                    ElseIf temp = "num1<num2" Then

                        ' 2 fits but 5 overshot, so the digit lies between 2 and 4.
                        If naux = 1 Then
                            aux2 = tri
                        Else
                            RichTextBox8.Text = "1"
                            RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                            aux2 = mulR(RichTextBox8.Text, tri)
                        End If
                        RichTextBox9.Text = last
                        RichTextBox8.Text = aux2
                        RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                        RichTextBox9.Text = aux8
                        temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                        If temp = "num1>num2" Then
                            ' 3 overshot, so the digit is 2. The total is rebuilt for 2 because
                            ' RichTextBox8 now holds the total for 3, and last must take the
                            ' accepted one.
                            If naux = 1 Then
                                aux2 = dou
                            Else
                                RichTextBox8.Text = "1"
                                RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                aux2 = mulR(RichTextBox8.Text, dou)
                            End If
                            RichTextBox9.Text = last
                            RichTextBox8.Text = aux2
                            RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                            last = RichTextBox8.Text
                            aux7(naux - 1) = "2"
                        ElseIf temp = "num1=num2" Then
                            aux7(naux - 1) = "3"
                            last = RichTextBox8.Text
                            Exit For
                        ElseIf temp = "num1<num2" Then

                            If naux = 1 Then
                                aux2 = patru
                            Else
                                RichTextBox8.Text = "1"
                                RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                aux2 = mulR(RichTextBox8.Text, patru)
                            End If
                            RichTextBox9.Text = last
                            RichTextBox8.Text = aux2
                            RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                            RichTextBox9.Text = aux8
                            temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                            ' 4 overshot, so 3 is kept, with its total rebuilt for last as in the
                            ' 2 case.
                            If temp = "num1>num2" Then
                                If naux = 1 Then
                                    aux2 = tri
                                Else
                                    RichTextBox8.Text = "1"
                                    RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                    aux2 = mulR(RichTextBox8.Text, tri)
                                End If
                                RichTextBox9.Text = last
                                RichTextBox8.Text = aux2
                                RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                                last = RichTextBox8.Text
                                aux7(naux - 1) = "3"
                            ElseIf temp = "num1<num2" Then
                                aux7(naux - 1) = "4"
                                last = RichTextBox8.Text
                            ElseIf temp = "num1=num2" Then
                                aux7(naux - 1) = "4"
                                last = RichTextBox8.Text
                                Exit For
                            End If
                        End If
                    End If
                ElseIf temp = "num1=num2" Then
                    aux7(naux - 1) = "5"
                    last = RichTextBox8.Text
                    Exit For
                ElseIf temp = "num1<num2" Then
                    If naux = 1 Then
                        aux2 = sapte
                    Else
                        RichTextBox8.Text = "1"
                        RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                        aux2 = mulR(RichTextBox8.Text, sapte)
                    End If
                    RichTextBox9.Text = last
                    RichTextBox8.Text = aux2
                    RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                    RichTextBox9.Text = aux8
                    temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                    If temp = "num1>num2" Then
                        If naux = 1 Then
                            aux2 = sase
                        Else
                            RichTextBox8.Text = "1"
                            RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                            aux2 = mulR(RichTextBox8.Text, sase)
                        End If
                        RichTextBox9.Text = last
                        RichTextBox8.Text = aux2
                        RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                        RichTextBox9.Text = aux8
                        temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                        ' 6 overshot too, so 5, already known to fit, is kept with its total
                        ' rebuilt.
                        If temp = "num1>num2" Then
                            If naux = 1 Then
                                aux2 = cinci
                            Else
                                RichTextBox8.Text = "1"
                                RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                aux2 = mulR(RichTextBox8.Text, cinci)
                            End If
                            RichTextBox9.Text = last
                            RichTextBox8.Text = aux2
                            RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                            last = RichTextBox8.Text
                            aux7(naux - 1) = "5"
                        ElseIf temp = "num1<num2" Then
                            aux7(naux - 1) = "6"
                            last = RichTextBox8.Text
                        ElseIf temp = "num1=num2" Then
                            aux7(naux - 1) = "6"
                            last = RichTextBox8.Text
                            Exit For
                        End If
                    ElseIf temp = "num1<num2" Then
                        If naux = 1 Then
                            aux2 = opt
                        Else
                            RichTextBox8.Text = "1"
                            RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                            aux2 = mulR(RichTextBox8.Text, opt)
                        End If
                        RichTextBox9.Text = last
                        RichTextBox8.Text = aux2
                        RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                        RichTextBox9.Text = aux8
                        temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                        ' 8 overshot, so 7 is kept with its total rebuilt.
                        If temp = "num1>num2" Then
                            If naux = 1 Then
                                aux2 = sapte
                            Else
                                RichTextBox8.Text = "1"
                                RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                aux2 = mulR(RichTextBox8.Text, sapte)
                            End If
                            RichTextBox9.Text = last
                            RichTextBox8.Text = aux2
                            RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                            last = RichTextBox8.Text
                            aux7(naux - 1) = "7"
                        ElseIf temp = "num1=num2" Then
                            aux7(naux - 1) = "8"
                            last = RichTextBox8.Text
                            Exit For
                        ElseIf temp = "num1<num2" Then
                            If naux = 1 Then
                                aux2 = noua
                            Else
                                RichTextBox8.Text = "1"
                                RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                aux2 = mulR(RichTextBox8.Text, noua)
                            End If
                            RichTextBox9.Text = last
                            RichTextBox8.Text = aux2
                            RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                            RichTextBox9.Text = aux8
                            temp = compR2(RichTextBox8.Text, RichTextBox9.Text)
                            ' 9 overshot, so 8 is kept with its total rebuilt.
                            If temp = "num1>num2" Then
                                If naux = 1 Then
                                    aux2 = opt
                                Else
                                    RichTextBox8.Text = "1"
                                    RichTextBox8.Text = addR2(RichTextBox8.Text, naux - 3)
                                    aux2 = mulR(RichTextBox8.Text, opt)
                                End If
                                RichTextBox9.Text = last
                                RichTextBox8.Text = aux2
                                RichTextBox8.Text = SumR(RichTextBox9.Text, RichTextBox8.Text)
                                last = RichTextBox8.Text
                                aux7(naux - 1) = "8"
                            ElseIf temp = "num1<num2" Then
                                ' 9 is the largest digit, so it is kept whenever it fits.
                                aux7(naux - 1) = "9"
                                last = RichTextBox8.Text
                            ElseIf temp = "num1=num2" Then
                                aux7(naux - 1) = "9"
                                last = RichTextBox8.Text
                                Exit For
                            End If
                        End If
                    ElseIf temp = "num1=num2" Then
                        aux7(naux - 1) = "7"
                        last = RichTextBox8.Text
                        Exit For
                    End If
                End If

            End If
        Next naux
        ' The result is aux1 × n1 × aux7. For "25": ".01" × n1 × "4.0…" = 0.04 × n1. For ".05":
        ' "10" × n1 × "2.0…" = 20 × n1.
        RichTextBox8.Text = aux1
        RichTextBox9.Text = n1
        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox9.Text)
        RichTextBox9.Text = aux7
        RichTextBox8.Text = mulR(RichTextBox8.Text, RichTextBox9.Text)

        ' With a dividend of "1" nothing is cut. If the last character is 9, aux11 = "." followed
        ' by j-2 zeros and "1" is added; a 6-character result thus gets ".00001".
        If n1 = "1" Then
            Dim aux9 As String = RichTextBox8.Text
            j = (aux9).Length
            If (aux9(j - 1) = "9") Then
                Dim aux11(j) As Char
                For naux = 1 To j
                    If naux = 1 Then
                        aux11(naux - 1) = "."
                    Else
                        If naux = j Then
                            aux11(naux - 1) = "1"
                        Else
                            aux11(naux - 1) = "0"
                        End If
                    End If
                Next naux
                RichTextBox8.Text = aux9
                RichTextBox9.Text = aux11
                RichTextBox8.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                result = RichTextBox8.Text
            Else
                result = aux9
            End If
        Else

            ' For other dividends, the integer part, the separator, the zeros right after it and
            ' seven more digits are kept.
            Dim aux9 As String = RichTextBox8.Text
            digitatop = aux9.Length

            Dim aux0count As Integer = 0

            ' aux0count is the number of characters before the "." (the whole length if there is
            ' none).
            For naux = 1 To digitatop
                If (aux9(naux - 1) = ".") Then
                    Exit For
                End If
                aux0count += 1
            Next naux
            'after this the count0 will have how many digits are before the separator

            'here we calculate how many zeros follow the separator
            Dim aux0count2 As Integer = 0
            ' Starts at aux0count + 2 to skip the separator, counting the zeros that open the
            ' fraction.
            For naux = aux0count + 2 To digitatop
                If (aux9(naux - 1) <> "0") Then
                    Exit For
                End If
                aux0count2 += 1
            Next naux

            Dim aux10 As Integer
            ' aux10 is how many characters are kept after the integer part: none without a
            ' separator, else the separator, aux0count2 zeros and seven digits. "12.00345678912"
            ' gives 2, 2 and 10, keeping "12.003456789".
            If digitatop - aux0count = 0 Then
                aux10 = 0
            Else
                aux10 = 8 + aux0count2
            End If

            ' When the result is shorter than the cut, everything is copied, and the unfilled
            ' slots keep their default value. The test at 475 then reads a character that is not
            ' "9", so nothing is rounded.
            Dim aux12(aux0count + aux10) As Char
            If digitatop >= aux0count + aux10 Then
                For naux = 1 To aux0count + aux10 'Aduc toti termenii
                    aux12(naux - 1) = aux9(naux - 1)
                Next naux
            Else
                For naux = 1 To digitatop 'Aduc toti termenii
                    aux12(naux - 1) = aux9(naux - 1)
                Next naux
            End If

            ' Without a separator the integer result is returned as it stands.
            If aux10 = 0 Then
                result = aux12
            Else

                ' A trailing 9 is rounded up by adding one unit in the last kept place. aux11 is
                ' "." followed by aux10-2 zeros and "1", i.e. 10^-(aux10-1), and aux10-1 equals
                ' the number of kept fraction digits. For example, "0.9999999" gets ".0000001"
                ' added.
                If aux12(aux0count + aux10 - 1) = "9" Then 'de vazut daca termenul cel mai din dreapta e un 9
                    Dim aux11(aux10 + 1) As Char
                    For j = 1 To aux10
                        If j = 1 Then
                            aux11(j - 1) = "."
                        Else
                            If j = aux10 Then
                                aux11(j - 1) = "1"
                            Else
                                aux11(j - 1) = "0"
                            End If
                        End If
                    Next j

                    RichTextBox8.Text = aux12
                    RichTextBox9.Text = aux11
                    RichTextBox8.Text = SumR(RichTextBox8.Text, RichTextBox9.Text)
                    result = RichTextBox8.Text
                Else
                    result = aux12
                End If
            End If
        End If

        ' result holds a string whichever branch set it, and is returned as Object.
        Return result
    End Function
End Class
