' Multiplies decimal numbers stored as digit strings, and builds a running product for a
' factorial, using repeated addition through SumR2 and addR. Each multiplication walks the first
' factor's digits from the right. For each digit it adds the second factor once per unit of that
' digit, shifts the partial sum by the digit's place and adds it to a running total. The
' multiplicand, the partial sum and the total are kept in shared text boxes that mulR and mulR2
' both reset, so calls must not overlap. facR calls mulR2 repeatedly.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RichTextBox5 holds the multiplicand, 4 the partial sum for one digit, 6 the running product
    ''' and 7 the factorial product.
    ''' </summary>
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox5 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox6 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox7 As System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' Returns a Char array. The point's position comes from counting the fractional digits of both
    ''' inputs, not from the digit product.
    ''' </summary>
    Function mulR(ByVal n1 As String, ByVal n2 As String)
        Dim lint1, lint2, nmp, pep, indr, ind, cal As Integer
        Dim i As Integer
        lint1 = n1.Length
        lint2 = n2.Length
        nmp = 0
        pep = 0
        ' nmp and pep count the characters before the first point, or the whole length when there
        ' is no point. pm1 and pm2 then record whether a point exists.
        For i = 1 To lint1
            If n1.Chars(i - 1) = "." Then
                Exit For
            Else
                nmp = nmp + 1
            End If
        Next
        For i = 1 To lint2
            If n2.Chars(i - 1) = "." Then
                Exit For
            Else
                pep = pep + 1
            End If
        Next
        Dim pm1, pm2 As Integer
        If lint1 - nmp = 0 Then
            pm1 = 0
        Else
            pm1 = 1
        End If
        If lint2 - pep = 0 Then
            pm2 = 0
        Else
            pm2 = 1
        End If
        Dim vaux(lint2 - pm2) As Char
        indr = 1
        For i = 1 To lint2
            If n2.Chars(i - 1) <> "." Then
                vaux(indr - 1) = n2.Chars(i - 1)
                indr = indr + 1
            End If
        Next
        RichTextBox5.Text = vaux
        RichTextBox4.Text = "0"
        RichTextBox6.Text = "0"
        indr = 0
        ' indr is the place of the current digit of n1, counted from the right and ignoring the
        ' point. A zero digit adds nothing but still advances it.
        For i = 1 To lint1
            If n1.Chars(lint1 - i) <> "." Then
                If n1.Chars(lint1 - i) <> "0" Then
                    Dim k As Integer
                    For k = 1 To Val(n1.Chars(lint1 - i))
                        RichTextBox4.Text = SumR2(RichTextBox5.Text, RichTextBox4.Text)
                    Next
                    RichTextBox4.Text = addR(RichTextBox4.Text, 1, 0, indr)
                    indr = indr + 1
                    RichTextBox6.Text = SumR2(RichTextBox4.Text, RichTextBox6.Text)
                    RichTextBox4.Text = "0"
                Else
                    indr = indr + 1
                End If
            End If
        Next
        Dim lvres = RichTextBox6.Text.Length
        ' The product needs as many fractional digits as both factors have together. When neither
        ' factor has a point, the digit product is used unchanged.
        If pm1 = 0 And pm2 = 0 Then
            cal = 0
        ElseIf lvres < (lint1 - nmp + lint2 - pep - pm1 - pm2) Then
            ' When the digit product is shorter than that count, cal makes room for the leading
            ' point and the zeros, so a digit product of 5 with two places gives cal 2 and ".05".
            cal = -(lvres) + (lint1 - nmp + lint2 - pep - pm1 - pm2) + 1
        Else
            cal = 1
        End If
        Dim rvres(lvres + cal) As Char
        Dim j As Integer
        For j = 1 To lvres + cal
            rvres(j - 1) = "0"
        Next
        indr = 1
        If lvres < lint1 - nmp + lint2 - pep - pm1 - pm2 Then
            For i = 1 To lvres
                rvres(lvres + cal - i) = RichTextBox6.Text.Chars(RichTextBox6.Text.Length - i)
            Next
            rvres(0) = "."
        ElseIf pm1 = 0 And pm2 = 0 Then
            rvres = RichTextBox6.Text
        Else
            ' Digits are copied from right to left and the point is placed after the fractional
            ' count, so a digit product of 375 with two places becomes "3.75".
            For i = 1 To lvres + cal
                If i <> (lint1 - nmp + lint2 - pep - pm1 - pm2 + 1) Then
                    rvres(lvres + cal - i) = RichTextBox6.Text.Chars(RichTextBox6.Text.Length - indr)
                    indr = indr + 1
                Else
                    rvres(lvres + cal - i) = "."
                End If
            Next
        End If
        ' Leading zeros are dropped up to the first nonzero digit or the point, so results below
        ' one start with ".", and never the last place, so a zero product keeps its "0".
        indr = 0
        For i = 1 To lvres + cal - 1
            If Val(rvres(i - 1)) >= 1 Or rvres(i - 1) = "." Then
                Exit For
            Else
                indr = indr + 1
            End If
        Next
        Dim res(lvres + cal - indr) As Char
        For i = 1 To lvres + cal - indr
            res(lvres + cal - indr - i) = rvres(lvres + cal - i)
        Next
        indr = 0
        For i = 1 To res.Length
            If res(i - 1) = "." Then
                Exit For
            Else
                indr = indr + 1
            End If
        Next
        ind = 0
        ' Scanning from the end toward the point, characters that are not a digit from 1 to 9 are
        ' cut. This turns "3.50" into "3.5" and "3.00" into "3". With no point, indr equals
        ' res.Length and nothing is cut.
        For i = 1 To res.Length - indr
            If Val(res(res.Length - i)) >= 1 Then
                Exit For
            Else
                ind = ind + 1
            End If
        Next
        Dim resf(res.Length - ind) As Char
        For i = 1 To res.Length - ind
            resf(i - 1) = res(i - 1)
        Next
        Return resf
    End Function
    ''' <summary>
    ''' Integer-only form of the same multiplication. It has no point handling and drops leading
    ''' zeros.
    ''' </summary>
    Function mulR2(ByVal n1 As String, ByVal n2 As String)
        Dim l1, l2, pep, i As Integer
        Dim mul As String
        l1 = n1.Length
        l2 = n2.Length
        Dim indr As Integer = 1
        RichTextBox5.Text = n2
        RichTextBox4.Text = "0"
        RichTextBox6.Text = "0"
        indr = 0
        For i = 1 To l1
            If n1.Chars(l1 - i) <> "0" Then
                Dim j As Integer
                For j = 1 To Val(n1.Chars(l1 - i))
                    RichTextBox4.Text = SumR2(RichTextBox5.Text, RichTextBox4.Text)
                Next
                RichTextBox4.Text = addR(RichTextBox4.Text, 1, 0, indr)
                indr = indr + 1
                RichTextBox6.Text = SumR2(RichTextBox4.Text, RichTextBox6.Text)
                RichTextBox4.Text = "0"
            Else
                indr = indr + 1
            End If
        Next
        pep = RichTextBox6.Text.Length
        mul = RichTextBox6.Text
        indr = 0
        For i = 1 To pep
            If Val(mul.Chars(i - 1)) >= 1 Then
                Exit For
            Else
                indr = indr + 1
            End If
        Next
        Dim res(pep - indr) As Char
        For i = 1 To pep - indr
            res(pep - indr - i) = mul.Chars(pep - i)
        Next
        Return res
    End Function
    ''' <summary>
    ''' Multiplies the whole numbers from np plus one up to the integer part of n1, so "5" and "2"
    ''' give 3 × 4 × 5 = 60. When np is at least that integer part, the result stays "1".
    ''' </summary>
    Function facR(ByVal n1 As String, ByVal np As String)
        Dim lint, sp As Integer
        Dim entero As Double
        Dim i As Integer
        Dim pa As Double
        lint = n1.Length
        sp = 0
        For i = 1 To lint
            If n1.Chars(i - 1) = "." Then
                Exit For
            Else
                sp = sp + 1
            End If
        Next
        ' ent takes only the characters before the first point, so any fractional part of n1 is
        ' ignored.
        Dim ent(sp) As Char
        For i = 1 To sp
            ent(i - 1) = n1.Chars(i - 1)
        Next
        entero = Val(New String(ent))
        pa = Val(np)
        RichTextBox7.Text = "1"
        Dim k As Double
        For k = pa + 1 To entero
            RichTextBox7.Text = mulR2(RichTextBox7.Text, Str(k))
        Next
        Return RichTextBox7.Text
    End Function


End Class
