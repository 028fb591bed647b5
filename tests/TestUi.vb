''' <summary>
''' Runs every test body on one thread, which owns the program's default form instances, and
''' answers the dialogs that the program opens on it.
''' </summary>
Friend Module TestUi
    Private ReadOnly Jobs As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private WithEvents Watcher As Timer
    ''' <summary>
    ''' The text of each message box answered, in order.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Unexpected As New List(Of String)
    Private Dispatched As Boolean = False
    ' The dialogs whose answer is still running, as when a button's handler opens another dialog.
    Private ReadOnly Answering As New List(Of Form)

    ''' <summary>
    ''' The program's default form instances.
    ''' </summary>
    ReadOnly Property Forms As Remazed.My.MyProject.MyForms
        Get
            Return Remazed.My.MyProject.Forms
        End Get
    End Property

    Sub New()
        Dim Worker As New Threading.Thread(Sub()
                                                Watcher = New Timer With {.Interval = 50}
                                                Watcher.Start()
                                                Remazed.LoadTileset(Remazed.CurTileset)
                                                Do
                                                    Jobs.Take()()
                                                Loop
                                            End Sub)
        Worker.IsBackground = True
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start()
    End Sub

    Sub Run(ByVal Body As Action)
        Dim Failure As Exception = Nothing
        Using Done As New Threading.ManualResetEventSlim
            Jobs.Add(Sub()
                         Try
                             Answers.Clear()
                             Messages.Clear()
                             Unexpected.Clear()
                             Body()
                             Assert.Empty(Unexpected)
                             Assert.Empty(Answers)
                         Catch ex As Exception
                             Failure = ex
                         End Try
                         Done.Set()
                     End Sub)
            If Not Done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The test did not finish.")
        End Using
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' Queues what to do with the next modal dialogs, in the order they open.
    ''' </summary>
    Sub Answer(ByVal ParamArray Actions As Action(Of Form)())
        For Each Action In Actions
            Answers.Enqueue(Action)
        Next
    End Sub

    ''' <summary>
    ''' Clicks the button captioned Caption, typing Text first into the dialog's text box if given.
    ''' </summary>
    Function Reply(ByVal Caption As String, Optional ByVal Text As String = Nothing) As Action(Of Form)
        Return Sub(Dialog)
                   For Each Item As Control In Dialog.Controls
                       If TypeOf Item Is TextBox AndAlso Text IsNot Nothing Then Item.Text = Text
                   Next
                   For Each Item As Control In Dialog.Controls
                       If TypeOf Item Is Button AndAlso Item.Text.Replace("&", "") = Caption Then
                           CType(Item, Button).PerformClick()
                           Exit Sub
                       End If
                   Next
                   Throw New InvalidOperationException("No button " & Caption & " on " & Dialog.Text)
               End Sub
    End Function

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Answering.Contains(f))
        If Dialog Is Nothing Or Dispatched Then Exit Sub
        Dim Text As FieldInfo = Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim Shown As String = If(Text Is Nothing, Dialog.Text, CStr(Text.GetValue(Dialog)))
        ' A dialog that no answer waits for is closed, so the test fails instead of hanging.
        Dim Action As Action(Of Form) = Sub(f) f.Close()
        If Answers.Count = 0 Then
            Unexpected.Add(Shown)
        Else
            Action = Answers.Dequeue()
            If Text IsNot Nothing Then Messages.Add(Shown)
        End If
        Dispatched = True
        Dialog.BeginInvoke(Sub()
                               Dispatched = False
                               Answering.Add(Dialog)
                               Try
                                   Action(Dialog)
                               Catch ex As Exception
                                   Unexpected.Add(ex.Message)
                                   Dialog.Close()
                               Finally
                                   Answering.Remove(Dialog)
                               End Try
                           End Sub)
    End Sub

    ''' <summary>
    ''' Raises a control's event the way Windows Forms does, through its protected On method.
    ''' </summary>
    Sub Raise(ByVal Target As Object, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {Args.GetType()}, Nothing).Invoke(Target, New Object() {Args})
    End Sub
End Module
