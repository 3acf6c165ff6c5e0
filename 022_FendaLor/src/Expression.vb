Imports System.Windows.Forms

' Expression Class
' Purpose: Treat and compute an expression represented by a
'          String on an Ansi Form. It can compute Mathemtical
'          expresisons that contain normal numbers, trig
'          operations, or multiplication and exponentiation.
' Once the Expression is set, the Compile method will
' calculate and place the result in Value. (Double)
Public Class Expression

    'Enumerators -----------------------------------------------------------'
    Public Enum CExpressionErrors
        ''' <summary>
        ''' Ok must stay first, with value 0, because callers test errors with "If lError Then".
        ''' Codes follow declaration order, 0 to 18.
        ''' </summary>
        CExpError_Ok
        CExpError_Decimal
        CExpError_GetNumber
        CExpError_Overflow
        CExpError_Parenthesis
        CExpError_DivisionByZero
        CExpError_Sine
        CExpError_Cosine
        CExpError_Tangent
        CExpError_ArcTangent
        CExpError_Log
        CExpError_UnknownFunction
        CExpError_Factorial_Integer
        CExpError_Factorial_Overflow
        CExpError_Max
        CExpError_Min
        CExpError_Userdefined_Variable
        CExpError_Exponent
        CExpError_ExponentTooLargeOrSmall
    End Enum
    Public Enum CExpressionReplacements
        CExpReplace_Literal = 1
        CExpReplace_Variable = 2
        CExpReplace_Variable_KeepCase = 3
    End Enum
    'Data Membes -----------------------------------------------------------'
    Private m_bDirty As Boolean 'Flags that Expression is new'
    Private m_dValue As Double 'Final result'
    Private m_lLastError As Integer 'as enumerator'
    Private m_szExpression As String 'As given by user Original expression'
    Private m_bDisplayErrors As Boolean 'Display errors? False by default'
    Private m_bCompileOK As Boolean
    Private m_lErrorSuppressionLocks As Integer
    'Operator Constants come into effect in order of parsing-----------------'
    Private Const OPER_DIVIDE As String = "/"
    Private Const OPER_MULTIPLY As String = "*"
    Private Const OPER_SUBTRACT As String = "-"
    Private Const OPER_ADD As String = "+"
    Private Const OPER_POWER As String = "^"
    ''' <summary>
    ''' "!" marks a stack token, written as "!" followed by an index; it is not factorial, which
    ''' is written factorial(n). Any "!" in user input is read as a token.
    ''' </summary>
    Private Const OPER_STACK As String = "!"
    Private Const OPER_OPAR As String = "("
    Private Const OPER_CPAR As String = ")"
    Private Const OPER_EXPONENT As String = "e"
    ''' <summary>
    ''' CHAR_DECIMAL and OPER_ARGUMENT are set per instance from the user's locale.
    ''' </summary>
    Private CHAR_DECIMAL As String 'International Setting 20080602
    Private OPER_ARGUMENT As String
    'Character interpretation------------------------------------------------'
    Private Const CHAR_0 As String = "0"
    Private Const CHAR_9 As String = "9"
    Private Const CHAR_NEGATIVE As String = "-"
    Private Const CHAR_POSITIVE As String = "+"
    Private Const CHAR_A As String = "a"
    Private Const CHAR_Z As String = "z"
    Private Const CHAR_SPACE As String = " "
    Private Const STACK_BASIC As Short = 1
    Private Const STACK_WHOLE As Short = 2
    ''' <summary>
    ''' m_cStackWhole holds values for the whole compile, while m_cStackBasic is rebuilt on each
    ''' SetBasicExpression call.
    ''' </summary>
    Private m_cStackBasic As NumberStack
    Private m_cStackWhole As NumberStack

    Private Const CONST_PI As Double = 3.14159265358979
    'Context Constants-------------------------------------------------------'
    Private Const CONTEXT_NUMBER As Short = 11
    Private Const CONTEXT_NONE As Short = 0
    Private Const CONTEXT_SIN As Short = 1
    Private Const CONTEXT_COS As Short = 2
    Private Const CONTEXT_TAN As Short = 3
    Private Const CONTEXT_ATAN As Short = 4
    Private Const CONTEXT_LOG As Short = 5
    Private Const CONTEXT_PI As Short = 6
    Private Const CONTEXT_ABS As Short = 7
    Private Const CONTEXT_FACTORIAL As Short = 8
    Private Const CONTEXT_MAX As Short = 9
    Private Const CONTEXT_MIN As Short = 10
    Private Const CONTEXT_USER_VAR As Short = 11

    'Function Contexts------------------------------------------------------'
    Private m_szFunctions() As String
    Private m_lFunctionContexts() As Integer
    Private m_lUserVariables As Integer
    Private m_dUserVariables() As Double

    'Paraenthesis -----------------------------------------------------------'
    Private Structure tParenthesisData
        ''' <summary>
        ''' When no '(' is left, bParenthesis is False and the other fields are unset.
        ''' </summary>
        Dim bParenthesis As Boolean
        Dim lContext As Integer
        Dim lOpenPosition As Integer
        Dim lClosedPosition As Integer
        Dim lContextPosition As Integer
        Dim szInsideString As String
    End Structure

    'Methods-----------------------------------------------------------------'
    'Main Class-------------------------------------------------------------'
    Public Sub New()
        m_bDirty = False
        m_dValue = 0.0#
        m_szExpression = ""
        m_lLastError = 0
        m_bDisplayErrors = False
        ' Must run before any parsing, because GetContextFunction reads these arrays.
        SetFunctionContexts()
        m_lErrorSuppressionLocks = 0
        m_bCompileOK = False
        CHAR_DECIMAL = "." 'Default'
        OPER_ARGUMENT = "," 'Deault'
        ' Runs after the defaults, so a failed lookup leaves "." and ",".
        InitializeInternationalSettings()
    End Sub
#Region "Error Suppression"
    'These subs provide a lock counter to stop error messages for things 
    'like non terminating numbers that are properly filtered later on.
    Private Sub AddErrorSuppressionLock()
        ' Locks nest, and every Add must be matched by a Remove on the same path. A missing
        ' Remove would hide messages for the life of the instance.
        m_lErrorSuppressionLocks = m_lErrorSuppressionLocks + 1
    End Sub
    Private Sub RemoveErrorSuppressionLock()
        m_lErrorSuppressionLocks = m_lErrorSuppressionLocks - 1
    End Sub
    Private ReadOnly Property CanDisplayErrorMessages() As Boolean
        Get
            CanDisplayErrorMessages = m_lErrorSuppressionLocks <= 0
        End Get
    End Property
