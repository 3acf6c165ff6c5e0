Public Class ExpressionServer

#Region "Constants"

    Private Const RESULT_OK As Short = 0
    Private Const RESULT_FAIL As Short = 1

    Private Const CHAR_A As String = "a"
    Private Const CHAR_Z As String = "z"
    Private Const CHAR_0 As String = "0"
    Private Const CHAR_9 As String = "9"

#End Region

#Region "Enumerations"

    Public Enum EFieldFlags
        CExpServerFieldFlag_None = 0
        CExpServerFieldFlag_NoExpressionsTo = 1
        ' The callers' spellings of the same flag.
        FLD_INACTIVE = 1
        eEFFlags_NoEdit = 1
        efIsInput = 1
        FIELD_READONLY = 1
        FF_Disabled = 1
        fvMustBeIndependent = 1
        EFIELD_DISABLED = 1
    End Enum

    ''' <summary>
    ''' User IDs of the rib dialog's fields, in the order they are evaluated.
    ''' </summary>
    Public Enum EFieldEvalOrder
        FEO_First = 1
        FEO_Second = 2
        FEO_Third = 3
    End Enum

    ''' <summary>
    ''' User IDs of dimension fields.
    ''' </summary>
    Public Enum Dimension
        IC_LENGTH = 1
    End Enum

#End Region

#Region "Events"

    Public Event FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String)
    ''' <summary>
    ''' Arguments are ByRef. Handlers of the Passed events reject a value by setting ValueOK to
    ''' False.
    ''' </summary>
    Public Event FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean)
    Public Event DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean)
    Public Event DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String)
    Public Event CircularDependency(ByRef Field As Object, ByRef UserID As Integer)
    Public Event FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer)

#End Region

#Region "Global member variables"

    Private m_lFields As Integer = 0

    Private m_objFields() As Object ' Handle to text box
    Private m_lUserIDs() As Integer ' Unique ID that is client-specified, 
    ' It is usually used as database index to identify particular text box
    Private m_szNames() As String
    ''' <summary>
    ''' Text as the user entered it. Numeric text means the field holds a constant.
    ''' </summary>
    Private m_szExpressions() As String
    Private m_cExpressions() As Expression
    Private m_dFieldValues() As Double
    ''' <summary>
    ''' (row, column) is True when the row field's expression references the column field.
    ''' </summary>
    Private m_bDependencies(,) As Boolean
    Private m_lFieldFlags() As Integer

    Private m_lPrecision As Integer = 3

    Private m_bLastEvaluationFailed As Boolean

    Private m_bEnabled As Boolean = False
    Private m_bHandleUI As Boolean = True

    Private m_lExpressionColor As Color = Color.FromArgb(128, 164, 128)

    Private WithEvents m_cWinProcHandler As New WindowProcHandler
    Private m_pFieldValueUserIDStack As New NumberStack

    Private m_lConstants As Integer = 0
    Private m_szConstants() As String
    Private m_dConstants() As Double

#End Region

#Region "Implement text change handling"

    Private Sub m_cWinProcHandler_OnWindowMessage(ByRef UserID As Integer, _
                                              ByRef uMsg As Integer, _
                                              ByRef wParam As IntPtr, _
                                              ByRef lParam As IntPtr, _
                                              ByRef lReturn As IntPtr) Handles m_cWinProcHandler.OnWindowMessage
        Dim szSelectedText As String = String.Empty
        Dim lFieldIndex As Integer

        ' Continue only on WM_COPY (769) or WM_CUT (768) messages
        If ((uMsg = 769) Or (uMsg = 768)) Then

            Dim bClipboardHasNumber As Boolean = True

            ' Get field index
            lFieldIndex = GetFieldIndexFromUserID(UserID)

            ' Ass(u)me that current window is number
            ' Is there any selected text?
            Dim lStartIndex As Integer = m_objFields(lFieldIndex).SelectionStart
            Dim lEndIndex As Integer = m_objFields(lFieldIndex).SelectionLength
            Dim lTextLength As Integer = m_objFields(lFieldIndex).TextLength

            If IsNumeric(m_objFields(lFieldIndex).Text) Then
                ' SelectionLength equal to the text length means the whole text is selected. In
                ' that case the clipboard gets the full stored value instead of the truncated text
                ' shown.
                If lEndIndex = lTextLength Then
                    szSelectedText = m_dFieldValues(lFieldIndex)
                    bClipboardHasNumber = False 'setting to false because the whole numeric text is selected, so we just put the full number into the clipboard.

                    If uMsg = 768 Then '<- only WM_CUT removes the text
                        'remove the text that is to be cut.
                        m_objFields(lFieldIndex).Text = String.Empty
                    End If
                End If
            End If
            If bClipboardHasNumber Then
                ' Partial selection copies exactly the selected characters of the displayed text.
                szSelectedText = m_objFields(lFieldIndex).Text.ToString.Substring(lStartIndex, lEndIndex)

                ' WM_CUT removes the selected span and leaves the caret where the selection
                ' started.
                If uMsg = 768 Then '<- only WM_CUT removes the text
                    'remove cut text
                    m_objFields(lFieldIndex).Text = m_objFields(lFieldIndex).Text.ToString.Substring(0, lStartIndex) & m_objFields(lFieldIndex).Text.ToString.Substring(lStartIndex + lEndIndex)
                    m_objFields(lFieldIndex).SelectionStart = lStartIndex
                    m_objFields(lFieldIndex).SelectionLength = 0
                End If
            End If

            ' Nothing is placed on the clipboard when the resulting text is empty.
            If Len(szSelectedText) > 0 Then
                My.Computer.Clipboard.SetText(szSelectedText)
            End If
        End If

    End Sub

