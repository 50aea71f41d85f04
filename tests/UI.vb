Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' forms on one thread of their own, with the favorites file and My.Settings in a
''' folder of their own, and answers the modal boxes that the program opens.
''' </summary>
Public Module UI
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "DeadLineIT.Tests." & Guid.NewGuid().ToString("N"))
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New Dictionary(Of Form, Date)
    Private unexpected As String
    Private Declare Function dup Lib "libc" (fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (oldFd As Integer, newFd As Integer) As Integer
    Private Declare Function close Lib "libc" (fd As Integer) As Integer

    Sub New()
        IO.Directory.CreateDirectory(Folder)
        ' ApplicationData and LocalApplicationData follow these under Mono.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Folder)
        Dim uiThread As New Thread(Sub()
                                       For Each job In work.GetConsumingEnumerable()
                                           job()
                                       Next
                                   End Sub)
        uiThread.IsBackground = True
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
    End Sub

    Public ReadOnly Property FavoritesFile As String
        Get
            Return Folder & "\DeadLine-IT_favorites.xml"
        End Get
    End Property

    ''' <summary>Runs a test's body on the forms' thread; a modal box it did not expect fails it.</summary>
    Public Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                ' Takes out a quit message that Application.Exit of an earlier test left, which
                ' would end the next modal loop at once.
                Application.DoEvents()
                Dim culture = Thread.CurrentThread.CurrentCulture
                Dim watch As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler watch.Tick, AddressOf answerModalForms
                watch.Start()
                Try
                    body()
                    If unexpected IsNot Nothing Then Throw New Exception(unexpected)
                Catch ex As Exception
                    failure = If(unexpected Is Nothing, ex, New Exception(unexpected, ex))
                Finally
                    For Each f In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                        f.Close()
                    Next
                    watch.Dispose()
                    answers.Clear()
                    answered.Clear()
                    unexpected = Nothing
                    Thread.CurrentThread.CurrentCulture = culture
                    done.Set()
                End Try
            End Sub)
            If Not done.Wait(120000) Then Throw New TimeoutException("The forms' thread did not finish the test.")
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>The next modal box that opens is handed to answer, which closes it.</summary>
    Public Sub Expect(answer As Action(Of Form))
        answers.Enqueue(answer)
    End Sub

    ''' <summary>The next modal box closes with result; its caption goes to captions.</summary>
    Public Sub Expect(result As DialogResult, Optional captions As List(Of String) = Nothing)
        Expect(Sub(f)
                   captions?.Add(f.Text)
                   f.DialogResult = result
               End Sub)
    End Sub

    ''' <summary>The next InputBox gets text and OK.</summary>
    Public Sub ExpectInput(text As String)
        Expect(Sub(f)
                   Controls(Of TextBox)(f).First().Text = text
                   Controls(Of Button)(f).First(Function(b) b.DialogResult = DialogResult.OK OrElse b.Text.Replace("&", "") = "OK").PerformClick()
               End Sub)
    End Sub

    ''' <summary>The next save dialog saves to path.</summary>
    Public Sub ExpectSave(path As String)
        Expect(Sub(f)
                   Controls(Of ComboBox)(f).First(Function(c) c.GetType() = GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Controls(Of Button)(f).First(Function(b) b.Text = "Save").PerformClick()
               End Sub)
    End Sub

    Private Sub answerModalForms(sender As Object, e As EventArgs)
        ' A box still open five seconds after its answer has run is closed, so that no test hangs.
        For Each f In answered.Where(Function(a) a.Key.Visible AndAlso a.Value < Date.Now.AddSeconds(-5)).Select(Function(a) a.Key).ToList()
            unexpected = If(unexpected, "The answer did not close the box: " & f.Text)
            answered(f) = Date.MaxValue
            f.DialogResult = DialogResult.Cancel
        Next
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not answered.ContainsKey(x)).ToList()
            answered.Add(f, Date.MaxValue)
            AddHandler f.VisibleChanged, AddressOf forgetClosedForm
            If answers.Count = 0 Then
                unexpected = If(unexpected, "Unexpected box: " & f.Text)
                answered(f) = Date.Now
                f.DialogResult = DialogResult.Cancel
            Else
                ' The answer runs from the message loop, after this tick, so that it may open a box in turn.
                Dim answer = answers.Dequeue()
                f.BeginInvoke(Sub()
                                  Try
                                      answer(f)
                                  Catch ex As Exception
                                      unexpected = If(unexpected, ex.ToString())
                                  End Try
                                  If answered.ContainsKey(f) Then answered(f) = Date.Now
                              End Sub)
            End If
        Next
    End Sub

    ''' <summary>A box that closed may open again, as a dialog that is shown twice.</summary>
    Private Sub forgetClosedForm(sender As Object, e As EventArgs)
        Dim f = DirectCast(sender, Form)
        If Not f.Visible Then
            RemoveHandler f.VisibleChanged, AddressOf forgetClosedForm
            answered.Remove(f)
        End If
    End Sub

    ''' <summary>Lets the forms work for the given time.</summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.Now < until
    End Sub

    ''' <summary>All controls of type T on a control, at every depth.</summary>
    Public Function Controls(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) (New Control() {c}).Concat(Controls(Of Control)(c))).OfType(Of T)()
    End Function

    ''' <summary>Calls a member that the program reaches only through an event or a private call.</summary>
    Public Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Dim type = target.GetType()
        Do
            Dim method = type.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If method IsNot Nothing Then Return method.Invoke(target, args)
            type = type.BaseType
        Loop
    End Function

    ''' <summary>A key pressed in a form, which sees it first (KeyPreview).</summary>
    Public Sub Press(target As Control, key As Keys)
        Invoke(target, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    ''' <summary>A key pressed and released on a control as Mono delivers it: its messages go through the form's key handling.</summary>
    Public Sub Type(target As Control, key As Keys)
        For Each message In {&H100, &H101}
            Invoke(target, "WndProc", Windows.Forms.Message.Create(target.Handle, message, New IntPtr(key), IntPtr.Zero))
        Next
    End Sub

    ''' <summary>What the native code writes to standard error while body runs.</summary>
    Public Function NativeErrors(body As Action) As String
        Dim file = IO.Path.Combine(Folder, "stderr.txt")
        Using output = IO.File.Create(file)
            Dim saved = dup(2)
            dup2(output.SafeFileHandle.DangerousGetHandle().ToInt32(), 2)
            Try
                body()
            Finally
                dup2(saved, 2)
                close(saved)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function
End Module
