Imports System.Reflection
Imports System.Threading

' One program at a time: the tests share its settings, and Mono's drawing is not made for two at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program on a thread of its own through its Sub Main's application class, with the
''' settings given, and hands calls to that thread, where the default form instances live.
''' </summary>
Friend Class Running
    Implements IDisposable

    Friend Shared ReadOnly appname As String = GetType(Form1).Assembly.GetName().Name
    Private ReadOnly ui As Thread
    Friend ReadOnly Form As Form1

    ''' <summary>
    ''' Settings as name and value pairs, of the section General unless named as "Section/Name".
    ''' </summary>
    Sub New(ParamArray settings As String())
        Try
            DeleteSetting(appname)
        Catch ex As ArgumentException
        End Try
        For i As Integer = 0 To settings.Length - 2 Step 2
            Dim name As String() = settings(i).Split("/"c)
            If name.Length = 1 Then name = {"General", name(0)}
            SaveSetting(appname, name(0), name(1), settings(i + 1))
        Next
        ui = New Thread(Sub() Call New Global.LP100A.My.MyApplication().Run(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Form = Until(Function() New ArrayList(Application.OpenForms).OfType(Of Form1)().FirstOrDefault(Function(f) f.IsHandleCreated))
    End Sub

    ReadOnly Property Ended As Boolean
        Get
            Return Not ui.IsAlive
        End Get
    End Property

    ''' <summary>Runs f on the program's thread with the default Form1 instance.</summary>
    Function Ask(Of T)(f As Func(Of Form1, T)) As T
        Dim result As IAsyncResult = Form.BeginInvoke(f, Form)
        If Not result.AsyncWaitHandle.WaitOne(10000) Then Throw New TimeoutException("the program's thread does not answer")
        Return CType(Form.EndInvoke(result), T)
    End Function

    ''' <summary>Waits up to the seconds given for the condition to hold on the program's thread.</summary>
    Sub WaitFor(condition As Func(Of Form1, Boolean), Optional seconds As Double = 10)
        Until(Function() Ask(condition), seconds)
    End Sub

    Sub Act(a As Action(Of Form1))
        Ask(Function(f)
                   a(f)
                   Return True
               End Function)
    End Sub

    ''' <summary>Starts a on the program's thread without waiting, for what opens a modal dialog.</summary>
    Sub Start(a As Action(Of Form1))
        Form.BeginInvoke(a, Form)
    End Sub

    ''' <summary>Waits up to the seconds given for f to give a value other than Nothing or False.</summary>
    Shared Function Until(Of T)(f As Func(Of T), Optional seconds As Double = 10) As T
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            Dim value As T = f()
            If value IsNot Nothing AndAlso Not value.Equals(False) Then Return value
            If DateTime.Now > deadline Then Throw New TimeoutException("waited " & seconds & " s in vain")
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>A click as the control's own Click handling takes it.</summary>
    Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Types the text into the input box of the title given and presses its OK button.</summary>
    Shared Sub Answer(title As String, text As String)
        Dim box As Form = Until(Function() OpenForm(Function(d) d.Text = title))
        box.Invoke(Sub()
                       box.Controls.OfType(Of TextBox)().Single().Text = text
                       box.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                   End Sub)
        Closed(box)
    End Sub

    ''' <summary>Waits for a message box, closes it and returns its message.</summary>
    Shared Function Message() As String
        Dim box As Form = Until(Function() OpenForm(AddressOf IsMessageBox))
        Dim text As String = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
        box.Invoke(Sub() box.Close())
        Closed(box)
        Return text
    End Function

    ''' <summary>
    ''' Waits until the dialog's own message loop has ended, so that what is handed to the program
    ''' next runs in its main loop.
    ''' </summary>
    Private Shared Sub Closed(box As Form)
        Until(Function() Not box.Modal)
    End Sub

    Shared Function IsMessageBox(f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    Shared Function OpenForm(match As Func(Of Form, Boolean)) As Form
        Return New ArrayList(Application.OpenForms).OfType(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso match(f))
    End Function

    ''' <summary>Closes the main window as a user does, which ends the program.</summary>
    Sub Dispose() Implements IDisposable.Dispose
        If ui.IsAlive Then
            Start(Sub(f) f.Close())
            If Not ui.Join(10000) Then Throw New TimeoutException("the program does not end")
        End If
    End Sub

End Class