#End Region

#Region "Public properties"

    Public Property Precision() As Integer
        Get
            Return m_lPrecision
        End Get
        Set(ByVal Value As Integer)
            m_lPrecision = Value

            ' if the server is currneyly enabled and the precision has changed
            ' then the expression server will reset all field values with new precision.

            If m_bEnabled Then
                Dim lIndex As Integer
                For lIndex = 0 To m_lFields - 1
                    DisplayFormattedValue(lIndex)
                Next lIndex
            End If
        End Set
    End Property

    Default Public Property FieldValue(ByVal UserID As Integer) As Double
        Get
            Dim lFieldIndex As Integer

            ' Get the field index.
            lFieldIndex = GetFieldIndexFromUserID(UserID)

            ' Get the value.
            Return m_dFieldValues(lFieldIndex)

        End Get
        Set(ByVal Value As Double)
            ' Search stack for field user ID and put value
            ' if not found then put value in array, and user ID on stack
            ' if found then do not put value in array but simply put user ID on stack,
            ' NOTE: the preset value array has the same index as its user ID on the m_lUserIDs array
            Dim lIndex As Integer
            Dim lStackIndex As Integer
            Dim lFieldIndex As Integer
            Dim lError As Integer

            ' Check existance and create when necessary.
            If Not m_pFieldValueUserIDStack.Find(RESULT_OK, UserID, lIndex) Then
                ' User ID was not found then add it
                lStackIndex = m_pFieldValueUserIDStack.Add(UserID)

                ' Get array index.
                lFieldIndex = GetFieldIndexFromUserID(UserID)

                ' If field is found then
                ' just put the value in the assumed user ID
                m_cExpressions(lFieldIndex) = New Expression

                ' Only valid for constants
                ' No need to change preset values array
                m_cExpressions(lFieldIndex).Expression = Value

                ' The field becomes a plain constant, so its old references are cleared before its
                ' dependents are recalculated.
                m_szExpressions(lFieldIndex) = (CStr(Value))
                m_dFieldValues(lFieldIndex) = Value

                ' The latest expression is not dependent on any field
                ' therefore clear all depndencies here
                ClearFieldDependencies((lFieldIndex))

                ' And finally show this in the text box if the UI handle flag is true
                UpdateFieldText((lFieldIndex))

                ' Evaluate the value of this field
                EvaluateFieldDependents(lFieldIndex, lError)

                ' Remove the top ID as if this function is never been called
                m_pFieldValueUserIDStack.RemoveAt(lStackIndex)
            End If
        End Set
    End Property

    ReadOnly Property FieldExpression(ByVal UserID As Integer) As String
        Get
            Return m_szExpressions(GetFieldIndexFromUserID(UserID))
        End Get
    End Property

    Public Property ExpressionColor() As System.Drawing.Color
        Get
            Return m_lExpressionColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_lExpressionColor = Value
        End Set
    End Property

    Public Property HandleUI() As Boolean
        ' This flags indicates whether this server will handle UI
        ' such as when a field is click, it will paste the user
        ' represented expression of the field to the UI control like this:
        ' The text box will display the expression (not the value) and
        ' the value of the expression will automatically be shown 
        ' when the focus leaves the text box.
        ' 
        ' NOTE: If the value of the field is dependent on other unevaluated 
        ' expression fields then no value will be shown even though the focus
        ' is changed to a completely different field.  Instead the focus is
        ' shifted back (if allowed) to the failed field.
        Get
            Return m_bHandleUI
        End Get
        Set(ByVal Value As Boolean)
            m_bHandleUI = Value
        End Set
    End Property

    ReadOnly Property NumberOfFields() As Integer
        Get
            Return m_lFields
        End Get
    End Property

    Property Enabled() As Boolean
        Get
            Return m_bEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_bEnabled = Value
            m_cWinProcHandler.Enabled = Value
        End Set
    End Property

#End Region

