' These tests drive ICSelectionDialog through its built-in prompt with RecordingCallback named as
' the callback class. PickProfile clears the recorder and shows the dialog. PumpUntil runs the
' message loop so the dialog's poll timer can enable the Finish button. Clicks then reach the
' callback, whose results decide whether the prompt closes.
Imports ICAOSelection
Imports Xunit

''' <summary>The callback class a prompt names: records each call; OnFinish returns the next of
''' FinishResults (0 closes the prompt, nonzero keeps it open).</summary>
Public Class RecordingCallback
    Implements ICSelectionInterface
    ''' <summary>
    ''' These fields are shared because InvokeCallback creates a new instance for every call, so
    ''' instance fields would not survive from one call to the next.
    ''' </summary>
    Public Shared Calls As New List(Of String)
    Public Shared Selected As New List(Of Object)
    Public Shared Data As Object
    Public Shared FinishResults As New Queue(Of Integer)

    Public Sub DblClick(ByRef cShape As Object, ByRef X As Integer, ByRef Y As Integer) Implements ICSelectionInterface.DblClick
    End Sub
    Public Sub Update(ByRef cShape As Object) Implements ICSelectionInterface.Update
    End Sub
    ''' <summary>
    ''' No Return, so VB returns 0 and a cancel always lets the prompt close.
    ''' </summary>
    Public Function OnCancel(ByRef objSelectedObjects As Object, ByRef objCallbackData As Object) As Integer Implements ICSelectionInterface.OnCancel
        Calls.Add("OnCancel")
        Data = objCallbackData
    End Function
    Public Sub OnError(ByRef lngError As Integer) Implements ICSelectionInterface.OnError
        Calls.Add("OnError " & lngError)
    End Sub
    Public Function OnFinish(ByRef objSelectedObjects As Object, ByRef objCallbackData As Object) As Integer Implements ICSelectionInterface.OnFinish
        Calls.Add("OnFinish")
        ' The selection is indexed from 1 here, and only its first item is kept.
        Selected.Add(objSelectedObjects.Item(1))
        Data = objCallbackData
        ' Dequeue throws on an empty queue, so a test needs one queued result for each Finish
        ' click.
        Return FinishResults.Dequeue()
    End Function
End Class

Public Class SelectionDialogTests

    Private Shared Function PickProfile(page As CadHost.Page, data As Object) As ICSelectionDialog
        Dim info As New ICSelectionInfo With {
            .SelectedObjectType = ICSelectionInfo.ICSelectedObjectTypes.ICObject_Face,
            .TypeOfSelectedShapes = ICSelectionInfo.ICSelectedShapeTypes.ICShape_ClosedProfile,
            .NumberOfItems = 1}
        ' CallbackObject is looked up by full name, ignoring case, among the loaded assemblies,
        ' which is how this test assembly's class is found.
        Dim dlg As New ICSelectionDialog With {
            .Caption = "Pick a profile", .Message = "Select the cross section", .Page = page,
            .SelectionParameters = info, .CallbackObject = "ICAOSelection.Tests.RecordingCallback",
            .CallbackData = data}
        ' The recorder's shared fields outlive a test, so they are cleared before Show.
        ' FinishResults is left for the test to set.
        RecordingCallback.Calls.Clear()
        RecordingCallback.Selected.Clear()
        RecordingCallback.Data = Nothing
        dlg.Show()
        Return dlg
    End Function

    Private Shared Function Prompt() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Pick a profile")
    End Function

    Private Shared Function Button(name As String) As Button
        ' Controls(name) searches only the prompt's direct children.
        Return DirectCast(Prompt().Controls(name), Button)
    End Function

    ''' <summary>Runs the message loop (the prompt's timer) until the condition holds.</summary>
    Private Shared Sub PumpUntil(condition As Func(Of Boolean), Optional milliseconds As Integer = 5000)
        Dim watch = Stopwatch.StartNew()
        ' When the time runs out the loop simply stops; the assertions that follow decide pass or
        ' fail.
        Do Until condition() OrElse watch.ElapsedMilliseconds > milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Public Sub Finish_CallsTheCallbackClassWithTheSelection_AndClosesWhenItReturnsZero()
        Dim app As New CadHost.Application()
        Dim page = app.ActivePage
        Dim profile = page.Shape.Shapes().Add(9)
        Dim data As New Object
        RecordingCallback.FinishResults = New Queue(Of Integer)({1, 0})

        PickProfile(page, data)
        Assert.Equal(CInt(DordaTra.EyePageSelectionContexts.EyePageSelectionContext_Faces), page.SelectionContext)
        ' Pumping for 300 ms lets the 100 ms poll run a few times, so the disabled Finish button
        ' reflects a polled state.
        PumpUntil(Function() False, 300)
        Assert.False(Button("cmdFinish").Enabled)          ' nothing picked yet

        page.SelectItem(profile)
        PumpUntil(Function() Button("cmdFinish").Enabled)
        Button("cmdFinish").PerformClick()
        ' OnFinish returned 1 (e.g. a profile it rejects): the prompt stays open for another pick
        Assert.Equal({"OnFinish"}, RecordingCallback.Calls)
        Assert.NotNull(Prompt())
        PumpUntil(Function() Button("cmdFinish").Enabled)
        Button("cmdFinish").PerformClick()

        Assert.Equal({"OnFinish", "OnFinish"}, RecordingCallback.Calls)
        ' Index 1 is the second recorded item, the one from the Finish click that closed the
        ' prompt.
        Assert.Same(profile, RecordingCallback.Selected(1))
        Assert.Same(data, RecordingCallback.Data)
        Assert.Null(Prompt())
        Assert.Equal(0, page.SelectionContext)
    End Sub

    <Fact>
    Public Sub Cancel_CallsOnCancelAndClosesThePrompt()
        Dim app As New CadHost.Application()
        Dim data As New Object

        PickProfile(app.ActivePage, data)
        PumpUntil(Function() False, 300)
        Button("cmdCancel").PerformClick()

        Assert.Equal({"OnCancel"}, RecordingCallback.Calls)
        Assert.Same(data, RecordingCallback.Data)
        Assert.Null(Prompt())
        Assert.Equal(0, app.ActivePage.SelectionContext)
    End Sub
End Class
