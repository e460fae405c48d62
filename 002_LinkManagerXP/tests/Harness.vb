<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What every test shares: a fresh data folder in a temporary directory, the program's module state
''' reset, and a timer that answers the dialogs a flow opens, so that a run never waits on a person.
''' </summary>
Friend Module Harness

    Private ReadOnly Pending As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private WithEvents Answerer As Timer
    Private Handled As Form
    Private LastFolder As String

    ''' <summary>
    ''' Makes an empty working folder (the program's data path lies below it), clears the settings and
    ''' the modules' data, and runs the start's own loading steps.
    ''' </summary>
    Friend Function StartFresh(Optional ByVal LoadIt As Boolean = True) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "lmxp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
        If LastFolder IsNot Nothing Then Directory.Delete(LastFolder, True)
        LastFolder = Folder
        Try
            DeleteSetting("Jalveto")
        Catch ex As ArgumentException
        End Try
        Pending.Clear()
        Handled = Nothing
        Category.CAT_DIAG = New Category.CategoryDiagnostics
        Link.LNK_DIAG = New Link.LinkDiagnostics
        ReDim Category.CATD(99)
        ReDim Link.LNKD(99)
        Category.ExecuteSave = True
        Link.ExecuteSave = True
        If LoadIt Then
            DefaultMain.LoadProgramData()
            DefaultMain.LoadFileLocations()
            DefaultMain.LoadData()
        End If
        Return Folder
    End Function

    ''' <summary>
    ''' The next form of type T that opens is handed to Act; several calls queue up in order.
    ''' </summary>
    Friend Sub WhenShown(Of T As Form)(ByVal Act As Action(Of T))
        Await(Function(Shown) TypeOf Shown Is T, Sub(Shown) Act(DirectCast(Shown, T)))
    End Sub

    Private Sub Await(ByVal Fits As Func(Of Form, Boolean), ByVal Act As Action(Of Form))
        Pending.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Fits, Act))
        If Answerer Is Nothing Then Answerer = New Timer With {.Interval = 100}
        Answerer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box or file dialog (forms of the runtime, not of the program) with the
    ''' button whose text is AnswerText ("Yes", "No", "OK", "Save", "Open").
    ''' </summary>
    Friend Sub Answer(ByVal AnswerText As String)
        Await(Function(Shown) Shown.GetType().Assembly Is GetType(Form).Assembly, Sub(Box) Click(Box, AnswerText))
    End Sub

    Friend Sub Click(ByVal Owner As Control, ByVal ButtonText As String)
        For Each Child As Control In Owner.Controls
            If TypeOf Child Is Button AndAlso Child.Text.Replace("&", "") = ButtonText Then
                DirectCast(Child, Button).PerformClick()
                Exit Sub
            End If
            Click(Child, ButtonText)
        Next
    End Sub

    ''' <summary>
    ''' The action runs from the form's message queue rather than inside the tick, so that a dialog it
    ''' opens in turn can be answered by the next tick.
    ''' </summary>
    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        Dim Shown As Form = Nothing
        If Pending.Count = 0 Then Answerer.Stop() : Exit Sub
        For Each Candidate As Form In Application.OpenForms
            If Candidate.Visible AndAlso Candidate IsNot Handled AndAlso Pending.Peek().Key(Candidate) Then Shown = Candidate
        Next
        If Shown Is Nothing Then Exit Sub
        Handled = Shown
        Dim Act As Action(Of Form) = Pending.Dequeue().Value
        Shown.BeginInvoke(New Action(Sub() Act(Shown)))
    End Sub

    ''' <summary>
    ''' Calls a form's own event handler (the program wires them with Handles).
    ''' </summary>
    Friend Sub Raise(ByVal Target As Form, ByVal Handler As String)
        Target.GetType().GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Target, New Object() {Target, EventArgs.Empty})
    End Sub

    Friend Function ReadText(ByVal FileName As String) As String
        Return File.ReadAllText(FileName)
    End Function

End Module