#Region "Public functions"

    Public Sub New()
    End Sub

    Private Function GetValueWithSpecifiedPrecision(ByVal Value As Double, ByVal Decimals As Integer) As Double

        Dim dBase As Double

        dBase = System.Math.Pow(10, Decimals)
        ' Truncates toward negative infinity rather than rounding. The 1e-10 nudge lifts products
        ' such as 2344.9999999 back to 2345. Example: 2.34567 at 3 decimals gives Int(2345.67) /
        ' 1000 = 2.345, and -2.34567 gives -2.346.
        GetValueWithSpecifiedPrecision = Int(Value * dBase + 0.0000000001) / dBase

    End Function

    Function GetPrecisionValue(ByVal Value As Double) As Double
        GetPrecisionValue = GetValueWithSpecifiedPrecision(Value, m_lPrecision)
    End Function

    Sub SwapFields(ByVal UserID1 As Integer, ByVal UserID2 As Integer)
        Dim objTemp As Object
        Dim lFieldIndex1 As Integer
        Dim lFieldIndex2 As Integer

        ' Get indices.
        lFieldIndex1 = GetFieldIndexFromUserID(UserID1)
        lFieldIndex2 = GetFieldIndexFromUserID(UserID2)

        ' Swap the fields.
        objTemp = m_objFields(lFieldIndex1)
        m_objFields(lFieldIndex1) = m_objFields(lFieldIndex2)
        m_objFields(lFieldIndex2) = objTemp

        ' Point user IDs to other field's object handles.
        m_cWinProcHandler.SwapWindows(CType(UserID1, IntPtr), _
                                  CType(UserID2, IntPtr))

        ' Update the UI.
        UpdateFieldText((lFieldIndex1))
        UpdateFieldText((lFieldIndex2))

    End Sub

    Sub AddFieldFlag(ByVal UserID As Integer, ByVal Flag As EFieldFlags)

        Dim lFieldIndex As Integer
        Dim lFlags As Integer

        lFieldIndex = GetFieldIndexFromUserID(UserID)
        lFlags = m_lFieldFlags(lFieldIndex)

        ' The flag is added arithmetically only when the bit is absent, so adding it twice cannot
        ' carry into another bit.
        If Not IsFlagIncludedInFlags(Flag, lFlags) Then
            m_lFieldFlags(lFieldIndex) = (lFlags + Flag)
        End If

        Select Case Flag
            Case EFieldFlags.CExpServerFieldFlag_NoExpressionsTo
                ' Runs even when the flag was already set. Existing references to this field are
                ' frozen into constants at once.
                FlagNoExpressionsToSet((lFieldIndex))
        End Select

    End Sub

    Sub RemoveFieldFlag(ByVal UserID As Integer, ByVal Flag As EFieldFlags)

        Dim lFlags As Integer
        Dim lFieldIndex As Integer

        lFieldIndex = GetFieldIndexFromUserID(UserID)
        lFlags = m_lFieldFlags(lFieldIndex)
        ' Removing the flag does not restore references that were frozen when it was set.
        If IsFlagIncludedInFlags(Flag, lFlags) Then
            m_lFieldFlags(lFieldIndex) = lFlags - Flag
        End If

    End Sub

    ''' <summary>
    ''' Fields are matched by window Handle. The result is 0 when no registered field has that
    ''' handle.
    ''' </summary>
    Function GetUserIDFromField(ByVal Field As Object) As Integer
        Dim lIndex As Integer
        Dim lUserID As Integer
        Dim bContinue As Boolean

        ' Initialize values.
        lIndex = 0
        lUserID = 0
        bContinue = True

        ' Loop until first match is found.
        While bContinue

            ' Check for first time.
            If lIndex < m_lFields Then

                ' Check if this control is the same one the user wants.
                If m_objFields(lIndex).Handle = Field.Handle Then
                    lUserID = m_lUserIDs(lIndex)
                    bContinue = False
                End If
            Else

                ' Break out of loop.
                bContinue = False
            End If

            ' Increment index.
            lIndex = (lIndex + 1)
        End While

        ' Return result.
        GetUserIDFromField = (lUserID)

    End Function

#End Region

