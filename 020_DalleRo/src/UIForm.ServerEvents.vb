' Routes the callbacks of five expression servers, one per gear kind, into the form. Failures and
' circular dependencies become exclamation message boxes under one shared title, and passed
' evaluations are judged by IsValueOK, whose result returns to the raising server through the
' ByRef ValueOK argument. For spur, helical, bevel and worm, an accepted outside, pitch or root
' radius makes the handler have the same server focus and evaluate that field again, with a
' per-server flag keeping the nested event from repeating this. Rack gets only the plain check,
' and only helical and bevel react to FieldFlagImplemented.
Option Strict Off
Option Explicit On

Partial Friend Class UIForm
	Inherits System.Windows.Forms.Form

#Region "Class-Level Declarations"
#End Region 'Class-Level Declarations

#Region "Private Common Events"

    ''' <summary>
    ''' Shared by all five CircularDependency handlers; the text is a fixed resource string, so the
    ''' message does not say which field closed the cycle.
    ''' </summary>
    Private Sub msgCircularDependency()
        MessageBox.Show(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Shows the server-supplied description unchanged; its title matches the other expression
    ''' messages, so only the text tells a dependent-field failure from a direct one.
    ''' </summary>
    Private Sub msgDependentFieldEvaluationFailed(ByRef ErrorDescription As String)
        MessageBox.Show(ErrorDescription, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub msgFieldEvaluationFailed(ByRef ErrorDescription As String)
        MessageBox.Show(ErrorDescription, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

#End Region 'Private Common Events

#Region "Form Code - Spur Gear Expression Server Events"

    ''' <summary>
    ''' Field and UserID are not used; every server's circular-dependency event ends in the same
    ''' message.
    ''' </summary>
    Private Sub m_cSpurGearServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cSpurGearServer.CircularDependency
        msgCircularDependency()
    End Sub

    Private Sub m_cSpurGearServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cSpurGearServer.DependentFieldEvaluationFailed
        msgDependentFieldEvaluationFailed(ErrorDescription)
    End Sub

    ''' <summary>
    ''' Only the range check runs here, with no call back into the server, so unlike
    ''' FieldEvaluatedPassed this handler needs no reentry guard.
    ''' </summary>
    Private Sub m_cSpurGearServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cSpurGearServer.DependentFieldEvaluationPassed
        ValueOK = IsValueOK(UserID, Value)
    End Sub

    ''' <summary>
    ''' True only while the spur handler below is running, so a FieldEvaluatedPassed raised from
    ''' inside its EvaluateField call can be told apart from an outer one.
    ''' </summary>
    Private m_bInSpurFieldEvaluatedPassed As Boolean
    Private Sub m_cSpurGearServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cSpurGearServer.FieldEvaluatedPassed
        Dim bMaintainFocus As Boolean
        ' Example: UserID = 4 (FIELD_SPURGEAR_PITCHRADIUS) with a value IsValueOK accepts sets the
        ' flag, calls OnFieldGotFocus(4) and then EvaluateField(4, ...); if that evaluation raises
        ' this event again before returning, the nested call finds the flag set, reports ValueOK =
        ' True and returns, and the outer call then clears the flag.
        If Not m_bInSpurFieldEvaluatedPassed Then
            m_bInSpurFieldEvaluatedPassed = True
            ValueOK = IsValueOK(UserID, Value)
            ' Or and And here do not short-circuit, so every comparison runs, which is harmless
            ' since none has side effects; only spur radius IDs 3, 4 and 5 with an accepted value
            ' get the second evaluation.
            If (UserID = FIELD_SPURGEAR_OUTSIDERADIUS Or UserID = FIELD_SPURGEAR_PITCHRADIUS Or UserID = FIELD_SPURGEAR_ROOTRADIUS) And ValueOK Then
                m_cSpurGearServer.OnFieldGotFocus(UserID)
                m_cSpurGearServer.EvaluateField(UserID, bMaintainFocus, False)
            End If
            ' Cleared once the nested work is done, so the next event from this server is checked
            ' normally again.
            m_bInSpurFieldEvaluatedPassed = False
        Else
            ' A nested event raised during the outer call's re-evaluation is accepted as is,
            ' without calling IsValueOK.
            ValueOK = True
        End If
    End Sub

    Private Sub m_cSpurGearServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cSpurGearServer.FieldEvaluationFailed
        msgFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cSpurGearServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cSpurGearServer.FieldFlagImplemented
    End Sub

#End Region 'Form Code - Spur Gear Expression Server Events

#Region "Form Code - Helical Gear Expression Server Events"

    Private Sub m_cHelicalGearServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cHelicalGearServer.CircularDependency
        msgCircularDependency()
    End Sub

    Private Sub m_cHelicalGearServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cHelicalGearServer.DependentFieldEvaluationFailed
        msgDependentFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cHelicalGearServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cHelicalGearServer.DependentFieldEvaluationPassed
        ValueOK = IsValueOK(UserID, Value)
    End Sub

    ''' <summary>
    ''' Each server has its own flag, so a nested event from one server never suppresses handling of
    ''' another.
    ''' </summary>
    Private m_bInHelicalFieldEvaluatedPassed As Boolean
    Private Sub m_cHelicalGearServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cHelicalGearServer.FieldEvaluatedPassed
        Dim bMaintainFocus As Boolean
        If Not m_bInHelicalFieldEvaluatedPassed Then
            m_bInHelicalFieldEvaluatedPassed = True
            ValueOK = IsValueOK(UserID, Value)
            ' Same radius rule as spur, applied to helical field IDs 10, 11 and 12.
            If (UserID = FIELD_HELICALGEAR_OUTSIDERADIUS Or UserID = FIELD_HELICALGEAR_PITCHRADIUS Or UserID = FIELD_HELICALGEAR_ROOTRADIUS) And ValueOK Then
                m_cHelicalGearServer.OnFieldGotFocus(UserID)
                m_cHelicalGearServer.EvaluateField(UserID, bMaintainFocus, False)
            End If
            m_bInHelicalFieldEvaluatedPassed = False
        Else
            ValueOK = True
        End If
    End Sub

    Private Sub m_cHelicalGearServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cHelicalGearServer.FieldEvaluationFailed
        msgFieldEvaluationFailed(ErrorDescription)
    End Sub

    ''' <summary>
    ''' Only Flag = 1 is acted on; any other Flag value is ignored without a message.
    ''' </summary>
    Private Sub m_cHelicalGearServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cHelicalGearServer.FieldFlagImplemented
        ' Field not enabled
        If Flag = 1 Then
            MessageBox.Show(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_FIELD_NOT_ENABLED, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

#End Region 'Form Code - Helical Gear Expression Server Events

#Region "Form Code - Bevel Gear Expression Server Events"

    Private Sub m_cBevelGearServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cBevelGearServer.CircularDependency
        msgCircularDependency()
    End Sub

    Private Sub m_cBevelGearServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cBevelGearServer.DependentFieldEvaluationFailed
        msgDependentFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cBevelGearServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cBevelGearServer.DependentFieldEvaluationPassed
        ValueOK = IsValueOK(UserID, Value)
    End Sub

    Private m_bInBevelFieldEvaluatedPassed As Boolean
    Private Sub m_cBevelGearServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cBevelGearServer.FieldEvaluatedPassed
        Dim bMaintainFocus As Boolean
        If Not m_bInBevelFieldEvaluatedPassed Then
            m_bInBevelFieldEvaluatedPassed = True
            ValueOK = IsValueOK(UserID, Value)
            ' Bevel radius IDs 20, 21 and 22 take the same re-evaluation path.
            If (UserID = FIELD_BEVELGEAR_OUTSIDERADIUS Or UserID = FIELD_BEVELGEAR_PITCHRADIUS Or UserID = FIELD_BEVELGEAR_ROOTRADIUS) And ValueOK Then
                m_cBevelGearServer.OnFieldGotFocus(UserID)
                m_cBevelGearServer.EvaluateField(UserID, bMaintainFocus, False)
            End If
            m_bInBevelFieldEvaluatedPassed = False
        Else
            ValueOK = True
        End If
    End Sub

    Private Sub m_cBevelGearServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cBevelGearServer.FieldEvaluationFailed
        msgFieldEvaluationFailed(ErrorDescription)
    End Sub

    ''' <summary>
    ''' Handled like the helical server: only Flag = 1 produces a message.
    ''' </summary>
    Private Sub m_cBevelGearServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cBevelGearServer.FieldFlagImplemented
        ' Field not enabled
        If Flag = 1 Then
            MessageBox.Show(My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_FIELD_NOT_ENABLED, My.Resources.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

#End Region 'Form Code - Bevel Gear Expression Server Events

#Region "Form Code - Worm Expression Server Events"

    Private Sub m_cWormServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cWormServer.CircularDependency
        msgCircularDependency()
    End Sub

    Private Sub m_cWormServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cWormServer.DependentFieldEvaluationFailed
        msgDependentFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cWormServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cWormServer.DependentFieldEvaluationPassed
        ValueOK = IsValueOK(UserID, Value)
    End Sub

    Private m_bInWormFieldEvaluatedPassed As Boolean
    Private Sub m_cWormServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cWormServer.FieldEvaluatedPassed
        Dim bMaintainFocus As Boolean
        If Not m_bInWormFieldEvaluatedPassed Then
            m_bInWormFieldEvaluatedPassed = True
            ValueOK = IsValueOK(UserID, Value)
            ' Worm radius IDs 30, 31 and 32 take the same re-evaluation path.
            If (UserID = FIELD_WORM_OUTSIDERADIUS Or UserID = FIELD_WORM_PITCHRADIUS Or UserID = FIELD_WORM_ROOTRADIUS) And ValueOK Then
                m_cWormServer.OnFieldGotFocus(UserID)
                m_cWormServer.EvaluateField(UserID, bMaintainFocus, False)
            End If
            m_bInWormFieldEvaluatedPassed = False
        Else
            ValueOK = True
        End If
    End Sub

    Private Sub m_cWormServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cWormServer.FieldEvaluationFailed
        msgFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cWormServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cWormServer.FieldFlagImplemented
    End Sub

#End Region 'Form Code - Worm Expression Server Events

#Region "Form Code - Rack Gear Expression Server Events"

    Private Sub m_cRackGearServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cRackGearServer.CircularDependency
        msgCircularDependency()
    End Sub

    Private Sub m_cRackGearServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cRackGearServer.DependentFieldEvaluationFailed
        msgDependentFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cRackGearServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cRackGearServer.DependentFieldEvaluationPassed
        ValueOK = IsValueOK(UserID, Value)
    End Sub

    ''' <summary>
    ''' Rack has no radius fields and no reentry flag, so every FieldEvaluatedPassed, nested or not,
    ''' goes straight through IsValueOK.
    ''' </summary>
    Private Sub m_cRackGearServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cRackGearServer.FieldEvaluatedPassed
        ValueOK = IsValueOK(UserID, Value)
    End Sub

    Private Sub m_cRackGearServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cRackGearServer.FieldEvaluationFailed
        msgFieldEvaluationFailed(ErrorDescription)
    End Sub

    Private Sub m_cRackGearServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cRackGearServer.FieldFlagImplemented
    End Sub

#End Region 'Form Code - Rack Gear Expression Server Events

End Class
