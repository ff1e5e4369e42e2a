Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test on one thread with a message loop, as the program runs Form1 on its main
''' thread (Mono posts each BackgroundWorker's completion to the first such thread). Forms are not
''' disposed between tests: under Mono that at times leaves later message boxes unshown.
''' </summary>
Public Module Ui
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private UiThread As Thread

    Public Sub Run(body As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                UiThread = New Thread(
                    Sub()
                        Do
                            Dim item As Action = Nothing
                            If Work.TryTake(item, 10) Then item()
                            Application.DoEvents()
                        Loop
                    End Sub) With {.IsBackground = True}
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        Dim sw = Stopwatch.StartNew()
        Do Until done.Wait(100)
            ' Without a display the thread dies at its first message loop; later tests fail at once.
            If Not UiThread.IsAlive Then Throw New InvalidOperationException("the UI thread has ended")
            If sw.Elapsed.TotalMinutes > 1 Then Throw New TimeoutException("test hangs")
        Loop
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Form1 as the program shows it, the default instance that the dialogs reach, set back to
    ''' its started state and with Num1 as the box last clicked.
    ''' </summary>
    Public Function Start() As EVDAZA.Form1
        Dim f = EVDAZA.My.MyProject.Forms.Form1
        f.Show()
        For Each c In {f.CheckBox1, f.CheckBox2, f.CheckBox3, f.CheckBox4}
            c.Checked = False
        Next
        f.RichTextBox1.Text = "0"
        f.RichTextBox2.Text = "0"
        f.RichTextBox3.Text = ""
        f.RichTextBox10.Text = ""
        ClickBox(f.RichTextBox1)
        Pump()
        Return f
    End Function

    ''' <summary>A new start of the program's main window, as a restart shows it.</summary>
    Public Function NewStart() As EVDAZA.Form1
        Dim f As New EVDAZA.Form1()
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
        WaitFor(Function() b.Enabled AndAlso Not f.All.IsBusy, 20)
        Pump()
    End Sub

    ''' <summary>
    ''' Clicks an operation button whose job asks or refuses in a message box, answers the box and
    ''' gives what it said.
    ''' </summary>
    Public Function ClickAndAnswer(f As EVDAZA.Form1, b As Button, buttonText As String) As String
        Dim shown = Answer(buttonText)
        Click(f, b)
        Return shown.Result
    End Function

    ''' <summary>
    ''' Watches for the next window (message box or dialog) that offers a button with this text,
    ''' reads what it shows and clicks the button, as a user would; the task gives the texts read.
    ''' </summary>
    Public Function Answer(buttonText As String, Optional before As Action(Of Form) = Nothing) As Task(Of String)
        Return Task.Run(
            Function()
                Dim sw = Stopwatch.StartNew()
                Do While sw.Elapsed.TotalSeconds < 30
                    Thread.Sleep(50)
                    Try
                        For Each f In Windows()
                            If TypeOf f Is EVDAZA.Form1 OrElse Not f.Visible Then Continue For
                            Dim all = Controls(f)
                            Dim b = all.OfType(Of Button).FirstOrDefault(Function(c) c.Text.Replace("&", "") = buttonText AndAlso c.Visible AndAlso c.Enabled)
                            If b Is Nothing Then Continue For
                            ' Mono's message box paints its message itself and keeps it in a field.
                            Dim painted = f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                                Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
                            Dim texts = f.Text & vbLf & String.Join(vbLf, all.Select(Function(c) c.Text).Concat(painted))
                            f.Invoke(Sub()
                                         If before IsNot Nothing Then before(f)
                                         b.PerformClick()
                                     End Sub)
                            Do While f.Visible AndAlso Not f.IsDisposed
                                Thread.Sleep(20)
                            Loop
                            Return texts
                        Next
                    Catch ex As InvalidOperationException
                    End Try
                Loop
                Throw New TimeoutException("no window with " & buttonText)
            End Function)
    End Function

    ''' <summary>
    ''' Every form that has a window now, on any thread. Mono drops a form from OpenForms when its
    ''' window is made again, so its own table of windows is read.
    ''' </summary>
    Private Function Windows() As List(Of Form)
        Dim table = DirectCast(GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd").
            GetField("windows", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), Collections.Hashtable)
        SyncLock table
            Return table.Keys.Cast(Of IntPtr)().Select(Function(h) TryCast(Control.FromHandle(h), Form)).
                Where(Function(f) f IsNot Nothing).Distinct().ToList()
        End SyncLock
    End Function

    ''' <summary>Types a path into a file dialog's name box, as a user does before Save or Open.</summary>
    Public Function TypePath(dialog As FileDialog, path As String) As Action(Of Form)
        Return Sub(shown)
                   Dim box = DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialog), ComboBox)
                   box.Text = path
               End Sub
    End Function

    ''' <summary>Delivers a mouse click to a box, which is how the keypad learns its target.</summary>
    Public Sub ClickBox(box As Control)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        For Each name In {"OnMouseDown", "OnMouseClick"}
            GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {args})
        Next
    End Sub

    Public Function Controls(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(Controls(child))
        Next
        Return list
    End Function
End Module
