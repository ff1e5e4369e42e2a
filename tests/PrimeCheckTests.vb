''' <summary>
''' Checks the prime verdict in two ways: through Button12, whose message appears in a window that
''' Ui.Answer reads and closes with OK, and through PNR called directly with the number as text.
''' Check starts its watcher before the click and keeps the UI thread pumping until that window has
''' closed, then returns the texts captured. The expected wording varies: 24, 10, 35 and 9 lack the
''' exclamation mark after "Not a Prime Number" that 221, 27, 49 and 1369 carry.
''' </summary>
Public Class PrimeCheckTests
    ''' <summary>Clicks Prime? with Num1 as typed and reads Dialog3's message, closing it with OK.</summary>
    Private Shared Function Check(f As EVDAZA.Form1, n As String) As String
        f.RichTextBox1.Text = n
        Dim shown = Ui.Answer("OK")
        f.Button12.PerformClick()
        ' WaitFor calls Application.DoEvents, so the watcher's Invoke onto this thread can run
        ' while the test waits.
        Ui.WaitFor(Function() shown.IsCompleted)
        Return shown.Result
    End Function

    <Fact>
    Public Sub PrimeButtonShowsTheVerdictOnNum1()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   Assert.Contains("Num1 is a Prime Number!", Check(f, "97"))
                   Dim composite = Check(f, "91")
                   Assert.Contains("Num1 is Not a Prime Number!", composite)
                   ' The divisor comes in the same message as the verdict.
                   Assert.Contains("You can divide it to 13", composite)
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchAnswersEachLastDigit()
        Ui.Run(Sub()
                   Dim f = Ui.Start()
                   ' PNR is called without any window, and its line breaks become spaces so that
                   ' each verdict compares as one line.
                   Dim verdict = Function(n As String) CStr(f.PNR(n)).Replace(vbNewLine, " ")
                   ' The cases cover larger numbers ending in 3, 1, 7 and 9, squares of primes (49
                   ' = 7 × 7, 1369 = 37 × 37), even and 5-ending numbers, and single digits.
                   Assert.Equal("Num1 is a Prime Number!", verdict("113"))
                   Assert.Equal("Num1 is Not a Prime Number! You can divide it to 13", verdict("221"))
                   Assert.Equal("Num1 is Not a Prime Number! You can divide it to 3", verdict("27"))
                   Assert.Equal("Num1 is Not a Prime Number! You can divide it to 7", verdict("49"))
                   Assert.Equal("Num1 is a Prime Number!", verdict("19"))
                   Assert.Equal("Num1 is a Prime Number!", verdict("29"))
                   ' 1369 = 37 × 37 has no smaller divisor, so 37 is the one named.
                   Assert.Equal("Num1 is Not a Prime Number! You can divide it to 37", verdict("1369"))
                   Assert.Equal("Num1 is Not a Prime Number You can divide it to 2", verdict("24"))
                   Assert.Equal("Num1 is Not a Prime Number You can divide it to 2", verdict("10"))
                   Assert.Equal("Num1 is Not a Prime Number You can divide it to 5", verdict("35"))
                   Assert.Equal("Num1 is a Prime Number!", verdict("2"))
                   Assert.Equal("Num1 is a Prime Number!", verdict("5"))
                   Assert.Equal("Num1 is a Prime Number!", verdict("7"))
                   Assert.Equal("Num1 is Not a Prime Number You can divide it to 3", verdict("9"))
               End Sub)
    End Sub
End Class