#Region "Private functions"

    Private Sub DisplayFormattedValue(ByVal lFieldIndex As Integer)

        ' Fields are used late-bound. Every registered object must expose Text, BackColor, Focus,
        ' SelectAll, Handle, SelectionStart, SelectionLength and TextLength.
        m_objFields(lFieldIndex).Text = GetPrecisionValue(m_dFieldValues(lFieldIndex))

    End Sub

    Private Function GetFieldIndexFromUserID(ByVal UserID As Integer) As Integer

        Dim lIndex As Integer

        ' Loop through all the fields looking for the given user ID.
        With Me

            ' Returns the first matching index. An unregistered UserID leaves the function result
            ' at its default, 0, which is the first field.
            For lIndex = 0 To (m_lFields - 1)

                ' Look only for the first match.
                If m_lUserIDs(lIndex) = UserID Then

                    ' Store the index result and break out of loop.
                    GetFieldIndexFromUserID = (lIndex)
                    Exit For
                End If
            Next
        End With

    End Function

    Private Sub OnDependentFieldEvaluationOK(ByVal lFieldIndex As Integer)

        m_dFieldValues(lFieldIndex) = m_cExpressions(lFieldIndex).Value
        If m_bHandleUI Then
            DisplayFormattedValue(lFieldIndex)
        End If

    End Sub

    Private Sub EvaluateFieldDependents(ByVal lFieldIndex As Integer, ByRef lError As Integer)

        Dim szError As String
        Dim bValueOK As Boolean
        Dim lDependentsCount As Integer
        Dim lDependents() As Integer
        Dim lIndex As Integer
        Dim lCurrentIndex As Integer
        Dim lInnerIndex As Integer

        lError = 0

        ' Need to lookup as to see what other variables are dependent
        ' on this variable so that we can evaluate them

        For lIndex = 0 To (m_lFields - 1)
            ' Row lIndex, column lFieldIndex: collects every field whose expression references
            ' this field. Only direct dependents are collected here; deeper ones are reached by
            ' the recursion below.
            If m_bDependencies(lIndex, lFieldIndex) Then
                lDependentsCount = lDependentsCount + 1
                ReDim Preserve lDependents(0 To lDependentsCount - 1)
                lDependents(lDependentsCount - 1) = lIndex
            End If
        Next

        ' Sort all the dependent fields
        If lDependentsCount Then
            Dim lValue As Integer

            ' Bubble pass: whenever a dependent references the one after it, the two are swapped.
            ' A field that reads another listed dependent is thereby moved after it, so the value
            ' it reads has already been recalculated.
            For lCurrentIndex = 0 To lDependentsCount - 2
                For lInnerIndex = 0 To lDependentsCount - 2
                    If m_bDependencies(lDependents(lInnerIndex), lDependents(lInnerIndex + 1)) Then
                        lValue = lDependents(lInnerIndex)
                        lDependents(lInnerIndex) = lDependents(lInnerIndex + 1)
                        lDependents(lInnerIndex + 1) = lValue
                    End If
                Next lInnerIndex
            Next lCurrentIndex

            For lIndex = 0 To lDependentsCount - 1

                ' Each dependent is rebuilt from its stored expression text, so the new values of
                ' the fields it references are picked up.
                m_cExpressions(lDependents(lIndex)) = New Expression
                m_cExpressions(lDependents(lIndex)).Expression = m_szExpressions(lDependents(lIndex))

                ' Replace the dependend expression
                ReplaceFieldDependencies((lDependents(lIndex)))

                ' Evaluate and find out if there is any error.
                If m_cExpressions(lDependents(lIndex)).Compile Then

                    ' The expression is OK.
                    bValueOK = True
                    RaiseEvent DependentFieldEvaluationPassed(m_objFields(lDependents(lIndex)), m_lUserIDs(lDependents(lIndex)), _
                                                              m_cExpressions(lDependents(lIndex)).Value, bValueOK)
                    ' A handler can veto by setting ValueOK to False. That dependent keeps its old
                    ' value, and the remaining dependents are not processed.
                    If bValueOK Then
                        OnDependentFieldEvaluationOK((lDependents(lIndex)))
                    Else

                        ' User does not want the value
                        lError = RESULT_FAIL

                        Exit Sub
                    End If
                Else

                    ' The expression has error
                    lError = RESULT_FAIL

                    ' Raise the event on the error in the control's tooltip text
                    szError = (My.Resources.IDS_ERROR_DEPENDENT_FIELD_EVALUATION_FAILED + _
                                 System.Environment.NewLine + System.Environment.NewLine)

                    ' Put the expression error message in detail portion
                    ' of the error message to display
                    szError = szError & m_cExpressions(lDependents(lIndex)).GetErrorDescription(m_cExpressions(lDependents(lIndex)).GetLastError)
                    RaiseEvent DependentFieldEvaluationFailed(m_objFields(lDependents(lIndex)), m_lUserIDs(lDependents(lIndex)), szError)

                    ' This is serious failure so let's get out of this operation
                    Exit Sub
                End If

            Next lIndex

            ' Recurses so that fields depending on the dependents are updated too. It stops at the
            ' first failure, and values already recalculated stay changed.
            For lIndex = 0 To lDependentsCount - 1
                EvaluateFieldDependents(lDependents(lIndex), lError)
                If lError <> 0 Then
                    Exit For
                End If
            Next lIndex
        End If

    End Sub

    Private Sub UpdateFieldText(ByVal lFieldIndex As Integer)

        If m_bHandleUI Then

            ' Both branches show the formatted value. Only the background distinguishes a plain
            ' number from an expression.
            If IsNumeric(m_szExpressions(lFieldIndex)) Then
                m_objFields(lFieldIndex).BackColor = SystemColors.Window
                DisplayFormattedValue((lFieldIndex))
            Else
                m_objFields(lFieldIndex).BackColor = m_lExpressionColor
                DisplayFormattedValue((lFieldIndex))
            End If
        End If

    End Sub

    Public Sub OnFieldGotFocus(ByVal UserID As Integer)
        If m_bHandleUI Then
            Dim lFieldIndex As Integer

            ' Get the field index.
            lFieldIndex = GetFieldIndexFromUserID(UserID)

            ' Update the field's value.
            UpdateFieldText(lFieldIndex)


            ' An expression field shows its formula text while focused instead of the computed
            ' value.
            If Not IsNumeric(m_szExpressions(lFieldIndex)) Then
                m_objFields(lFieldIndex).Text = m_szExpressions(lFieldIndex).Trim
            End If
            m_objFields(lFieldIndex).SelectAll()
        End If
    End Sub
    Private Sub SetFocusOnField(ByVal lFieldIndex As Integer)

        ' Errors from Focus or SelectAll are ignored, so a field that cannot take focus does not
        ' stop the failure handling.
        On Error Resume Next
        m_objFields(lFieldIndex).Focus()
        m_objFields(lFieldIndex).SelectAll()

        If Err.Number Then
        End If

        On Error GoTo 0

    End Sub

    Private Sub OnFieldEvaluationOK(ByVal lFieldIndex As Integer)

        UpdateFieldText(lFieldIndex)

    End Sub

    Private Sub ReplaceConstants(ByVal lFieldIndex As Integer)
        Dim lConstantIndex As Integer
        Dim lVariableIndex As Integer

        With Me
            For lConstantIndex = 0 To (m_lConstants - 1)
                ' Str puts a leading space before non-negative numbers, and Trim removes it so the
                ' token reads var(n). Constants are substituted before field names.
                lVariableIndex = m_cExpressions(lFieldIndex).DefineUserVariable((m_dConstants(lConstantIndex)))
                m_cExpressions(lFieldIndex).Replace_Renamed((m_szConstants(lConstantIndex)), _
                    "var(" & Trim(Str(lVariableIndex)) & ")", _
                    Expression.CExpressionReplacements.CExpReplace_Variable)
            Next
        End With

    End Sub

    Private Sub ReplaceFieldDependencies(ByVal lFieldIndex As Integer)
        Dim lChildIndex As Integer
        Dim lVariableIndex As Integer
        Dim dValue As Double

        ReplaceConstants(lFieldIndex)

        With Me
            For lChildIndex = 0 To (m_lFields - 1)
                ' Uses the current stored values of referenced fields. Those fields must be
                ' evaluated first, which is why dependents are sorted.
                If m_bDependencies(lFieldIndex, lChildIndex) Then

                    ' Set the value to the expression.
                    dValue = m_dFieldValues(lChildIndex)

                    lVariableIndex = m_cExpressions(lFieldIndex).DefineUserVariable((dValue))
                    m_cExpressions(lFieldIndex).Replace_Renamed((m_szNames(lChildIndex)), _
                        "var(" & Trim(Str(lVariableIndex)) & ")", _
                        Expression.CExpressionReplacements.CExpReplace_Variable)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Runs only after a compile failure, and shows a modal dialog for one specific word. Its
    ''' result is not used.
    ''' </summary>
    Private Function ScanForEasterEgg(ByVal pExpression As Expression) As Boolean
        Dim szExpression As String

        szExpression = Trim(LCase(pExpression.Expression))

        If szExpression = "revolutionary" Then
            Dim frmRevolution As New frmEasterEgg
            frmRevolution.ShowDialog()

            ScanForEasterEgg = True
        Else
            ScanForEasterEgg = False
        End If
    End Function

    Function EvaluateField(ByVal UserID As Integer, ByRef Succeeded As Boolean, Optional ByVal allowEmpty As Boolean = False) As Double
        Dim lError As Integer
        Dim lFieldIndex As Integer

        ' Evaluate expression only when enabled!
        If m_bEnabled Then
            ' Clearing m_bEnabled blocks re-entry. Any EvaluateField call made from an event
            ' handler or a focus change while this one runs returns at once with Succeeded = True
            ' and result 0. It is set back to True on every path out below.
            m_bEnabled = False  'Global enable/disable initializing flag, so this is basically "DISABLE"
            '
            ' If evaluation is successful there should be at most ONE
            ' flag set / reset whenever EvaluateField function is called
            '
            ' m_bLastEvaluationFailed and Success are denoting that
            ' the previous call to Evaluate field has failed so that
            ' it should not be generating MORE than required event
            ' on this control
            m_bLastEvaluationFailed = False
            Succeeded = True

            lFieldIndex = GetFieldIndexFromUserID(UserID)

            If allowEmpty = True Then
                ' A blank entry is stored as value 0 and returns immediately. Dependency rows are
                ' not rebuilt, and dependents are not recalculated.
                If CStr(m_objFields(lFieldIndex).Text).Trim = String.Empty Then
                    m_cExpressions(lFieldIndex) = New Expression

                    ' Only valid for constants
                    ' No need to change preset values array
                    m_cExpressions(lFieldIndex).Expression = m_objFields(lFieldIndex).Text
                    m_szExpressions(lFieldIndex) = (CStr(m_objFields(lFieldIndex).Text))
                    m_dFieldValues(lFieldIndex) = 0
                    m_bEnabled = True
                    EvaluateField = 0 'instead of nothing, loose the DBNull values
                    'AND RETURN IMMEDIATELY IF EMPTY AND EMPTY IS ALLOWABLE
                    Exit Function
                End If
            End If

            'Determine if the text box hasn't been edited since the previous ExpressionServer.EvaluateField (m_szExpressions is the old text box value)
            '  checks the same by returning the evaluated value
            If IsNumeric(m_objFields(lFieldIndex).Text) And IsNumeric(m_szExpressions(lFieldIndex)) Then
                'remove the precision value and see if the value is the same and return the updated value
                If CDbl(m_objFields(lFieldIndex).Text) <> (GetValueWithSpecifiedPrecision((m_dFieldValues(lFieldIndex)), m_lPrecision)) Then
                    ' Reached only when the typed number differs from the displayed, truncated
                    ' value. An untouched field keeps its full-precision expression. For example,
                    ' stored 2.34567 shows as 2.345 at precision 3, CDbl("2.345") equals that, so
                    ' "2.34567" is kept and the value does not lose digits.
                    m_cExpressions(lFieldIndex) = New Expression

                    ' Only valid for constants
                    ' No need to change preset values array
                    m_cExpressions(lFieldIndex).Expression = m_objFields(lFieldIndex).Text
                    m_szExpressions(lFieldIndex) = (CStr(m_objFields(lFieldIndex).Text))
                End If
            Else
                m_cExpressions(lFieldIndex) = New Expression

                ' Only valid for constants
                ' No need to change preset values array
                m_cExpressions(lFieldIndex).Expression = m_objFields(lFieldIndex).Text
                m_szExpressions(lFieldIndex) = (CStr(m_objFields(lFieldIndex).Text))


            End If

            UpdateFieldDependency(lFieldIndex, lError)

            If lError Then

                ' Set the focus back 
                SetFocusOnField(lFieldIndex)
                Succeeded = False

                m_bLastEvaluationFailed = True
            Else

                ' Constants and referenced field values are substituted only after the dependency
                ' row is rebuilt, and only when no cycle or flag violation was found.
                ReplaceFieldDependencies(lFieldIndex)
                If m_cExpressions(lFieldIndex).Compile Then
                    m_dFieldValues(lFieldIndex) = m_cExpressions(lFieldIndex).Value

                    lError = 0
                    ' Dependents are updated before FieldEvaluatedPassed is raised, so a failing
                    ' dependent reports failure for this field too.
                    EvaluateFieldDependents(lFieldIndex, lError)

                    If lError Then

                        ' Dependent variables produces error
                        ' Restore focus to the 'failed' text box

                        SetFocusOnField(lFieldIndex)
                        Succeeded = False

                        m_bLastEvaluationFailed = True
                    Else
                        Dim bValueOK As Boolean

                        bValueOK = True
                        ' This event is raised after the dependents were already recalculated with
                        ' the new value. A veto here restores focus but does not undo those
                        ' updates or m_dFieldValues.
                        RaiseEvent FieldEvaluatedPassed(m_objFields(lFieldIndex), m_lUserIDs(lFieldIndex), m_dFieldValues(lFieldIndex), bValueOK)

                        If Not bValueOK Then

                            ' Dependent variables are OK but
                            ' the user failed to accept the value
                            ' Restore focus to the field
                            SetFocusOnField(lFieldIndex)
                            Succeeded = False

                            m_bLastEvaluationFailed = True
                        Else

                            ' Evaluation is completely successful with this expression.
                            OnFieldEvaluationOK((lFieldIndex))

                            ' This is the only assignment of the result. Every failure path
                            ' returns 0.
                            EvaluateField = m_dFieldValues(lFieldIndex)
                        End If
                    End If
                Else
                    'This is only used for easter eggs/joke functionality.
                    ScanForEasterEgg(m_cExpressions(lFieldIndex))

                    Dim sError As String
                    sError = m_cExpressions(lFieldIndex).GetErrorDescription(m_cExpressions(lFieldIndex).GetLastError)
                    RaiseEvent FieldEvaluationFailed(m_objFields(lFieldIndex), m_lUserIDs(lFieldIndex), sError)

                    ' Restore focus to the field
                    SetFocusOnField(lFieldIndex)
                    Succeeded = False
                    m_bLastEvaluationFailed = True
                End If
            End If
            m_bEnabled = True
        Else
            ' When disabled, nothing is evaluated and the result is 0, but the call still reports
            ' success.
            Succeeded = True
        End If

    End Function

    Private Sub ClearFieldDependencies(ByVal lField As Integer)
        Dim lIndex As Integer
        With Me

            For lIndex = 0 To (m_lFields - 1)

                ' Set to false.
                m_bDependencies(lField, lIndex) = False
            Next
        End With

    End Sub

    Private Sub UpdateFieldDependency(ByVal lField As Integer, ByRef lError As Integer)
        Dim lIndex As Integer

        lError = 0
        With Me
            For lIndex = 0 To (m_lFields - 1)
                ' A nonzero position means this field's expression names field lIndex. The whole
                ' row is rewritten, so references removed from the text are dropped.
                If GetFieldPosition(1, lField, lIndex) Then
                    m_bDependencies(lField, lIndex) = True
                Else
                    m_bDependencies(lField, lIndex) = False
                End If
            Next
        End With

        ' Check for circular dependency even for itself
        If IsFieldCircularlyDependent(lField, (lField)) Then
            ' A field that names itself counts as circular. No value is compiled while the error
            ' is set.
            lError = 1
            ClearFieldDependencies(lField)
            RaiseEvent CircularDependency(m_objFields(lField), m_lUserIDs(lField))
        Else
            ' Flag rules are checked only when no cycle was found, so at most one of the two
            ' events is raised per call.
            If IsFieldViolatingAnyFlag(lField) Then
                lError = 1
            End If
        End If

    End Sub

    Private Function IsFlagIncludedInFlags( _
                    ByVal lFieldFlag As Integer, _
                    ByVal lAllFieldFlags As Integer) As Boolean

        If (lAllFieldFlags And lFieldFlag) <> 0 Then
            IsFlagIncludedInFlags = True
        Else
            IsFlagIncludedInFlags = False
        End If

    End Function

    Private Sub FlagNoExpressionsToSet( _
                              ByVal lField As Integer)
        Dim lPos As Integer
        With Me
            For lPos = 0 To (m_lFields - 1)

                ' Set the dependents of this lField to
                ' Number so that no dependencies from
                ' any other field should exist

                If m_bDependencies(lPos, lField) Then
                    ' Turns each referencing field into its current value. Str writes a period as
                    ' the decimal separator.
                    m_szExpressions(lPos) = Str(m_dFieldValues(lPos))

                    '* Here we have just break the link between lPos and lField
                    '* by turning lPos into a constant number.
                    '* Therfore, there is no need to scan for other references
                    '* and update lPos's dependencies because it is already
                    '* broken (by lField).

                    ' Just clear all dependents of lPos.
                    ClearFieldDependencies(lPos)

                    ' Update lPos's text.
                    UpdateFieldText(lPos)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Returns False on the first referenced field that carries NoExpressionsTo. lViolatingField is
    ''' written only in that case.
    ''' </summary>
    Private Function IsFlagNoExpressionsToOK(ByVal lQueryField As Integer, _
                                             ByRef lViolatingField As Integer) As Boolean
        Dim bResult As Boolean
        Dim lIndex As Integer
        Dim lFlags As Integer

        ' Initialize the return value to true.
        bResult = True

        ' Loop through all the fields to test for dependency and fag for none.
        With Me
            For lIndex = 0 To (m_lFields - 1)

                ' Check if the given source is dependent on a particular lIndex.
                If m_bDependencies(lQueryField, lIndex) Then

                    ' This is a dependent field to a query field.
                    '
                    ' Now let's get the field's current flags.
                    lFlags = m_lFieldFlags(lIndex)

                    ' Check if the current scanned field  
                    ' requires having no expression.
                    If IsFlagIncludedInFlags(EFieldFlags.CExpServerFieldFlag_NoExpressionsTo, lFlags) Then

                        ' Return the violating field index.
                        lViolatingField = lIndex

                        ' Set the return value to false.
                        bResult = False

                        ' We have to break out since this violation needs attention asap!
                        Exit For
                    End If
                End If
            Next

        End With

        ' Return the value.
        IsFlagNoExpressionsToOK = (bResult)

    End Function

    Private Function IsFieldViolatingAnyFlag(ByVal lQueryField As Integer) As Boolean

        Dim lViolatingField As Integer

        If Not IsFlagNoExpressionsToOK(lQueryField, lViolatingField) Then
            RaiseEvent FieldFlagImplemented(m_objFields(lViolatingField), m_lUserIDs(lViolatingField), EFieldFlags.CExpServerFieldFlag_NoExpressionsTo)

            ' Set the return value to true.
            IsFieldViolatingAnyFlag = True

        End If

    End Function

    ''' <summary>
    ''' Follows references depth-first from lCurrentField. The result is True when some chain of
    ''' references arrives back at lQueryField.
    ''' </summary>
    Private Function IsFieldCircularlyDependent(ByVal lQueryField As Integer, ByVal lCurrentField As Integer) As Boolean
        Dim lIndex As Integer
        Dim bResult As Boolean

        bResult = False
        With Me
            For lIndex = 0 To (m_lFields - 1)
                If m_bDependencies(lCurrentField, lIndex) Then
                    If lIndex = lQueryField Then
                        bResult = True
                        Exit For
                    Else
                        bResult = IsFieldCircularlyDependent(lQueryField, lIndex)
                        If bResult Then Exit For
                    End If
                End If
            Next
        End With

        IsFieldCircularlyDependent = bResult

    End Function

    ''' <summary>
    ''' Returns the 1-based position of the referenced field's name in the lowercased expression, or
    ''' 0 when it is not found. A match counts only when the characters on both sides are not
    ''' letters a-z. For example, "vara" matches in "vara*2" but not in "varab". Digits count as
    ''' boundaries.
    ''' </summary>
    Private Function GetFieldPosition(ByVal lStartPos As Integer, _
                                      ByVal lSearchField As Integer, ByVal lFieldToFind As Integer) As Integer
        Dim lPos As Integer
        Dim szExpression As String
        Dim szField As String
        Dim szPreviousChar As String
        Dim szNextChar As String
        Dim bPreviousCharOK As Boolean
        Dim bNextCharOK As Boolean

        ' Convert to lowercase since we cannot be sure of the case the user likes to write
        ' For example, VH<-varA should considered same as VH<-VARA
        szExpression = LCase(m_cExpressions(lSearchField).Expression)

        ' Locate the position of the field.
        szField = m_szNames(lFieldToFind)
        ' InStr with a start past the end would find nothing, so 0 is returned directly.
        If lStartPos <= Len(szExpression) Then

            ' Find the position of the field.
            lPos = InStr(lStartPos, szExpression, szField)
        Else
            lPos = 0
        End If

        If lPos <> 0 Then

            ' Initialize values.
            bPreviousCharOK = False
            bNextCharOK = False

            If lPos > 1 Then '1

                ' Check if the previous character exist from the searched field name
                szPreviousChar = Mid(szExpression, (lPos - 1), 1)

                ' Make sure that it is not a-z but a space or operator, also make sure that
                ' it is not in the middle of a field name such as varA match with variable entity
                If (szPreviousChar > CHAR_Z) Or (szPreviousChar < CHAR_A) Then
                    bPreviousCharOK = True
                Else
                    bPreviousCharOK = False
                End If
            Else
                bPreviousCharOK = True
            End If

            If (lPos + Len(szField)) <= Len(szExpression) Then

                ' Check if the next character exist from the searched expression
                szNextChar = Mid(szExpression, (lPos + Len(szField)), 1)

                ' Make sure that it is not a-z but a space or operator, also make sure that
                ' it is not the middle of a field name such as varB, match with variable entity
                If (szNextChar > CHAR_Z) Or (szNextChar < CHAR_A) Then
                    bNextCharOK = True
                Else
                    bNextCharOK = False
                End If
            Else
                bNextCharOK = True
            End If

            ' With the help of bPreviousCharOK and bNextCharOK
            ' make sure that it is searching for field reference not
            ' something else a field and another text
            'For example, varA within VARAB is NOT referring to a variable varA
            If Not bPreviousCharOK Or Not bNextCharOK Then
                ' The match was part of a longer word, so the search retries one character further
                ' on.
                lPos = GetFieldPosition(lStartPos + 1, lSearchField, lFieldToFind)
            End If
        End If

        GetFieldPosition = lPos

    End Function

    Function AddConstant(ByVal Name As String, ByVal Value As Double) As Boolean
        Dim lIndex As Integer
        Dim bDuplicate As Boolean

        ' Check duplicate names in the field list.
        bDuplicate = False
        With Me
            For lIndex = 0 To (m_lConstants - 1)
                If (LCase(Trim(Name))) = _
                    (LCase(Trim(m_szConstants(lIndex)))) Then
                    bDuplicate = True

                    ' Stop search.
                    Exit For
                End If
            Next
        End With

        If Not bDuplicate Then

            ' Create another one spot on the arry.
            m_lConstants = (m_lConstants + 1)
            ReDim Preserve m_dConstants(0 To (m_lConstants - 1))
            m_dConstants(m_lConstants - 1) = Value
            ReDim Preserve m_szConstants(0 To (m_lConstants - 1))
            m_szConstants(m_lConstants - 1) = Name
        End If

        Return Not bDuplicate
    End Function

    ''' <summary>
    ''' Returns the field count after adding, which is the new field's index plus one.
    ''' </summary>
    Function AddField(ByVal Field As Object, ByVal UserID As Integer, _
                                                  ByVal Name As String) As Integer

        ' Create another one spot on the array.
        m_lFields = m_lFields + 1
        ReDim Preserve m_objFields(0 To m_lFields - 1)
        ReDim Preserve m_lUserIDs(0 To m_lFields - 1)

        ReDim Preserve m_szNames(0 To m_lFields - 1)
        ReDim Preserve m_cExpressions(0 To (m_lFields - 1))
        ReDim Preserve m_dFieldValues(0 To m_lFields - 1)
        ReDim Preserve m_szExpressions(0 To (m_lFields - 1))
        ' The dependency matrix below is re-created without Preserve. Every existing dependency
        ' entry becomes False and is rebuilt only when each field is evaluated again.
        ReDim Preserve m_lFieldFlags(0 To (m_lFields - 1))

        ' Re-dimension the dependencies array, creating all
        ' necessary room for the newly registered field.
        ReDim m_bDependencies(0 To m_lFields, 0 To (m_lFields - 1))

        ' Add the new field.
        m_objFields(m_lFields - 1) = Field

        ' Register the user ID tied with the field handle.
        m_lUserIDs(m_lFields - 1) = UserID

        ' Store the lowercase name of the field.
        m_szNames(m_lFields - 1) = (Trim(LCase(Name)))

        ' Create the expression object. 
        m_cExpressions(m_lFields - 1) = New Expression
        m_cExpressions(m_lFields - 1).Expression = CStr(m_objFields(m_lFields - 1).Text)

        ' Initialize the values for the expression
        m_szExpressions(m_lFields - 1) = CStr(m_objFields(m_lFields - 1).Text)

        m_lFieldFlags(m_lFields - 1) = 0

        ' Change the incoming user ID to a global handle which works with
        ' the window procedure hook
        ' This is the id used by the window proc handler
        Dim lUserID As System.IntPtr

        ' Save this user ID as the 'db' side.
        lUserID = UserID

        ' The user ID, converted to IntPtr, is the key the hook uses. The same key comes back as
        ' UserID in OnWindowMessage and is passed to SwapWindows.
        m_cWinProcHandler.AddWindow(m_objFields(m_lFields - 1).Handle, lUserID)

        ' End: window hook updates...

        ' Indicate which messages we will handle: WM_COPY (769) and WM_CUT (768)
        m_cWinProcHandler.SetMessageHandled(lUserID, 769, True)
        m_cWinProcHandler.SetMessageHandled(lUserID, 768, True)

        ' Return the fact that the object was registered.
        Return m_lFields

    End Function

    ''' <summary>
    ''' Gives a field a new name. With UpdateDependents, the expressions of the fields that refer
    ''' to it are rewritten to the new name, so they keep referring to the same field.
    ''' </summary>
    Sub RedefineFieldName(ByVal UserID As Integer, ByVal Name As String, ByVal UpdateDependents As Boolean)
        Dim lFieldIndex As Integer
        Dim lIndex As Integer
        Dim szOldName As String

        lFieldIndex = GetFieldIndexFromUserID(UserID)
        szOldName = m_szNames(lFieldIndex)
        m_szNames(lFieldIndex) = (Trim(LCase(Name)))

        If UpdateDependents Then
            For lIndex = 0 To (m_lFields - 1)
                If m_bDependencies(lIndex, lFieldIndex) Then
                    m_cExpressions(lIndex) = New Expression
                    m_cExpressions(lIndex).Expression = m_szExpressions(lIndex)
                    m_cExpressions(lIndex).Replace_Renamed(szOldName, m_szNames(lFieldIndex), _
                        Expression.CExpressionReplacements.CExpReplace_Variable)
                    m_szExpressions(lIndex) = m_cExpressions(lIndex).Expression
                End If
            Next
        End If

    End Sub

#End Region

#Region "Private Methods"

    Private Sub SetToolTipText(ByVal objFiled As Object, ByVal toolTipText As String)
        Dim form = objFiled.FindForm()
        If form IsNot Nothing Then
            Dim toolTip = form.GetTooltip
            If toolTip IsNot Nothing Then
                toolTip.SetToolTip(objFiled, toolTipText)
            End If
        End If
    End Sub

#End Region

End Class