#End Region

    'Property--------------------------------------------------------------'
    Public Property DisplayErrors() As Boolean
        Get
            DisplayErrors = m_bDisplayErrors
        End Get
        Set(ByVal Value As Boolean)
            m_bDisplayErrors = Value
        End Set
    End Property

    Public ReadOnly Property Dirty() As Boolean
        Get
            Dirty = m_bDirty
        End Get
    End Property
    ''' <summary>
    ''' Case and outer spaces are ignored when comparing, because Compile lowercases and trims.
    ''' Setting "SIN(1)" after "sin(1)" does not force a reparse, while an empty value always
    ''' marks the instance dirty. Setting a value never clears Dirty; only a successful Compile
    ''' does.
    ''' </summary>
    Public Property Expression() As String
        Get
            Expression = m_szExpression
        End Get
        Set(ByVal Value As String)
            'We mark this instance as Dirty so we reparse the string'
            If Trim(LCase(Value)) <> Trim(LCase(m_szExpression)) Or Value = String.Empty Then m_bDirty = True
            m_szExpression = Value
        End Set
    End Property
    ''' <summary>
    ''' Meaningful only after Compile returns True; after a failure it may hold 0 or the
    ''' previous result.
    ''' </summary>
    Public ReadOnly Property Value() As Double
        Get
            Value = m_dValue
        End Get
    End Property
    Private Sub InitializeInternationalSettings()
        'This function looks at the international settings and 
        'sets this class up for the correct local parameters.
        'READ ME: A concern is whether "," is strictly to be used
        'as an argument separator for functions.
        'REASON: Some locales (Ex. Spain) have the comma as the 
        'decimal separator. If arguments for function is ALSO set
        'to comma, it will confuse the parsed extraction of the number,
        'parsing the strign incorrectly.
        Dim userDecSeparator As String = String.Empty
        Dim userListSeparator As String = String.Empty
        ' The separators change only when GetUserLocaleInfo returns True.
        If Utils.GetUserLocaleInfo(userListSeparator, userDecSeparator) = True Then
            CHAR_DECIMAL = userDecSeparator
            OPER_ARGUMENT = userListSeparator
        End If
    End Sub
    Public Function GetLastError() As CExpressionErrors
        ' The code left by the last Compile that did work; 0 after a success.
        GetLastError = m_lLastError
    End Function
    ''' <summary>
    ''' Replaces in m_szExpression, keeping the text around each match. Example: "ab x cd" with
    ''' "x" replaced by "2" gives "ab " &amp; "2" &amp; " cd".
    ''' </summary>
    Public Sub Replace_Renamed(ByVal szString1 As String, ByVal szString2 As String, ByVal Method As CExpressionReplacements)
        'This sub makes the defined replacement in the Expression; ie, 
        'replaces szString1 for szString2.

        Dim szChar As String
        Dim lPos1 As Integer
        Dim lLen1 As Integer
        Dim lLen2 As Integer
        Dim lCurLen As Integer
        Dim bOK As Boolean

        bOK = False
        lPos1 = 1
        lLen1 = Len(szString1)
        lLen2 = Len(szString2)
        lCurLen = Len(m_szExpression)
        'Find first coincidence starting at position 1.---------------'
        Do While lPos1
            ' The loop ends when InStr returns 0 or the search start passes the end of the
            ' expression.
            If lPos1 <= lCurLen Then
                If Method = CExpressionReplacements.CExpReplace_Variable_KeepCase Then
                    lPos1 = InStr(lPos1, m_szExpression, szString1)
                Else
                    ' The search ignores case here, but the inserted text keeps the case of
                    ' szString2.
                    lPos1 = InStr(lPos1, LCase(m_szExpression), LCase(szString1))
                End If
            Else
                lPos1 = 0
            End If
            If lPos1 Then
                'First check for replacements that are literal.--------------'
                If Method = CExpressionReplacements.CExpReplace_Literal Then
                    bOK = True
                ElseIf Method = CExpressionReplacements.CExpReplace_Variable Then
                    'This is a variable replacement. In this case, we need
                    'to ensure that the term that was found is complete in 
                    'itself and not a subset of some other larger variable.
                    If lPos1 > 1 Then
                        ' For a variable, neither neighbour of the match may lie between
                        ' CHAR_A and CHAR_Z. Replacing "x" therefore leaves "max" alone but
                        ' changes "2*x+1", and digits do not block a match, so "x" in "x1" is
                        ' replaced.
                        szChar = Mid(m_szExpression, lPos1 - 1, 1)
                        If szChar < CHAR_A Or szChar > CHAR_Z Then
                            bOK = True
                        Else
                            bOK = False
                        End If
                    Else
                        bOK = True
                    End If
                    If bOK = True Then
                        If lPos1 + lLen1 <= lCurLen Then
                            szChar = Mid(m_szExpression, lPos1 + lLen1, 1)
                            If szChar < CHAR_A Or szChar > CHAR_Z Then
                                bOK = True
                            Else
                                bOK = False
                            End If
                        Else
                            bOK = True
                        End If
                    End If
                Else
                    bOK = False
                End If
                '-------------------------------------------------------------'
                If bOK = True Then
                    'Found. Substitute for new replacement value.------------'
                    m_szExpression = Left(m_szExpression, lPos1 - 1) & szString2 & Right(m_szExpression, lCurLen - (lPos1 + lLen1) + 1)
                    'Update the length of the expression parsing.-----------'
                    lCurLen = Len(m_szExpression)
                    'End update---------------------------------------------'
                    m_bDirty = True
                    lPos1 = lPos1 + lLen2 - 1
                End If
                ' Searching resumes just after the inserted text, or one past the match start
                ' when nothing was replaced.
                lPos1 = lPos1 + 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Handles are zero-based and issued in order: three calls return 0, 1 and 2, read back as
    ''' var(0), var(1) and var(2). The array grows by one on each call.
    ''' </summary>
    Public Function DefineUserVariable(ByVal Value As Double) As Integer
        'Function will return a handle for this argument---------'
        'that the user can use for retrieval at later time-------'
        'the define user variable can be used in an expression '
        'in the form var(<value>), where value is the return'
        'value. If three variables are defined, the next value'
        'will be var(3) then var(4) given there are no holes'
        'in their initial definition. If say var(3) was not'
        'initiated due to code, then the next available var()'
        'will return 3, but the one returned by this function'
        'will be 4.'
        m_lUserVariables = m_lUserVariables + 1
        ReDim Preserve m_dUserVariables(0 To m_lUserVariables - 1)
        m_dUserVariables(m_lUserVariables - 1) = Value
        DefineUserVariable = m_lUserVariables - 1
    End Function
    ''' <summary>
    ''' When the instance is not dirty, the last outcome is returned without any work. A failed
    ''' compile leaves Dirty set, so every call retries.
    ''' </summary>
    Public Function Compile() As Boolean
        Dim szString As String
        'This sub will take the Expresison and reduce it to its numerical'
        'value. If Successful Then m_Value will conatin this value otherwise'
        'm_Value will contain zero and m_dResult=0'
        'All attempts will take the following form, frim inner to outer:'
        'NOTE: See Parenthesis for some extra investigations.'
        'SIN(x)'
        'COS(x)'
        'TAN(x)'
        'a^b'                          (Always Ponters to Base and Power)'
        'a*b'                             (Always Pointers to Producto set)'
        'a/b'                                   (Pointers to dividend, set)'
        'a+b'                                     (Pointers to Summand set)'
        'a-b'                                (Pointers to minuend and set)'

        If m_bDirty = True Then
            'Let's reset the variables'
            'Let's begin with some actual initialization'
            szString = Trim(LCase(m_szExpression))
            ' Exponent notation, groups and the final arithmetic all write tokens through this
            ' stack, so it must exist before ProcessVariousOperators runs.
            m_cStackWhole = New NumberStack
            m_lLastError = 0
            'First we take the string and convert it to an ICAO case
            'rules string. Also we remove extra spaces.'
            'Lets process for errors.'
            ProcessVariousOperators(szString, m_lLastError)
            If m_lLastError = 0 Then
                'Process the parenthesis, most inside first.'
                SetParenthesis(szString, m_lLastError)
                If m_lLastError = 0 Then
                    'After the parens are removed, the math inside can be parsedalgebraically
                    m_dValue = SetBasicExpression(szString, m_lLastError, m_cStackWhole)
                End If
            End If
            'We are done!'
            If m_lLastError Then
                m_bCompileOK = False
            Else
                m_bCompileOK = True
                m_bDirty = False
            End If
            ' The stacks live for one Compile only, and tokens in a string mean nothing after
            ' this.
            m_cStackBasic = Nothing
            m_cStackWhole = Nothing
        End If
        Compile = m_bCompileOK
    End Function
    ''' <summary>
    ''' Exponent notation is folded first, before the "-" or "+" in "2e-3" could be taken as
    ''' operators.
    ''' </summary>
    Private Sub ProcessVariousOperators(ByRef szString As String, ByRef lError As Integer)
        'Process Exponents-----------------------------------'
        SetExponentNotations(szString, lError)
    End Sub
    Private Sub SetExponentNotations(ByRef szString As String, ByRef lError As Integer)
        Dim bNegative As Boolean
        Dim bMore As Boolean
        bMore = True
        Dim lStart As Integer = 1 'These are for breaking down the string'
        Dim bFound As Boolean = 0 'All variables used by function calls are passed ByRef'
        Dim lPos1 As Integer, lPos2 As Integer 'they need to initialized before'
        Dim Ret As String
        Dim dNumOne As Double, dNumTwo As Double, dAns As Double
        Dim lStartPOne As Integer, lStartPTwo As Integer
        Dim lPos3 As Integer
        Do While bMore = True
            'Locates first occurence of delimiters-----------------'
            lPos1 = InStr(lStart, szString, OPER_EXPONENT)
            ' Every "e" in the lowercased string is exponent notation, so "2E3" works too.
            ' Digits must stand on both sides; "(2)e3" fails because ')' precedes it.
            If lPos1 Then
                Ret = GetNextCharacter(szString, lPos1, lPos2, bFound, False)
                If bFound = True Then
                    If IsNumeric(Ret) Then
                        ' Reading backward from the "e" gives the mantissa, and lStartPOne
                        ' receives where it starts.
                        dNumOne = GetNumberFromPosition(szString, lPos1, False, lStartPOne, lError)
                        If lError Then Exit Sub
                        Ret = GetNextCharacter(szString, lPos1, lPos2, bFound, True)
                        If bFound = True Then
                            If IsNumeric(Ret) Then
                                dNumTwo = GetNumberFromPosition(szString, lPos1, True, lStartPTwo, lError)
                                If lError Then Exit Sub
                                ' Err is tested right after the power, so an exception there
                                ' is reported as CExpError_ExponentTooLargeOrSmall instead of
                                ' being thrown.
                                On Error Resume Next
                                'Score one for the floating point standard!
                                dAns = dNumOne * 10 ^ dNumTwo
                                If Err.Number Then
                                    lError = CExpressionErrors.CExpError_ExponentTooLargeOrSmall
                                    RaiseError(lError)
                                    Exit Do
                                End If
                                On Error GoTo 0
                                ' The span from mantissa through exponent becomes a token, so
                                ' 2e3+1 becomes a token for 2000 followed by +1.
                                AddValueToStack(dAns, szString, lStartPOne, lStartPTwo, STACK_WHOLE)
                                ' The next search starts at the token, which holds no "e".
                                lStart = lStartPOne
                            ElseIf Ret = OPER_SUBTRACT Or Ret = OPER_ADD Then
                                ' lPos3 keeps the sign's position so the exponent is read
                                ' after the sign, unsigned, and bNegative then selects 0.1^n.
                                ' Example: 5e-2 gives 5 * 0.1^2 = 0.05.
                                lPos3 = lPos2
                                If Ret = OPER_SUBTRACT Then bNegative = True Else bNegative = False
                                Ret = GetNextCharacter(szString, lPos2, lPos2, bFound, True)
                                If bFound = True Then
                                    If IsNumeric(Ret) Then
                                        dNumTwo = GetNumberFromPosition(szString, lPos3, True, lStartPTwo, lError)
                                        If lError Then Exit Sub
                                        On Error Resume Next
                                        'Score one for the floating point standard!-------'
                                        'This resume next is used in paerallel with the------'
                                        'if testing in the catch case----------------------'
                                        If bNegative = True Then
                                            dAns = dNumOne * (0.1 ^ dNumTwo)
                                        Else
                                            dAns = dNumOne * 10 ^ dNumTwo
                                        End If
                                        If Err.Number Then
                                            lError = CExpressionErrors.CExpError_ExponentTooLargeOrSmall
                                            RaiseError(lError)
                                            Exit Do
                                        End If
                                        On Error GoTo 0
                                        'add value to stack-------------------------------'
                                        AddValueToStack(dAns, szString, lStartPOne, lStartPTwo, STACK_WHOLE)
                                        lStart = lStartPOne
                                    Else
                                        lError = CExpressionErrors.CExpError_Exponent
                                        RaiseError(lError)
                                        Exit Do
                                    End If
                                Else
                                    lError = CExpressionErrors.CExpError_Exponent
                                    RaiseError(lError)
                                    Exit Do
                                End If
                            Else
                                lError = CExpressionErrors.CExpError_Exponent
                                RaiseError(lError)
                                Exit Do
                            End If
                        Else
                            lError = CExpressionErrors.CExpError_Exponent
                            RaiseError(lError)
                            Exit Do
                        End If
                    Else
                        lError = CExpressionErrors.CExpError_Exponent
                        RaiseError(lError)
                        Exit Do
                    End If
                Else
                    lError = CExpressionErrors.CExpError_Exponent
                    RaiseError(lError)
                    Exit Do
                End If
            Else
                bMore = False
            End If
        Loop
    End Sub

    ' This gets the next character around the current position
    '  Param: szChar = the character
    '  Param: the character position in the string
    '  Param: bfound indicates if the position was found
    'Return: the character
    Private Function GetNextCharacter(ByVal szString As String, ByVal lStartPos As Integer, ByRef lCharPos As Integer, ByRef bFound As Boolean, ByVal bForward As Boolean) As String
        Dim bMore As Boolean, lPos1 As Integer, lLen As Integer
        Dim szChar As String
        szChar = String.Empty
        bMore = True
        lPos1 = lStartPos
        lLen = Len(szString)
        ' Spaces are skipped. At either end bFound becomes False, "" is returned and lCharPos
        ' keeps its old value.
        Do While bMore = True
            If bForward Then
                lPos1 = lPos1 + 1
                If lPos1 > lLen Then
                    bMore = False
                    bFound = False
                End If
            Else
                lPos1 = lPos1 - 1
                If lPos1 <= 0 Then
                    bMore = False
                    bFound = False
                End If
            End If
            If bMore Then
                If Mid(szString, lPos1, 1) <> " " Then
                    lCharPos = lPos1
                    szChar = Mid(szString, lPos1, 1)
                    bFound = True
                    bMore = False
                End If
            End If
        Loop
        GetNextCharacter = szChar
    End Function
    Private Sub SetParenthesis(ByRef szString As String, ByRef lError As Integer)
        Dim bMore As Boolean
        bMore = True
        Dim tParen As tParenthesisData
        Dim lPos1 As Integer
        Dim dValue As Double = 0.0#
        'Keep cycling out until there are no more parenthesis.'
        Dim lReplacePos As Integer, lValue As Integer
        Do While bMore = True
            tParen = GetInnerParenthesis(szString, lError)
            If lError Then Exit Sub
            If tParen.bParenthesis = True Then
                ' Select case on the context variable'
                Select Case tParen.lContext
                    ' A plain group is replaced from its '(' so the parentheses vanish; named
                    ' contexts are replaced from the name's first letter, so the name goes
                    ' too.
                    Case CONTEXT_NONE
                        'This is probably basic uninterpreted math, we'll *re*process it.
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        lReplacePos = tParen.lOpenPosition
                    Case CONTEXT_SIN
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        On Error Resume Next
                        ' Math.Sin, Math.Cos and Math.Tan take radians, and Math.Atan returns
                        ' radians.
                        dValue = Math.Sin(dValue)
                        If Err.Number Then
                            lError = CExpressionErrors.CExpError_Sine
                            RaiseError(lError)
                            Exit Sub
                        End If
                        On Error GoTo 0
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_COS
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        On Error Resume Next
                        dValue = Math.Cos(dValue)
                        If Err.Number Then
                            lError = CExpressionErrors.CExpError_Cosine
                            RaiseError(lError)
                            Exit Sub
                        End If
                        On Error GoTo 0
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_TAN
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        On Error Resume Next
                        dValue = Math.Tan(dValue)
                        If Err.Number Then
                            lError = CExpressionErrors.CExpError_Tangent
                            RaiseError(lError)
                            Exit Sub
                        End If
                        On Error GoTo 0
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_ATAN
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        On Error Resume Next
                        dValue = Math.Atan(dValue)
                        If Err.Number Then
                            lError = CExpressionErrors.CExpError_ArcTangent
                            RaiseError(lError)
                            Exit Sub
                        End If
                        On Error GoTo 0
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_LOG
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        On Error Resume Next
                        ' Math.Log is the natural logarithm: log(100) gives about 4.605.
                        dValue = Math.Log(dValue)
                        If Err.Number Then
                            lError = CExpressionErrors.CExpError_Log
                            RaiseError(lError)
                            Exit Sub
                        End If
                        On Error GoTo 0
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_PI
                        ' pi() with nothing inside fails to parse and yields pi itself; pi(x)
                        ' yields x times pi, so pi(2) is about 6.283. lValue stands in for
                        ' lError so the empty case does not stop the compile, and the lock
                        ' hides its message. Functions are recognized only before '(', so a
                        ' bare "pi" is not a number.
                        AddErrorSuppressionLock()
                        dValue = SetBasicExpression(tParen.szInsideString, lValue, m_cStackWhole)
                        If lValue Then
                            dValue = CONST_PI
                        Else
                            dValue = CONST_PI * dValue
                        End If
                        RemoveErrorSuppressionLock()
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_ABS
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        If dValue < 0 Then dValue = -dValue
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_FACTORIAL
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        dValue = GetFactorial(dValue, lError)
                        If lError Then Exit Sub
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_USER_VAR
                        dValue = SetBasicExpression(tParen.szInsideString, lError, m_cStackWhole)
                        If lError Then Exit Sub
                        dValue = GetUserDefinedVariable(dValue, lError)
                        If lError Then Exit Sub
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_MAX
                        ' Arguments never contain parentheses here, because inner groups were
                        ' reduced first: max(sin(1),2) is already max(!n,2).
                        Dim WStack As NumberStack = GetArgumentArray(tParen.szInsideString, 1, Len(tParen.szInsideString) + 1, m_cStackWhole)
                        ' Arguments that fail to parse are dropped silently, so max(1,,3)
                        ' gives 3. CExpError_Max is raised only when none parse.
                        If WStack.Numbers = 0 Then
                            lError = CExpressionErrors.CExpError_Max
                            RaiseError(lError)
                            Exit Sub
                        End If
                        dValue = WStack.GetNumber(1)
                        For lPos1 = 2 To WStack.Numbers
                            If WStack.GetNumber(lPos1) > dValue Then dValue = WStack.GetNumber(lPos1)
                        Next lPos1
                        lReplacePos = tParen.lContextPosition
                    Case CONTEXT_MIN
                        Dim WStack As NumberStack = GetArgumentArray(tParen.szInsideString, 1, Len(tParen.szInsideString) + 1, m_cStackWhole)
                        If WStack.Numbers = 0 Then
                            lError = CExpressionErrors.CExpError_Min
                            RaiseError(lError)
                            Exit Sub
                        End If
                        dValue = WStack.GetNumber(1)
                        For lPos1 = 2 To WStack.Numbers
                            If WStack.GetNumber(lPos1) < dValue Then dValue = WStack.GetNumber(lPos1)
                        Next lPos1
                        lReplacePos = tParen.lContextPosition
                End Select
                ' The group, with its name if any, becomes a token in m_cStackWhole. The loop
                ' runs until no '(' is left.
                AddValueToStack(dValue, szString, lReplacePos, tParen.lClosedPosition, STACK_WHOLE)
            Else
                bMore = False
            End If
        Loop
    End Sub
    ''' <summary>
    ''' The index comes from the evaluated inside of var(...), so var(1+1) reads handle 2. A
    ''' fraction such as 2.5 fails because CInt(2.5) is 2.
    ''' </summary>
    Private Function GetUserDefinedVariable(ByVal dIndex As Double, ByRef lError As Integer) As Double
        'This function returns a user defined variable 
        'provided as a parameter.
        'Inspection------------------------------
        If CInt(dIndex) <> dIndex Then
            lError = CExpressionErrors.CExpError_Userdefined_Variable
            RaiseError(lError)
        Else
            ' Valid handles run from 0 to the number defined minus one.
            If dIndex >= 0 And dIndex < m_lUserVariables Then
                'All is well.'
                GetUserDefinedVariable = m_dUserVariables(CInt(dIndex))
            Else
                'Invalid index.'
                lError = CExpressionErrors.CExpError_Userdefined_Variable
                RaiseError(lError)
            End If
        End If
    End Function
    Private Function GetArgumentArray(ByVal szString As String, ByVal lStart As Integer, ByVal lStop As Integer, ByVal cStack As NumberStack) As NumberStack
        'This sub returns an array containing all values of divided by commas in the'
        'values. The input range of the array is defined in section command by user'

        Dim bFound As Boolean
        Dim lPos1 As Integer
        Dim lPosStart As Integer
        Dim lError As Integer
        Dim dValue As Double
        Dim cTempStack As New NumberStack
        AddErrorSuppressionLock()
        lPosStart = lStart
        lPos1 = lStart
        bFound = True
        Dim szParseString As String
        Do While bFound = True
            ' Each segment up to OPER_ARGUMENT is evaluated alone. Failures are silenced by
            ' the lock and left out, and lError stays local, so the caller learns only how
            ' many values came back.
            lPos1 = InStr(lPosStart, szString, OPER_ARGUMENT)
            If lPos1 Then
                'We got at least one.
                lError = CExpressionErrors.CExpError_Ok
                szParseString = Mid(szString, lPosStart, lPos1 - lPosStart)
                dValue = SetBasicExpression(szParseString, lError, cStack)
                If lError = 0 Then
                    cTempStack.Add(dValue)
                End If
                lPosStart = lPos1 + 1
            Else
                bFound = False
            End If
        Loop
        'There are no more comas, however there is atleast one number afterwards
        lError = CExpressionErrors.CExpError_Ok
        ' The last segment runs to the end of szString; lStop is passed one past the end and
        ' Mid clips it.
        szParseString = Mid(szString, lPosStart, lStop - lPosStart + 1)
        dValue = SetBasicExpression(szParseString, lError, cStack)

        If lError = CExpressionErrors.CExpError_Ok Then
            cTempStack.Add(dValue)
        End If
        RemoveErrorSuppressionLock()
        GetArgumentArray = cTempStack
    End Function
    Private Function GetFactorial(ByVal dValue As Double, ByRef lError As Integer) As Double
        Dim dAns As Double
        Dim dCtr As Double

        ' Only whole, non-negative values are accepted. factorial(0) returns 1 because the
        ' loop does not run, and factorial(5) multiplies 1*1*2*3*4*5 = 120.
        If Int(dValue) <> dValue Or dValue < 0.0# Then
            lError = CExpressionErrors.CExpError_Factorial_Integer
            RaiseError(lError)
        Else
            dAns = 1.0# 'Set to one to allow for a zero value'
            For dCtr = 0 To Int(dValue) - 1
                On Error Resume Next
                dAns = dAns * (dCtr + 1)
                If Err.Number Then
                    lError = CExpressionErrors.CExpError_Factorial_Overflow
                    RaiseError(lError)
                    On Error GoTo 0
                    GoTo ExitLine
                End If
            Next dCtr
            On Error GoTo 0
            GetFactorial = dAns
        End If
ExitLine:
    End Function
    Private Function GetInnerParenthesis(ByVal szString As String, ByRef lError As Integer) As tParenthesisData
        Dim bMore As Boolean
        Dim lPos1 As Integer
        Dim lPos2 As Integer
        Dim lStart As Integer
        Dim lCtr As Integer
        Dim lNum As Integer
        Dim lNumOL() As Integer
        Dim lNumCL() As Integer
        'More tests will be performed until the string is exhausted.'
        bMore = True
        lPos1 = 1
        lCtr = 0
        GetInnerParenthesis.lContext = CONTEXT_NONE
        Do While bMore = True
            'Find the first occurence of an open parenthesis.'
            lPos1 = InStr(lPos1, szString, OPER_OPAR)
            If lPos1 Then
                lNum = GetCharCount(szString, OPER_CPAR, 1, lPos1)
                If lCtr = 0 Then
                    ' Index 0 of lNumOL and lNumCL is never used; entries start at 1.
                    ReDim lNumOL(0 To 1)
                    ReDim lNumCL(0 To 1)
                Else
                    ReDim Preserve lNumOL(0 To 1 + lCtr)
                    ReDim Preserve lNumCL(0 To 1 + lCtr)
                End If
                ' The depth of this '(' is the number of opening parentheses so far (lCtr + 1)
                ' minus the closing ones before it. In (1+(2*3))+(4), the opens at 1, 4 and 11
                ' get depths 1, 2 and 1.
                lNumOL(lCtr + 1) = lCtr + 1 - lNum
                lNumCL(lCtr + 1) = lPos1
                lCtr = lCtr + 1
                lPos1 = lPos1 + 1
            Else
                bMore = False
            End If
        Loop
        If lCtr Then
            lStart = 0
            lNum = 0
            For lPos2 = 1 To lCtr
                ' Strict > keeps the first of equally deep groups, so the deepest group is
                ' reduced first and ties go left to right. Nothing deeper is open inside it,
                ' so the first ')' after it closes it. In the example, the '(' at 4 is taken,
                ' closed at 8, with 2*3 inside.
                If lNumOL(lPos2) > lStart Then
                    lStart = lNumOL(lPos2)
                    lNum = lPos2
                End If
            Next lPos2
            'Retrieve the first open parenthesis.'
            lPos1 = lNumCL(lNum)
            'Now locate the first closed paarenthesis that follows the open.'
            lPos2 = InStr(lPos1, szString, OPER_CPAR, CompareMethod.Binary)
            'Error check.
            If lPos2 = 0 Then
                lError = CExpressionErrors.CExpError_Parenthesis
                RaiseError(lError)
            Else
                'Extract the string between these two parenthesis.'
                Dim szString2 As String
                szString2 = Mid(szString, lPos1 + 1, lPos2 - lPos1 - 1)
                Dim lCT As Integer, lCP As Integer
                ' An unknown name sets lError here while bParenthesis is still True.
                ' SetParenthesis stops on lError before using the result.
                lCT = GetContext(szString, lPos1, lCP, lError)
                GetInnerParenthesis.bParenthesis = True
                GetInnerParenthesis.lOpenPosition = lPos1
                GetInnerParenthesis.lClosedPosition = lPos2
                GetInnerParenthesis.szInsideString = szString2
                GetInnerParenthesis.lContext = lCT
                GetInnerParenthesis.lContextPosition = lCP
            End If
        Else
            GetInnerParenthesis.bParenthesis = False
        End If
    End Function
    Private Sub SetFunctionContexts()
        ' Static in an instance method is kept per instance, so each Expression fills its own
        ' arrays once.
        Static bFunctionsIntialized As Boolean
        If Not bFunctionsIntialized Then
            ' No function name may contain "e". SetExponentNotations runs first over the whole
            ' string, treats every "e" as exponent notation, and fails when a letter stands
            ' before it.
            ReDim m_szFunctions(0 To 10)
            ReDim m_lFunctionContexts(0 To 10)
            m_szFunctions(0) = "sin"
            m_szFunctions(1) = "cos"
            m_szFunctions(2) = "tan"
            m_szFunctions(3) = "atan"
            m_szFunctions(4) = "log"
            m_szFunctions(5) = "pi"
            m_szFunctions(6) = "abs"
            m_szFunctions(7) = "factorial"
            m_szFunctions(8) = "max"
            m_szFunctions(9) = "min"
            m_szFunctions(10) = "var"
            m_lFunctionContexts(0) = CONTEXT_SIN
            m_lFunctionContexts(1) = CONTEXT_COS
            m_lFunctionContexts(2) = CONTEXT_TAN
            m_lFunctionContexts(3) = CONTEXT_ATAN
            m_lFunctionContexts(4) = CONTEXT_LOG
            m_lFunctionContexts(5) = CONTEXT_PI
            m_lFunctionContexts(6) = CONTEXT_ABS
            m_lFunctionContexts(7) = CONTEXT_FACTORIAL
            m_lFunctionContexts(8) = CONTEXT_MAX
            m_lFunctionContexts(9) = CONTEXT_MIN
            m_lFunctionContexts(10) = CONTEXT_USER_VAR
            bFunctionsIntialized = True
        End If
    End Sub

    Private Function GetContextFunction(ByVal strFunction As String, ByRef lError As Integer) As Integer
        Dim bMore As Boolean
        Dim lPos As Integer
        Dim bFound As Boolean
        bMore = True
        lError = 0
        lPos = 0
        GetContextFunction = CONTEXT_NONE
        Do While bMore = True
            ' Names must match whole after trimming, so "asin" is reported as unknown rather
            ' than matched as sin.
            If (Trim(m_szFunctions(lPos)) = Trim(strFunction)) Then
                GetContextFunction = m_lFunctionContexts(lPos)
                bMore = False
                bFound = True
            End If
            lPos = lPos + 1
            ' 10 is the last index of m_szFunctions. Adding a function means resizing both
            ' arrays, adding a context constant and a Case in SetParenthesis, and raising this
            ' bound.
            If lPos > 10 Then bMore = False
        Loop
        If Not bFound Then
            lError = CExpressionErrors.CExpError_UnknownFunction
            RaiseError(lError)
        End If
    End Function
    Private Function GetContext(ByVal szString As String, ByVal lPos As Integer, ByRef lContextPos As Integer, ByRef lError As Integer) As Integer
        '...returns relevant data concerning the context of the Parenthesis.------------'
        'The context means the reason why there is an open parenthesis. Example, below:'
        'sin(2 * pi), sin is the context, the computer needs to look backwards to know  '
        'the parnethesis context and responds accordingly. All valid functions should   '
        'be declared in the function list, otherwise the desired function will not be  '
        'recognized.                                                                    '
        Dim bMore As Boolean, bFound As Boolean, bCheck As Boolean
        Dim lPos1 As Integer, lPosFinal As Integer, lPosStart As Integer
        Dim szChar As String
        bMore = True
        bFound = False
        lPos1 = lPos
        GetContext = CONTEXT_NONE
        ' Walking back from '(', spaces are skipped until a letter, then letters are taken
        ' until a space or a non-letter. "sin (1)" finds sin, and "2sin(1)" finds sin starting
        ' after the 2. A non-letter before any letter means plain grouping.
        Do While bMore = True
            lPos1 = lPos1 - 1
            If lPos1 <= 0 Then
                lPosStart = 1
                bMore = False
            End If
            If bMore = True Then
                szChar = Mid(szString, lPos1, 1)
                If szChar >= CHAR_A And szChar <= CHAR_Z Then bCheck = True Else bCheck = False
                If bFound = True Then
                    'We found a letter and we keep it up until a space, thereby getting the largest non space string'
                    'that is adjacent to the Parenthesi character.'
                    If szChar <> CHAR_SPACE Then
                        If bCheck = False Then
                            bMore = False
                            lPosStart = lPos1 + 1
                        End If
                    Else
                        bMore = False
                        lPosStart = lPos1 + 1
                    End If
                Else
                    If szChar <> CHAR_SPACE Then
                        If bCheck = True Then
                            lPosFinal = lPos1
                            bFound = True
                        Else
                            bMore = False
                        End If
                    End If
                End If
            End If
        Loop
        If bFound Then
            ' lContextPos is the first letter of the name. It stays 0 when there is no name
            ' and is read only for named contexts.
            lContextPos = lPosStart
            szChar = Mid(szString, lPosStart, lPosFinal + 1 - lPosStart)
            GetContext = GetContextFunction(szChar, lError)
        End If
    End Function
    ''' <summary>
    ''' Counts szChar from lStart through lStop inclusive, with a binary comparison; an lStop of
    ''' -1 means to the end of the string.
    ''' </summary>
    Private Function GetCharCount(ByVal szString As String, ByVal szChar As String, ByVal lStart As Integer, ByVal lStop As Integer) As Integer
        '...returns the number of occurences of a characters in a given string.----------'
        Dim bMore As Boolean, lCount As Integer, lPos1 As Integer
        bMore = True
        lCount = 0
        lPos1 = lStart
        Do While bMore = True
            lPos1 = InStr(lPos1, szString, szChar, CompareMethod.Binary)
            If lPos1 = 0 Then
                bMore = False
            Else
                'When stop = -1 a paramater loop is coming, there is no bound value of lPos for the string'
                If lStop = -1 Then
                    lCount = lCount + 1
                ElseIf lPos1 <= lStop Then
                    lCount = lCount + 1
                Else
                    bMore = False
                End If
                lPos1 = lPos1 + 1
            End If
        Loop
        GetCharCount = lCount
    End Function
    ''' <summary>
    ''' szString is ByRef and is rewritten with tokens as it is reduced, so callers see their
    ''' string changed. On failure the function returns 0 with lError set.
    ''' </summary>
    Private Function SetBasicExpression(ByRef szString As String, ByRef lError As Integer, Optional ByRef Stack As NumberStack = Nothing) As Double
        Dim bMore As Boolean, bDiv As Boolean, bSub As Boolean
        Dim lDiv As Integer, lSub As Integer, lMult As Integer, lAdd As Integer, lSelect As Integer, lPos1 As Integer, lPos2 As Integer, lPosStart As Integer
        Dim dNum1 As Double, dNum2 As Double, dAns As Double

        ' A fresh basic stack is created per call, and later calls replace it. No caller may
        ' rely on m_cStackBasic entries after calling this again.
        m_cStackBasic = New NumberStack
        ' GetNumberFromPosition looks tokens up only in m_cStackBasic. The stack that wrote
        ' the tokens already in szString (m_cStackWhole) is therefore handed to CopyStack
        ' here, so those tokens resolve.
        If Not (Stack Is Nothing) Then
            m_cStackBasic.CopyStack(Stack)
        End If
        'Calculate all exponents-------------------------------------------'
        'We begin with the highest of the orders.
        bMore = True
        lPosStart = 1

        ' Powers are taken leftmost first, so 2^3^2 gives (2^3)^2 = 64, not 512. Powers are
        ' all reduced before * and /, and those before + and -.
        Do While bMore = True
            lPos1 = InStr(lPosStart, szString, OPER_POWER)
            If lPos1 Then
                dNum1 = GetNumberFromPosition(szString, lPos1, False, lPos2, lError)
                If lError Then Exit Function
                dNum2 = GetNumberFromPosition(szString, lPos1, True, lAdd, lError)
                If lError Then Exit Function
                On Error Resume Next 'Ignore Value Overflow Error, Ex. 3.1 ^ 15000'
                dAns = dNum1 ^ dNum2
                If Err.Number Then
                    lError = CExpressionErrors.CExpError_Overflow
                    RaiseError(lError)
                    Exit Function
                End If
                On Error GoTo 0
                AddValueToStack(dAns, szString, lPos2, lAdd, STACK_BASIC)
            Else
                bMore = False
            End If
        Loop
        'Calculate multiplications and divisions and assign flag'
        'before replacing string to show which was found first- Either'
        'division first (True) or multiplication first(False)'
        bMore = True
        lDiv = 1 : lMult = 1
        ' Multiplication and division share one level and are taken leftmost first, so 12/3*2
        ' gives 8, not 2.
        Do While bMore = True
            lDiv = InStr(1, szString, OPER_DIVIDE)
            lMult = InStr(1, szString, OPER_MULTIPLY)
            If lMult Or lDiv Then
                If lDiv > 0 And (lDiv < lMult Or lMult = 0) Then
                    lPos1 = lDiv
                    bDiv = True
                Else
                    lPos1 = lMult
                    bDiv = False
                End If
                dNum1 = GetNumberFromPosition(szString, lPos1, False, lPos2, lError)
                If lError Then Exit Function
                dNum2 = GetNumberFromPosition(szString, lPos1, True, lAdd, lError)
                If lError Then Exit Function
                On Error Resume Next
                'Error Checking for divison by zero.
                If bDiv = True Then
                    ' Dividing a Double by zero gives Infinity or NaN instead of throwing, so
                    ' a zero divisor is caught here before dividing.
                    If dNum2 = 0.0# Then
                        lError = CExpressionErrors.CExpError_DivisionByZero
                        RaiseError(lError)
                        Exit Function
                    Else
                        dAns = dNum1 / dNum2
                    End If
                Else
                    dAns = dNum1 * dNum2
                End If
                If Err.Number Then
                    lError = CExpressionErrors.CExpError_Overflow
                    RaiseError(lError)
                    Exit Function
                End If
                On Error GoTo 0
                AddValueToStack(dAns, szString, lPos2, lAdd, STACK_BASIC)
            Else
                bMore = False
            End If
        Loop
        'Calculate addition & subtraction and assign the flags----'
        'before replacing string to show which was found first- Either'
        'addition first (True) or subtraction first(False)'
        bMore = True
        lAdd = 1 : lSub = 1
        Do While bMore = True
            lSub = InStr(1, szString, OPER_SUBTRACT)
            lAdd = InStr(1, szString, OPER_ADD)
            'This next loop is for the special case of subtraction'
            'used to make numbers negative, a special counter is used to ignore '
            'these numbers. The lpos returned here is the position of the minus'
            'sign, used after, other than this offset, this while clause has no'
            'significance, just used for looping.
            If lSub Then
                lSelect = 1
            Else
                lSelect = 0
                'Ie, ignore anything until a subtraction is detected'
                'immediately preceded by a number or decimal, ie, zero.'
                ' Otherwise keep searching!
            End If
            ' The probe fails on purpose for sign characters, and the lock keeps those
            ' failures from showing message boxes.
            AddErrorSuppressionLock()
            ' A minus with no readable number to its left is a sign, not a subtraction. Each
            ' candidate is probed by reading backward with lSelect as the error flag; on
            ' failure the search moves to the next minus. In -3+2 the only minus is a sign,
            ' lSub ends at 0, and the + is evaluated first with -3 as its left operand.
            Do While lSelect
                GetNumberFromPosition(szString, lSub, False, lPos2, lSelect)
                If lSelect Then
                    lSub = InStr(lSub + 1, szString, OPER_SUBTRACT)
                    If lSub = 0 Then
                        lSelect = 0
                    End If
                End If
            Loop
            RemoveErrorSuppressionLock()

            ' Only the leftmost + or binary minus is taken on each pass, so 10-4+1 gives 7,
            ' not 5.
            If lAdd Or lSub Then
                If lSub > 0 And (lSub < lAdd Or lAdd = 0) Then
                    lPos1 = lSub
                    bSub = True
                Else
                    lPos1 = lAdd
                    bSub = False
                End If
                dNum1 = GetNumberFromPosition(szString, lPos1, False, lPos2, lError)
                If lError Then Exit Function
                dNum2 = GetNumberFromPosition(szString, lPos1, True, lAdd, lError)
                If lError Then Exit Function
                On Error Resume Next
                If bSub = True Then dAns = dNum1 - dNum2 Else dAns = dNum1 + dNum2
                If Err.Number Then
                    lError = CExpressionErrors.CExpError_Overflow
                    RaiseError(lError)
                    Exit Function
                End If
                On Error GoTo 0
                AddValueToStack(dAns, szString, lPos2, lAdd, STACK_BASIC)
            Else
                bMore = False
            End If
        Loop
        'Extract the final value-----------------------------------------'
        dAns = GetNumberFromPosition(szString, 0, True, lAdd, lError)
        If lError Then Exit Function
        ' After all operators are reduced, the string must hold exactly one operand, read from
        ' position 0 so the first character counts. Any text after it is an error, so "2 3"
        ' fails. "2sin(1)", left as 2 followed by a token, fails too; there is no implied
        ' multiplication.
        If Len(Trim(Right(szString, Len(szString) - lAdd))) Then
            lError = CExpressionErrors.CExpError_GetNumber
            RaiseError(lError)
        Else
            SetBasicExpression = dAns
        End If
    End Function

    ''' <summary>
    ''' Forward, lExtent is the last character of the number. Backward, it is the first
    ''' character taken, unary signs included, so the caller replaces the whole operand.
    ''' </summary>
    Private Function GetNumberFromPosition(ByVal szString As String, ByVal lPos As Integer, ByVal bForward As Boolean, ByRef lExtent As Integer, ByRef lError As Integer) As Double
        '...returns a number or its decimals from a string 'szString' either to the left'
        'or to the right having as reference the position 'lPos' depending on 'bForward'.'
        'In 'lExtent' are then stored the extents of szString where the number is defined.'
        'The procedure stops when a number or spaces are not found in sucession.         '
        'lExtent returns the last pos in the string where the nmber was found.           '
        Dim bMore As Boolean, bSerie As Boolean = False, bFound As Boolean
        Dim szChar As String, lPos1 As Integer, lPosStart As Integer, lPosFinal As Integer, lStartSub As Integer, lStopSub As Integer, lNegative As Integer, lLen As Integer
        Dim lNegativeP As Integer
        Dim dAns As Double
        Dim bNum As Boolean
        Dim bOverRideNeg As Boolean = False
        Dim bOperatorOverride As Boolean
        bMore = True
        lPos1 = lPos
        lPosStart = 0
        lPosFinal = 0
        lStartSub = 0
        lStopSub = 0
        lNegative = 0
        lNegativeP = 0 'this holds the position of the negative number for overriding purposes.'
        Dim StackCount As Integer = 0
        Dim NegStackCount As Integer = 0
        lLen = Len(szString)
        dAns = 0.0#
        ' lError is reset on entry, so a caller must test it right after each call; an earlier
        ' error is not carried through.
        lError = CExpressionErrors.CExpError_Ok
        Do While bMore = True
            If bForward = True Then
                'Parsing pointer moves forward. Takes the number to the right ofparenthesis'
                lPos1 = lPos1 + 1
                If lPos1 > lLen Then
                    '...end of chain, all following characters are spaces.'
                    lPosFinal = lPos1 - 1
                    lStopSub = lPos1 - 1
                    bOverRideNeg = True
                    Exit Do
                End If
            Else
                'Parsing pointer moves backward. Takes the number to the left of the parenthesis.'
                lPos1 = lPos1 - 1
                ' Reaching the start also marks any signs as unary: in -3+1 the left operand
                ' of + reads as -3 with extent 1.
                If lPos1 <= 0 Then
                    '...beginning of string reached.'
                    lStartSub = 1
                    bOverRideNeg = True
                    Exit Do
                End If
            End If
            szChar = Mid(szString, lPos1, 1)
            If szChar >= CHAR_0 And szChar <= CHAR_9 Then bNum = True Else bNum = False
            If bSerie = True Then
                'In the process of reading all charcters from a number, including the decimal,'
                'movement is forward from position of parenthesis.'
                If bForward = True Then
                    If bFound = True Then
                        'Decimal point found or not found, scroll the string until something different appears.
                        'Remove all spaces between decimal point and factorial.-------------------------------'
                        If (bNum = True Or szChar = CHAR_DECIMAL) Then
                            'The string may only contain one decimal point in any number.'
                            If szChar = CHAR_DECIMAL Then
                                'Check to make sure there are not multiple decimal points.
                                StackCount = StackCount + 1
                                If StackCount > 1 Then
                                    lError = CExpressionErrors.CExpError_Decimal
                                    RaiseError(lError)
                                    GoTo Continue2
                                End If
                            End If
                            lStopSub = lPos1
                        Else
                            lPosFinal = lPos1 - 1
                            bMore = False
                        End If
                    Else
                        ' Before the first digit, signs, spaces, one '!' and one separator may
                        ' appear in any mix, so "- 3" and "--3" read as numbers. Once a digit
                        ' is found, only digits and CHAR_DECIMAL continue the number.
                        If bNum = True Or szChar = OPER_SUBTRACT Or szChar = CHAR_DECIMAL Or szChar = CHAR_SPACE Or szChar = OPER_STACK Then
                            If bNum = True Then
                                bFound = True
                                lPosStart = lPos1
                                lStopSub = lPos1
                            End If
                            If szChar = OPER_SUBTRACT Then lNegative = lNegative + 1
                            If szChar = OPER_STACK Then
                                NegStackCount = NegStackCount + 1
                                ' Only one '!' may lead a number; a second one makes the
                                ' operand unreadable.
                                If NegStackCount > 1 Then
                                    lError = CExpressionErrors.CExpError_GetNumber
                                    RaiseError(lError)
                                    GoTo Continue2
                                End If
                            End If
                            If szChar = CHAR_DECIMAL Then
                                StackCount = StackCount + 1
                                If StackCount > 1 Then
                                    lError = CExpressionErrors.CExpError_Decimal
                                    RaiseError(lError)
                                    GoTo Continue2
                                End If
                                If bFound = False Then
                                    bFound = True
                                    lPosStart = lPos1
                                    lStopSub = lPos1
                                End If
                            End If
                        Else
                            lError = CExpressionErrors.CExpError_GetNumber
                            RaiseError(lError)
                            GoTo Continue2
                        End If
                    End If
                Else
                    'Movement is backwads to the left of the parenthesis'
                    'Some resources exist to prevent function from 
                    'terminating.'
                    If bNum = True Then
                        ' Backward, a digit met after a sign or '!' belongs to another
                        ' operand, so the scan stops and leaves that sign to the rules below.
                        If lNegative Or NegStackCount Then
                            bMore = False
                        Else
                            lPosStart = lPos1
                            lStartSub = lPos1
                        End If
                    ElseIf szChar = CHAR_DECIMAL Then
                        StackCount = StackCount + 1
                        If StackCount > 1 Then
                            lError = CExpressionErrors.CExpError_Decimal
                            RaiseError(lError)
                            GoTo Continue2
                        End If
                        lPosStart = lPos1
                        lStartSub = lPos1
                    ElseIf szChar = OPER_SUBTRACT Then
                        lNegative = lNegative + 1
                        If lNegative = 1 Then lNegativeP = lPos1
                    ElseIf szChar = OPER_STACK Then
                        NegStackCount = NegStackCount + 1
                        If NegStackCount > 1 Then
                            lError = CExpressionErrors.CExpError_GetNumber
                            RaiseError(lError)
                            GoTo Continue2
                        End If
                        lStartSub = lPos1
                    ElseIf szChar <> CHAR_SPACE Then
                        bMore = False
                        lStartSub = lPos1 + 1
                        'Find if the length of the replacement number actually needs to overrided.
                        If szChar = OPER_ADD Or szChar = OPER_MULTIPLY Or szChar = OPER_DIVIDE Or szChar = OPER_POWER Then
                            ' These operators mean the minus signs before the number are
                            ' unary, so a single one negates it, as in 5*-3.
                            bOperatorOverride = True
                        End If
                    End If
                End If
            Else
                If bForward = True Then
                    'Spaces before the number are ignored, a sign or a stack marker may lead it.'
                    If szChar <> CHAR_SPACE Then
                        If bNum = True Or szChar = CHAR_DECIMAL Or szChar = OPER_SUBTRACT Or szChar = OPER_STACK Then
                            bSerie = True
                            lStartSub = lPos1
                            If bNum = True Or szChar = CHAR_DECIMAL Then
                                bFound = True
                                lPosStart = lPos1
                                lStopSub = lPos1
                            End If
                            Select Case szChar
                                Case CHAR_DECIMAL
                                    StackCount = StackCount + 1
                                Case OPER_SUBTRACT
                                    lNegative = lNegative + 1
                                Case OPER_STACK
                                    NegStackCount = NegStackCount + 1
                            End Select
                        Else
                            lError = CExpressionErrors.CExpError_GetNumber
                            RaiseError(lError)
                            GoTo Continue2
                        End If
                    End If
                Else
                    'If first occurence of space just ignore it and continue.'
                    If szChar <> CHAR_SPACE Then
                        '...finally found something different by moving backwards,'
                        'Start parsing number.'
                        If bNum = True Or szChar = CHAR_DECIMAL Then
                            ' Backward, the first non-space character must be a digit or
                            ' separator. A letter, ')' or operator there means there is no
                            ' left operand.
                            bFound = True
                            bSerie = True
                            lPosStart = lPos1
                            lStopSub = lPos1
                            lStartSub = lPos1
                            lPosFinal = lPos1
                            Select Case szChar
                                Case CHAR_DECIMAL
                                    StackCount = StackCount + 1
                                    'Save point for backwards movement'
                            End Select
                        Else
                            lError = CExpressionErrors.CExpError_GetNumber
                            RaiseError(lError)
                            GoTo Continue2
                        End If
                    End If
                End If
            End If
        Loop
        ' Reached when only spaces, signs or '!' were seen. The unary-minus probe in
        ' SetBasicExpression and the pi() case depend on this failure.
        If bFound = False Then
            lError = CExpressionErrors.CExpError_GetNumber
            RaiseError(lError)
            GoTo Continue2
        End If
        'The number encloased between these wo positions should be one number only.----'
        'let us find out...
        szChar = Mid(szString, lPosStart, lStopSub + 1 - lPosStart)
        ' Signs and '!' lie outside lPosStart..lStopSub, so only digits and the separator
        ' reach IsNumeric and CDbl.
        If IsNumeric(szChar) Then
            ' IsNumeric and CDbl parse with the current culture, so this text is read
            ' correctly only when CHAR_DECIMAL matches that culture's decimal separator.
            dAns = CDbl(szChar)
            ' A '!' before the digits marks a token written by AddValueToStack. The digits are
            ' then a stack index, not a value, and any sign applies to the value looked up:
            ' -!0 gives entry 0 negated.
            If NegStackCount Then
                'We need to retrieve the number--
                dAns = GetStackValue(dAns, lError, STACK_BASIC)
                If lError Then GoTo Continue2
            End If
            ' Forward, every minus between the operator and the digits flips the sign: 2*--3
            ' reads +3 and 2*-3 reads -3.
            If bForward = True Then
                '...register the change in sign if any.'
                If lNegative Then dAns = dAns * ((-1) ^ lNegative)
            Else
                ' Backward, lNegative counts the run of minus signs between the number and
                ' whatever stands before it. When a digit stands before a single minus,
                ' neither flag is set and the number is not negated: the minus stays in the
                ' string as the binary operator.
                If lNegative = 1 Then
                    'Exactly 1 negative sign, Covers all cases 27-3, 5*-3, 2-1.3x-3, -3, -0.3, etcetera
                    If bOperatorOverride = True Then
                        dAns = -dAns
                    ElseIf bOverRideNeg = True Then
                        dAns = dAns * ((-1) ^ lNegative)
                    End If
                ElseIf lNegative > 1 Then
                    'More than one negative sign detected. Covers 2--3, 27---3, etcetera
                    'If the subtractions call for an override, then alternating signs are hoperless.
                    If bOverRideNeg = True Then
                        dAns = dAns * ((-1) ^ lNegative)
                    Else
                        ' With a digit before two or more minus signs, the minus next to the
                        ' number is left in the string as the operator, and the rest fold into
                        ' one negation rather than alternating. Example: in 4--3*2 the left
                        ' operand of * is read as -3, with extent at the minus next to the 3.
                        ' The product -6 replaces "-3*2", and 4-(-6) gives 10.
                        dAns = -dAns
                    End If
                Else
                    'No negative sign precedes the number.
                    If bOverRideNeg = True Then dAns = dAns * ((-1) ^ lNegative)
                End If
            End If
            'This is to indicate the start and the end of a number (if any)'
            'that preceeds or follows the parenthesis.'
            If bForward = True Then
                'Returns the position where the end of the number was. Ex. 2.7,
                'the "7" is the end.
                lExtent = lPosFinal
            Else
                If lNegative > 1 Then
                    'More than one negative sign is available backwards. 
                    'Only Return the extent if an override is detected.
                    'IE, backwards, the extent IS THE LAST NEGATIVE NUMBER. 
                    'Ex. 4-3 gives -3 , 4--3 gives 3, 4 -----3 gives -3
                    'Ex. If an override is detected BEWARE!!! Ex. 4*-3 gives -3, 4*-----3 gives -3!
                    'Ex. but we have the issue that 5-4*-----3 is equivalent to 5-12, this is a special case we handle.
                    If bOverRideNeg Then
                        lExtent = lStartSub
                    Else
                        lExtent = lNegativeP
                    End If
                Else
                    lExtent = lStartSub
                End If
            End If
            GetNumberFromPosition = dAns
        Else
            lError = CExpressionErrors.CExpError_GetNumber
            RaiseError(lError)
        End If
Continue2:
    End Function
    'END GET NUMBER FROM POSITION'

    Private Function GetStackValue(ByVal dblIndex As Double, ByRef lError As Integer, ByRef lStack As Integer) As Double
        Dim lIndex As Integer
        Dim c As NumberStack
        'If somehow ths value returns non integer, raise an error.
        lIndex = CInt(dblIndex)
        If lIndex <> dblIndex Then
            lError = CExpressionErrors.CExpError_GetNumber
            RaiseError(lError)
            GoTo Continue1
        End If
        ' Only STACK_BASIC and STACK_WHOLE select a stack; any other value leaves c as
        ' Nothing.
        Select Case lStack
            Case STACK_BASIC
                c = m_cStackBasic
            Case STACK_WHOLE
                c = m_cStackWhole
        End Select
        ' A token index must be a whole number within the stack's count. A '!' typed by the
        ' user is read the same way and fails here when out of range.
        If lIndex >= 1 And lIndex <= c.Numbers Then
            'ok
            GetStackValue = c.GetNumber(lIndex)
        Else
            lError = CExpressionErrors.CExpError_GetNumber
            RaiseError(lError)
            GoTo Continue1
        End If
        'Clean up.'
        c = Nothing
Continue1:
    End Function
    Private Sub AddValueToStack(ByVal dValue As Double, ByRef szString As String, ByVal lStart As Integer, ByVal lStop As Integer, ByVal lStack As Integer)
        Dim szLocalString As String
        Dim lPos As Integer
        Dim c As NumberStack
        ' Only STACK_BASIC and STACK_WHOLE select a stack; any other value leaves c as
        ' Nothing.
        Select Case lStack
            Case STACK_BASIC
                c = m_cStackBasic
            Case STACK_WHOLE
                c = m_cStackWhole
        End Select
        lPos = c.Add(dValue)
        ' lStart..lStop is a 1-based inclusive span, and lStart must be at least 1.
        szLocalString = Left(szString, lStart - 1)
        ' The replaced span becomes "!" followed by the index Add returned: with lStart 1 and
        ' lStop 4, "12*3+1" becomes "!" & index & "+1". Results never go back into the string
        ' as text, so their signs and exponent forms never reach the parser.
        szLocalString = szLocalString & OPER_STACK & CStr(lPos)
        szLocalString = szLocalString & Right(szString, Len(szString) - lStop)
        szString = szLocalString
        'Replace value by a variable'
        c = Nothing
    End Sub
    Private Sub RaiseError(ByVal lError As Integer)
        ' A message needs DisplayErrors True and no lock held; callers set the error code
        ' either way. MessageBox.Show is modal and blocks the calling thread until dismissed.
        If m_bDisplayErrors And CanDisplayErrorMessages Then
            'IF THEY ARE TO BE DISPLAYED TO THE USER.
            Windows.Forms.MessageBox.Show(Environment.NewLine + GetErrorDescription(lError) + Environment.NewLine, My.Resources.IDS_MB_TITLE, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub
    Public Function GetErrorDescription(ByVal Error_Renamed As CExpressionErrors) As String
        Select Case Error_Renamed
            Case CExpressionErrors.CExpError_Ok
                GetErrorDescription = My.Resources.IDS_ERROR_NO_ERROR
            Case CExpressionErrors.CExpError_Decimal
                GetErrorDescription = My.Resources.IDS_ERROR_MORE_THAN_ONE_DECIMAL
            Case CExpressionErrors.CExpError_GetNumber
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_DETERMINE_NUMBER
            Case CExpressionErrors.CExpError_Overflow
                GetErrorDescription = My.Resources.IDS_ERROR_OVERFLOW
            Case CExpressionErrors.CExpError_Parenthesis
                GetErrorDescription = My.Resources.IDS_ERROR_PARENTHESIS_NOT_CLOSED
            Case CExpressionErrors.CExpError_DivisionByZero
                GetErrorDescription = My.Resources.IDS_ERROR_DIVISION_BY_ZERO
            Case CExpressionErrors.CExpError_Sine
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_SIN
            Case CExpressionErrors.CExpError_Cosine
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_COSINE
            Case CExpressionErrors.CExpError_Tangent
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_TANGENT
            Case CExpressionErrors.CExpError_ArcTangent
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_ARCTANGENT
            Case CExpressionErrors.CExpError_Log
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_LOG
            Case CExpressionErrors.CExpError_UnknownFunction
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_UNKNOWN_FUNCTION
            Case CExpressionErrors.CExpError_Factorial_Integer
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_FACTORIAL
            Case CExpressionErrors.CExpError_Factorial_Overflow
                GetErrorDescription = My.Resources.IDS_ERROR_OVERFLOW_FACTORIAL
            Case CExpressionErrors.CExpError_Max
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_MAX
            Case CExpressionErrors.CExpError_Min
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_MIN
            Case CExpressionErrors.CExpError_Userdefined_Variable
                GetErrorDescription = My.Resources.IDS_ERROR_INVALID_VARIABLE_INDEX
            Case CExpressionErrors.CExpError_Exponent
                GetErrorDescription = My.Resources.IDS_ERROR_UNABLE_TO_EVALUATE_EXPONENT & "(e)."
            Case CExpressionErrors.CExpError_ExponentTooLargeOrSmall
                GetErrorDescription = My.Resources.IDS_ERROR_OVERFLOW_EXPONENT
            Case Else
                GetErrorDescription = My.Resources.IDS_ERROR_UKNOWN_ERROR
        End Select
    End Function

End Class
