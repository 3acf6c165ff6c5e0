Imports System.Windows.Forms
Imports FendaLor
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test drives a real ExpressionServer inside a modal form; the work runs from a timer tick
''' while ShowDialog's message loop is running, and the assertions after it read what the server's
''' events recorded.
''' </summary>
Public Class ExpressionServerTests

    ''' <summary>A dialog with two expression fields, "a" (user ID 1) and "b" (user ID 2).</summary>
    Private Class FieldsForm
        Inherits Form
        Public ReadOnly txtA As New TextBox With {.Text = "2"}
        ''' <summary>
        ''' b starts as "a*3", so with a at 2 it evaluates to 6 until a changes.
        ''' </summary>
        Public ReadOnly txtB As New TextBox With {.Text = "a*3", .Top = 30}
        ''' <summary>
        ''' WithEvents lets the Handles clauses below record each event the server raises.
        ''' </summary>
        Public WithEvents Server As New ExpressionServer
        Public Circular As Integer
        Public Dependent As Integer
        Public Failed As String
        ''' <summary>
        ''' Starts at -1 so a test can tell an unraised FieldFlagImplemented from a flag of 0.
        ''' </summary>
        Public Flag As Integer = -1

        Public Sub New()
            Controls.Add(txtA)
            Controls.Add(txtB)
            ' The third argument is the name other fields' expressions use to refer to this field,
            ' and the second is the ID the server's events report.
            Server.AddField(txtA, 1, "a")
            Server.AddField(txtB, 2, "b")
            Server.Enabled = True
        End Sub

        Public Function Evaluate(ByVal UserID As Integer) As Boolean
            Dim bOK As Boolean
            ' EvaluateField reports success through its ByRef argument, which this wrapper
            ' returns.
            Server.EvaluateField(UserID, bOK)
            Return bOK
        End Function

        Private Sub Server_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles Server.CircularDependency
            Circular = UserID
        End Sub
        Private Sub Server_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles Server.DependentFieldEvaluationPassed
            Dependent = UserID
        End Sub
        Private Sub Server_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles Server.FieldEvaluationFailed
            Failed = ErrorDescription
        End Sub
        Private Sub Server_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles Server.FieldFlagImplemented
            Me.Flag = Flag
        End Sub
    End Class

    ''' <summary>Shows the form; the timer does what a user and the dialog's handlers do, then closes it.</summary>
    Private Shared Sub RunDialog(ByVal f As FieldsForm, ByVal work As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' Stopped first so the tick runs the work only once.
                               t.Stop()
                               Try
                                   work()
                               Finally
                                   ' Closing in Finally ends ShowDialog even when an assertion
                                   ' throws.
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
        f.ShowDialog()
    End Sub

    <Fact>
    Public Sub ChangingAFieldReevaluatesTheFieldThatUsesIt()
        Using f As New FieldsForm
            RunDialog(f, Sub()
                             Assert.True(f.Evaluate(1))
                             Assert.True(f.Evaluate(2))
                             ' a becomes 2.5; evaluating a re-evaluates b, which uses it: 2.5 * 3
                             ' = 7.5, written back into txtB and reported for ID 2, while a keeps
                             ' its typed expression.
                             f.txtA.Text = "10/4"
                             Assert.True(f.Evaluate(1))
                         End Sub)
            Assert.Equal(2, f.Dependent)
            Assert.Equal(7.5, f.Server.FieldValue(2))
            Assert.Equal("7.5", f.txtB.Text)
            Assert.Equal("10/4", f.Server.FieldExpression(1))
        End Using
    End Sub

    <Fact>
    Public Sub ACircularReferenceRaisesCircularDependency()
        Using f As New FieldsForm
            f.txtA.Text = "b+1"
            f.txtB.Text = "a+1"
            RunDialog(f, Sub()
                             ' Each field refers to the other, so the cycle is reported when b is
                             ' evaluated, with b's ID 2.
                             Assert.True(f.Evaluate(1))
                             Assert.False(f.Evaluate(2))
                         End Sub)
            Assert.Equal(2, f.Circular)
        End Using
    End Sub

    <Fact>
    Public Sub ACycleThroughAThirdFieldIsRefusedAndLeavesNoStaleReference()
        Using f As New FieldsForm
            Dim txtC As New TextBox With {.Text = "1", .Top = 60}
            f.Controls.Add(txtC)
            ' Registered after the constructor, so c gets ID 3 alongside a and b.
            f.Server.AddField(txtC, 3, "c")
            RunDialog(f, Sub()
                             Assert.True(f.Evaluate(3))
                             f.txtA.Text = "c"
                             Assert.True(f.Evaluate(1))
                             ' c -> a -> c, found although c's later reference b leads nowhere.
                             txtC.Text = "a+b"
                             ' Refused because a refers to c; b is the later reference in c's
                             ' expression.
                             Assert.False(f.Evaluate(3))
                             ' The refused c no longer counts as referring to a.
                             f.txtB.Text = "a"
                             ' a is "c", and c still holds 1 from its first evaluation, so b
                             ' evaluates to 1.
                             Assert.True(f.Evaluate(2))
                         End Sub)
            Assert.Equal(3, f.Circular)
            Assert.Equal(1.0, f.Server.FieldValue(2))
        End Using
    End Sub

    <Fact>
    Public Sub AFieldFlaggedDisabledCannotBeReferenced()
        Using f As New FieldsForm
            RunDialog(f, Sub()
                             Assert.True(f.Evaluate(1))
                             ' Once a is flagged disabled, b's "a*3" can no longer be evaluated,
                             ' and the flag is reported through FieldFlagImplemented.
                             f.Server.AddFieldFlag(1, ExpressionServer.EFieldFlags.FF_Disabled)
                             Assert.False(f.Evaluate(2))
                         End Sub)
            Assert.Equal(ExpressionServer.EFieldFlags.FF_Disabled, CType(f.Flag, ExpressionServer.EFieldFlags))
        End Using
    End Sub

    <Fact>
    Public Sub RenamingAFieldRewritesTheExpressionsThatUseIt()
        Using f As New FieldsForm
            RunDialog(f, Sub()
                             Assert.True(f.Evaluate(1))
                             Assert.True(f.Evaluate(2))
                             ' True also rewrites expressions that refer to the old name, so b
                             ' becomes "len*3"; with len at 4 it evaluates to 12.
                             f.Server.RedefineFieldName(1, "len", True)
                             f.txtA.Text = "4"
                             Assert.True(f.Evaluate(1))
                         End Sub)
            Assert.Equal("len*3", f.Server.FieldExpression(2))
            Assert.Equal(12.0, f.Server.FieldValue(2))
        End Using
    End Sub

    <Fact>
    Public Sub CuttingAWholeFieldPutsItsFullValueOnTheClipboard()
        ' 768 is the Windows cut message.
        Const WM_CUT As Integer = 768
        ' WindowMsgGlobals is Friend, so its procedure is reached by reflection and invoked with
        ' no instance, as a module member.
        Dim proc = GetType(ExpressionServer).Assembly.GetType("FendaLor.WindowMsgGlobals").GetMethod("SubclassedWindowProc")
        Using f As New FieldsForm
            RunDialog(f, Sub()
                             f.txtA.Text = "2/3"
                             Assert.True(f.Evaluate(1))
                             f.txtA.SelectAll()
                             ' What the system does when the user cuts in the field: call its window procedure.
                             proc.Invoke(Nothing, New Object() {f.txtA.Handle, WM_CUT, IntPtr.Zero, IntPtr.Zero})
                         End Sub)
            ' The clipboard gets the full value 2/3 as CStr formats it, not the expression text,
            ' and the field is left empty.
            Assert.Equal(CStr(2 / 3), Clipboard.GetText())
            Assert.Equal("", f.txtA.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RevolutionaryOpensTheCreditsWindow()
        Dim shown As String = Nothing
        Using f As New FieldsForm
            RunDialog(f, Sub()
                             ' Evaluating "Revolutionary" opens the window; this inner timer finds
                             ' it by name, records its caption and closes it.
                             Dim t As New Timer With {.Interval = 50}
                             AddHandler t.Tick, Sub()
                                                    t.Stop()
                                                    For Each frm As Form In Application.OpenForms
                                                        If frm.Name = "frmEasterEgg" Then shown = frm.Text : frm.Close() : Exit For
                                                    Next
                                                End Sub
                             t.Start()
                             f.txtA.Text = "Revolutionary"
                             ' The word still fails as an expression, so FieldEvaluationFailed
                             ' sets Failed.
                             Assert.False(f.Evaluate(1))
                         End Sub)
            Assert.NotNull(f.Failed)
        End Using
        Assert.Equal("Revolutionary!", shown)
    End Sub

End Class
