Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own with a message loop, as the program runs Form1 on its
''' main thread: My.Forms keeps one Form1 a thread, so every test starts a fresh one.
''' </summary>
Public Module Ui
    Public Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(
            Sub()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                        Try
                            f.Dispose()
                        Catch
                        End Try
                    Next
                End Try
            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("test thread hangs")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Form1 as the program starts it: the default instance, shown.</summary>
    Public Function Start() As EVDAZA.Form1
        Dim f = EVDAZA.My.MyProject.Forms.Form1
        f.Show()
        Pump()
        Return f
    End Function

    Public Sub Pump(Optional ms As Integer = 50)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While sw.ElapsedMilliseconds < ms
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim sw = Stopwatch.StartNew()
        Do Until condition()
            If sw.Elapsed.TotalSeconds > seconds Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>Clicks an operation button and waits until Timer1 has switched it on again.</summary>
    Public Sub Click(f As EVDAZA.Form1, b As Button)
        b.PerformClick()
        WaitFor(Function() b.Enabled AndAlso Not f.All.IsBusy)
        Pump()
    End Sub

    ''' <summary>
    ''' Watches for the next window (message box or dialog) that offers a button with this text,
    ''' reads what it shows and clicks the button, as a user would; the task gives the texts read.
    ''' </summary>
    Public Function Answer(buttonText As String, Optional before As Action(Of Form) = Nothing) As Task(Of String)
        Return Task.Run(
            Function()
                Dim sw = Stopwatch.StartNew()
                Do While sw.Elapsed.TotalSeconds < 60
                    Thread.Sleep(50)
                    Try
                        For Each f In Application.OpenForms.Cast(Of Form).ToList()
                            If TypeOf f Is EVDAZA.Form1 OrElse Not f.Visible Then Continue For
                            Dim all = Controls(f)
                            Dim b = all.OfType(Of Button).FirstOrDefault(Function(c) c.Text.Replace("&", "") = buttonText AndAlso c.Visible AndAlso c.Enabled)
                            If b Is Nothing Then Continue For
                            Dim texts = f.Text & vbLf & String.Join(vbLf, all.Select(Function(c) c.Text))
                            f.Invoke(Sub()
                                         If before IsNot Nothing Then before(f)
                                         b.PerformClick()
                                     End Sub)
                            Return texts
                        Next
                    Catch ex As InvalidOperationException
                    End Try
                Loop
                Throw New TimeoutException("no window with " & buttonText)
            End Function)
    End Function

    Public Function Controls(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(Controls(child))
        Next
        Return list
    End Function
End Module
