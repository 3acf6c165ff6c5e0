' Turns what the user types into the hole-dimension combo boxes into stored values or expressions
' on the shared HoleVariables object, and turns them back into display text. EvaluateMacro picks a
' path: text with no letters goes to SetNumMacro as a numeric expression, and text with letters
' goes through ParseMacro, which combines DefineMacro's name-to-token pass with EvaluateAdditions'
' unit insertion, and then to Macro and PromptMacro. RefreshValues, GetUnits and SetUnits convert
' between stored numbers (centimetres and half-angles) and the selected display units. Each box
' name maps to a fixed variable index (diameter 18, depth 0, counterbore depth 2, counterbore
' diameter 3, countersink 4, taper 5, bottom angle 6), and every method that selects by box name
' repeats this mapping. The global SetMacro flag marks changes made by the program rather than by
' the user.
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Module Macros

    ''' <summary>
    ''' Holds the result of the last Variables check made by EvaluateMacro: True when the entered
    ''' text had no a-z letters.
    ''' </summary>
    Public NumericMacro As Boolean

	''' <summary>
	''' Returns the value produced for the box, or 0 from Macro for an unknown box name. CString is
	''' passed ByRef and Variables lowercases it, so the caller's string comes back in lower case.
	''' </summary>
	Public Function EvaluateMacro(ByRef CBox As System.Windows.Forms.ComboBox, ByRef CString As String)

		Dim pDlg As UIForm
        Dim CCString As String

		pDlg = UIHelper.GetUIFormFromControl(CBox)

        ' Example: "2*3" gives True and takes the numeric path, while "h/2" gives False and is
        ' parsed for variable names.
        NumericMacro = Variables(CString)

        If NumericMacro Then
            EvaluateMacro = SetNumMacro(CBox, CString)
        Else
            'Define the variables
            CCString = ParseMacro(pDlg, CString)
            ' Example: "h+2" is first rewritten to "(Variable\Number[0])+2" followed by the unit
            ' text, and that expression is stored on the box's variable.
            EvaluateMacro = Macro(CBox, CCString)
        End If

	End Function

	''' <summary>
	''' Lowercases the text and rewrites each short name as a bracketed index token, then adds units
	''' after numbers that follow + or -. The two-letter names are handled before the one-letter
	''' names they contain, so "bh" and "bd" are replaced whole before the "h" and "d" passes run.
	''' </summary>
	Public Function ParseMacro(ByRef objForm As UIForm, ByVal CString As String) As String

		Dim CVariable As String

        'The order of this is not random. 

        'Replace all the variables that query indexes 
        ParseMacro = CString
        'Replace bh
        CVariable = "bh"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace bd
        CVariable = "bd"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace sa
        CVariable = "sa"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace sd
        CVariable = "sd"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace d
        CVariable = "d"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace h
        CVariable = "h"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace t
        CVariable = "t"
        ParseMacro = DefineMacro(ParseMacro, CVariable)
        'Replace v
        CVariable = "v"
        ParseMacro = DefineMacro(ParseMacro, CVariable)

        ' Runs after all names are replaced, so a token's capital V counts as a letter and keeps
        ' units from being added after it.
        ParseMacro = EvaluateAdditions(ParseMacro, objForm)

	End Function

	''' <summary>
	''' Replaces every free-standing occurrence of CVariable with its parenthesised token and
	''' returns the new string; CString is also updated through ByRef. "bd" and "sd" both map to
	''' index 3, and an unlisted name leaves CQuery empty.
	''' </summary>
	Public Function DefineMacro(ByRef CString As String, ByRef CVariable As String) As String

		Dim Start As Integer
		Dim Segment As Integer
		Dim NextChar As String
		Dim CQuery As String
		Dim CodeCurrent As Integer

		Start = 1

		'Make the string lowercase, keeping the case of queries already inserted 
		CString = LCase(CString).Replace("variable\number[", "Variable\Number[")

		' The lowercasing above keeps tokens from earlier passes capitalised. Because the search
		' below is a case-sensitive binary InStr, a later pass such as "v" never matches inside
		' "Variable".
		Select Case (CVariable)
            Case "d"
                CQuery = "(Variable\Number[18])"
            Case "h"
                CQuery = "(Variable\Number[0])"
            Case "bh"
                CQuery = "(Variable\Number[2])"
            Case "bd"
                CQuery = "(Variable\Number[3])"
            Case "sd"
                CQuery = "(Variable\Number[3])"
            Case "sa"
                CQuery = "(Variable\Number[4])"
            Case "t"
                CQuery = "(Variable\Number[5])"
            Case "v"
                CQuery = "(Variable\Number[6])"
		End Select

		' Start is an Integer used as a loop flag: the loop keeps going while it is non-zero and
		' stops once InStr returns 0.
		Do While (Start)

			'Loop through the Sting to find all Words 
			Segment = InStr(Start, CString, CVariable, CompareMethod.Binary)

			'Check the previous character to see if it is part of a name 
			If Segment = 1 Then
				' At the start of the string only the following character decides. A code from 65
				' to 122 (letters plus a few punctuation marks) means the match is part of a
				' longer word.
				NextChar = Mid$(CString, Segment + Len(CVariable), 1)
                If NextChar <> "" Then
                    CodeCurrent = Asc(NextChar)
                Else
                    CodeCurrent = 0
                End If
				If Not ((CodeCurrent > 64) And (CodeCurrent < 123)) Then
					' The Right$ length is the count of characters after the match. For "h*2" with
					' "h" at 1 it is 3-1-0 = 2, giving "(Variable\Number[0])*2".
					CString = Left$(CString, Segment - 1) + CQuery + Right$(CString, (Len(CString) - Segment) - (Len(CVariable) - 1))
				Else
					' Writes the same text back over itself, so the string is unchanged and the
					' search just moves on.
					Mid(CString, Segment, Len(CVariable)) = CVariable
				End If
			ElseIf Segment > 1 Then
				Dim CodePrev As Integer
				Dim CPrevString As String
				CPrevString = Mid$(CString, Segment - 1, 1)
				NextChar = Mid$(CString, Segment + Len(CVariable), 1)
				CodePrev = Asc(CPrevString)
                If NextChar <> "" Then
                    CodeCurrent = Asc(NextChar)
                Else
                    CodeCurrent = 0
                End If
                ' The match is kept as ordinary text when the next character is in 65..122, or
                ' when the previous character is above 64 and the next is below 91. Example: in
                ' "2*h" the previous character is '*' (42) and the next is empty (0), so it is
                ' replaced.
                If (((CodePrev > 64) And (CodeCurrent < 91)) Or ((CodeCurrent > 64) And (CodeCurrent < 123))) Then
					Mid(CString, Segment, Len(CVariable)) = CVariable
				Else
					CString = Left$(CString, Segment - 1) + CQuery + Right$(CString, (Len(CString) - Segment) - (Len(CVariable) - 1))
				End If
			End If

			' Searching again from Segment + 1 steps into the inserted token when a replacement
			' was made. Its capitals, digits and brackets contain none of the lowercase names.
			If Segment = 0 Then
				Start = False
			Else
				Start = Segment + 1
			End If

		Loop

		DefineMacro = CString

	End Function

	''' <summary>
	''' Stores a variable-based expression on the box's variable and returns the value from
	''' PromptMacro. The tooltip shows the stored expression with its tokens turned back into short
	''' names.
	''' </summary>
	Public Function Macro(ByRef CBox As System.Windows.Forms.ComboBox, ByRef CMacro As String)

		'Notify of changes being set in the program and not by the user 
		SetMacro = True

        ' Each name is paired with the same variable index used by SetValue, BoxGotFocus and
        ' SetNumMacro. These lists must be changed together.
        Select Case CBox.Name
            Case "cboHDiameter"
                Macro = PromptMacro(18, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 18).Expression)))
            Case "cboHDepth"
                Macro = PromptMacro(0, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 0).Expression)))
            Case "cboCBDepth"
                Macro = PromptMacro(2, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 2).Expression)))
            Case "cboCBDiameter"
                Macro = PromptMacro(3, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 3).Expression)))
            Case "cboCSAngle"
                Macro = PromptMacro(4, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 4).Expression)))
            Case "cboBottomAngle"
                Macro = PromptMacro(6, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 6).Expression)))
            Case "cboTaperTaper"
                Macro = PromptMacro(5, CMacro)
                UIHelper.SetToolTip(CBox, ReplaceVariables(CStr(HoleVariables.Variable(1, 5).Expression)))

            ' For an unknown box the flag is cleared again, but the colour change below still
            ' runs.
            Case Else
                Macro = 0
                'Notify of changes being set in the program and not by the user 
                SetMacro = False

        End Select

        'Color the box so that they know it is now a macro
        CBox.BackColor = System.Drawing.Color.FromArgb(128, 164, 128)

    End Function

	''' <summary>
	''' Replaces the variable's expression and returns its Value as the variable reports it after
	''' the assignment. It returns 0 and clears SetMacro when the new expression equals the old one
	''' in lower case.
	''' </summary>
	Public Function PromptMacro(ByRef ArrayIndex As Short, ByRef CExpression As String)

		Dim CAnswer As String

        'Fill in the form 
		'Save the string to a local variable in case we need to restore it 
        CAnswer = HoleVariables.Variable(1, ArrayIndex).Expression
        ' The old expression is read into CAnswer before this write, so it can be compared with
        ' the new one afterwards.
        HoleVariables.Variable(1, ArrayIndex).Expression = CExpression

		'Check for same answer 
        If HoleVariables.Variable(1, ArrayIndex).Expression = LCase(CAnswer) Then
            'Notify of changes being set in the program and not by the user 
            SetMacro = False
            'If everything is the same, return and nothing need to be done 
            PromptMacro = 0
        Else
            PromptMacro = HoleVariables.Variable(1, ArrayIndex).Value
        End If

    End Function

    ''' <summary>
    ''' Rewrites every box from the stored values, rounded to four decimals with "#.####". Only the
    ''' hole diameter is skipped when its rounded value already equals the box text.
    ''' </summary>
    Public Sub RefreshValues(ByRef pDlg As UIForm)
        Dim CCString As String
        Dim DValue, DNew As Double

        'Hole Diameter
        DValue = AfxCDbl(pDlg.cboHDiameter.Text)
        CCString = String.Format("{0:#.####}", GetUnits(HoleVariables.Variable(1, 18).Value, pDlg))
        DNew = AfxCDbl(CCString)
        'Get new string if different.
        If DValue <> DNew Then
            ' CheckExpressions runs after the new number is added to the box, so a box whose
            ' variable has no expression loses its macro colour and tooltip.
            AddToBox(pDlg.cboHDiameter, DNew, pDlg)
            CheckExpressions(pDlg.cboHDiameter, HoleVariables.Variable(1, 18))
        End If

        'Hole Depth
        CCString = String.Format("{0:#.####}", GetUnits(HoleVariables.Variable(1, 0).Value, pDlg))
        AddToBox(pDlg.cboHDepth, AfxCDbl(CCString), pDlg)
        CheckExpressions(pDlg.cboHDepth, HoleVariables.Variable(1, 0))

        'Counterbore Depth
        CCString = String.Format("{0:#.####}", GetUnits(HoleVariables.Variable(1, 2).Value, pDlg))
        AddToBox(pDlg.cboCBDepth, AfxCDbl(CCString), pDlg)
        CheckExpressions(pDlg.cboCBDepth, HoleVariables.Variable(1, 2))

        'counterbore diameter
        CCString = String.Format("{0:#.####}", GetUnits(HoleVariables.Variable(1, 3).Value, pDlg))
        AddToBox(pDlg.cboCBDiameter, AfxCDbl(CCString), pDlg)
        CheckExpressions(pDlg.cboCBDiameter, HoleVariables.Variable(1, 3))

        'Countersink Angle
        CCString = String.Format("{0:#.####}", (180 - (HoleVariables.Variable(1, 4).Value * 2)))
        ' Stored angles are half-angles measured from 90 degrees, so the display is 180 - 2 ×
        ' stored. Example: a stored 45 shows as 90, and SetValue turns 90 back into 45.
        AddToBox(pDlg.cboCSAngle, AfxCDbl(CCString), pDlg)
        CheckExpressions(pDlg.cboCSAngle, HoleVariables.Variable(1, 4))

        ' Taper method index 0 shows the taper as the tangent of the stored degrees, so 45 shows
        ' as 1. Any other method shows the degrees directly.
        If pDlg.cboTaperMethod.SelectedIndex = 0 Then
            'Taper
            CCString = String.Format("{0:#.####}", Math.Tan((HoleVariables.Variable(1, 5).Value * 3.141592654) / 180))
            AddToBox(pDlg.cboTaperTaper, AfxCDbl(CCString), pDlg)
        Else
            CCString = String.Format("{0:#.####}", HoleVariables.Variable(1, 5).Value)
            AddToBox(pDlg.cboTaperTaper, AfxCDbl(CCString), pDlg)
        End If
        CheckExpressions(pDlg.cboTaperTaper, HoleVariables.Variable(1, 5))

        'Set the value for the bottom angle 
        CCString = String.Format("{0:#.####}", (180 - (HoleVariables.Variable(1, 6).Value * 2)))
        Dim test As Double
        test = AfxCDbl(CCString)
        ' The bottom angle box is only updated when the displayed angle is not 180, that is when
        ' the stored value does not round to 0.
        If test <> 180 Then
            CCString = String.Format("{0:#.####}", (180 - (HoleVariables.Variable(1, 6).Value * 2)))
            AddToBox(pDlg.cboBottomAngle, AfxCDbl(CCString), pDlg)
            CheckExpressions(pDlg.cboBottomAngle, HoleVariables.Variable(1, 6))
        End If

        ' Variable index 1 fills the inside diameter text box rather than a combo box. The Double
        ' from GetUnits goes through a string and back before it is formatted.
        CCString = GetUnits(HoleVariables.Variable(1, 1).Value, pDlg)
        DNew = AfxCDbl(CCString)
        pDlg.txtInsideDiameter.Text = String.Format("{0:#.####}", DNew)

    End Sub

    ''' <summary>
    ''' Converts a stored centimetre value to the selected display unit. Example: 2.54 becomes 1 for
    ''' inches (index 0) and 25.4 for millimetres (index 1). For any other index the function
    ''' returns the Double default of 0.
    ''' </summary>
    Public Function GetUnits(ByVal Value As Double, ByRef pDlg As UIForm) As Double

        Const CM_PER_IN As Double = 2.54

        If pDlg.cboUnits.SelectedIndex = 0 Then
            'INCHES
            GetUnits = Value / CM_PER_IN
        ElseIf pDlg.cboUnits.SelectedIndex = 1 Then
            'MM
            GetUnits = Value * 10
        End If

    End Function

    ''' <summary>
    ''' Inverse of GetUnits: display units back to centimetres, for example 1 inch gives 2.54 and
    ''' 25.4 mm gives 2.54. It also returns 0 for an unlisted unit index.
    ''' </summary>
    Public Function SetUnits(ByVal Value As Double, ByRef pDlg As UIForm) As Double

        Const CM_PER_IN As Double = 2.54

        If pDlg.cboUnits.SelectedIndex = 0 Then
            'INCHES
            SetUnits = Value * CM_PER_IN
        ElseIf pDlg.cboUnits.SelectedIndex = 1 Then
            SetUnits = Value / 10
        End If

    End Function

	Public Sub SetValue(ByRef CBox As System.Windows.Forms.ComboBox, ByVal CValue As Double, ByRef pDlg As UIForm)

		'Get us the varaiables for the active object 
        HoleVariables = objAppHole.Components(CType(34, DordaTra.EyeShapeComponentTypes)).Item(1)

        ' HoleVariables is reassigned just before this, so this write and every later reads from
        ' other methods use the fetched component.
        Select Case CBox.Name
            Case "cboHDiameter"
                HoleVariables.Variable(1, 18).Value = SetUnits(CValue, pDlg)
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 18).Expression)
            Case "cboHDepth"
                HoleVariables.Variable(1, 0).Value = SetUnits(CValue, pDlg)
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 0).Expression)
            Case "cboCBDepth"
                HoleVariables.Variable(1, 2).Value = SetUnits(CValue, pDlg)
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 2).Expression)
            Case "cboCBDiameter"
                HoleVariables.Variable(1, 3).Value = SetUnits(CValue, pDlg)
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 3).Expression)
            Case "cboCSAngle"
                ' Inverse of the RefreshValues display formula. Example: a displayed 118 is stored
                ' as 90 - 59 = 31.
                HoleVariables.Variable(1, 4).Value = 90 - (CValue / 2)
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 4).Expression)
            Case "cboBottomAngle"
                HoleVariables.Variable(1, 6).Value = 90 - (CValue / 2)
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 6).Expression)
            Case "cboTaperTaper"
                If pDlg.cboTaperMethod.SelectedIndex = 0 Then
                    ' With taper method 0 the entered ratio becomes degrees through atan. Example:
                    ' 1 gives 45.
                    CValue = Math.Atan(CValue) * 180 / 3.141592654
                End If
                HoleVariables.Variable(1, 5).Value = CValue
                UIHelper.SetToolTip(CBox, HoleVariables.Variable(1, 5).Expression)
            Case Else
                'Do nothing 
        End Select


        ' A plain number removes the macro colour set by Macro. The tooltip keeps the raw,
        ' untranslated expression.
        CBox.BackColor = Drawing.SystemColors.Window

    End Sub

	''' <summary>
	''' On focus the box shows the stored expression in short-name form and selects all of it. When
	''' there is no expression, the box keeps its current text.
	''' </summary>
	Public Sub BoxGotFocus(ByRef CBox As System.Windows.Forms.ComboBox)

		Dim Temp As String

		Select Case CBox.Name
            Case "cboHDiameter"
                Temp = HoleVariables.Variable(1, 18).Expression
            Case "cboHDepth"
                Temp = HoleVariables.Variable(1, 0).Expression
            Case "cboCBDepth"
                Temp = HoleVariables.Variable(1, 2).Expression
            Case "cboCBDiameter"
                Temp = HoleVariables.Variable(1, 3).Expression
            Case "cboCSAngle"
                Temp = HoleVariables.Variable(1, 4).Expression
            Case "cboBottomAngle"
                Temp = HoleVariables.Variable(1, 6).Expression
            Case "cboTaperTaper"
                Temp = HoleVariables.Variable(1, 5).Expression
            Case Else
                Temp = String.Empty
		End Select

		'Translate the expression from the variables into variables users can read 
        Temp = ReplaceVariables(Temp)

		' Unknown boxes and variables without an expression give an empty string here, so the box
		' text is left as it was.
		If Temp <> "" Then
			CBox.Text = Temp
		End If

		CBox.SelectAll()

	End Sub

	''' <summary>
	''' Returns False as soon as any character from a to z is found, and True otherwise, including
	''' for an empty string. CString is lowercased in place through ByRef.
	''' </summary>
	Public Function Variables(ByRef CString As String) As Boolean

		'Put the macro into all lower case 
		CString = LCase(CString)

        Dim X As String
        ' Only lowercase codes 97 to 122 count, because the string has just been lowercased.
        ' Digits, operators, spaces and the decimal separator all leave the result True.
        For Each X In CString
            'The ascii value of X for lower case variables ranges from 96 to 123
            'If a character is outside of this range it will return a numeric macro
            'This allows for variables with a 'v' in them without returning a numeric macro
            'It also allows for other non-variable characters in the string
            If Asc(X) > 96 And Asc(X) < 123 Then
                Variables = False
                Exit Function
            End If
        Next

        Variables = True

	End Function

    ''' <summary>
    ''' Stores a letter-free expression on the box's variable. The tooltip shows the
    ''' numeric-expression label and the user's text, and the return value is the variable's Value.
    ''' </summary>
    Public Function SetNumMacro(ByRef CBox As System.Windows.Forms.ComboBox, ByRef CString As String)

        Dim CCString As String
        ' Only the four length boxes use this wrapped form, which converts the display unit to
        ' centimetres. Example: "1+1" in inches becomes "( 1+1 ) * 2.54", and in millimetres "(
        ' 1+1 ) / 10".
        If CType(CBox.FindForm(), UIForm).cboUnits.SelectedIndex = 0 Then
            CCString = "( " & CString & " ) * 2.54"
        Else
            CCString = "( " & CString & " ) / 10"
        End If

        'Notify of changes being set in the program and not by the user 
        SetMacro = True

        Dim Title As String
        Select Case CBox.Name
            Case "cboHDiameter"
                HoleVariables.Variable(1, 18).Expression = CCString
                ' Reads the variable's Value and assigns it straight back before returning it.
                HoleVariables.Variable(1, 18).Value = HoleVariables.Variable(1, 18).Value
                SetNumMacro = HoleVariables.Variable(1, 18).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            Case "cboHDepth"
                HoleVariables.Variable(1, 0).Expression = CCString
                HoleVariables.Variable(1, 0).Value = HoleVariables.Variable(1, 0).Value
                SetNumMacro = HoleVariables.Variable(1, 0).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            Case "cboCBDepth"
                HoleVariables.Variable(1, 2).Expression = CCString
                HoleVariables.Variable(1, 2).Value = HoleVariables.Variable(1, 2).Value
                SetNumMacro = HoleVariables.Variable(1, 2).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            Case "cboCBDiameter"
                HoleVariables.Variable(1, 3).Expression = CCString
                HoleVariables.Variable(1, 3).Value = HoleVariables.Variable(1, 3).Value
                SetNumMacro = HoleVariables.Variable(1, 3).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            ' Angle and taper boxes store the user's text as it is, with no unit wrapping.
            Case "cboCSAngle"
                HoleVariables.Variable(1, 4).Expression = CString
                HoleVariables.Variable(1, 4).Value = HoleVariables.Variable(1, 4).Value
                SetNumMacro = HoleVariables.Variable(1, 4).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            Case "cboBottomAngle"
                HoleVariables.Variable(1, 6).Expression = CString
                HoleVariables.Variable(1, 6).Value = HoleVariables.Variable(1, 6).Value
                SetNumMacro = HoleVariables.Variable(1, 6).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            Case "cboTaperTaper"
                HoleVariables.Variable(1, 5).Expression = CString
                HoleVariables.Variable(1, 5).Value = HoleVariables.Variable(1, 5).Value
                SetNumMacro = HoleVariables.Variable(1, 5).Value
                Title = My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION & " : " & CString
                UIHelper.SetToolTip(CBox, Title)
            Case Else
                ' An unknown box sets nothing and returns Nothing, but its colour is still reset
                ' below.
                SetNumMacro = Nothing
        End Select

        ' Unlike Macro, a numeric expression sets the box back to the normal window colour.
        CBox.BackColor = Drawing.SystemColors.Window

    End Function

	''' <summary>
	''' CVariable is typed as Object, so .Expression is resolved at run time.
	''' </summary>
	Public Sub CheckExpressions(ByRef CBox As System.Windows.Forms.ComboBox, ByRef CVariable As Object)

		Dim ToolTip As String

		ToolTip = UIHelper.GetToolTip(CBox)

		' Clears the colour and tooltip only when the variable has no expression and the tooltip
		' does not carry the numeric-expression label that SetNumMacro writes.
		If ((CVariable.Expression = "") And ToolTip.IndexOf(My.Resources.IDS_TOOLTIP_NUMERIC_EXPRESSION) = -1) Then
			CBox.BackColor = Drawing.SystemColors.Window
			UIHelper.SetToolTip(CBox, "")
		End If

	End Sub

	''' <summary>
	''' Inverse of DefineMacro's token insertion. The parentheses around each token are kept, so
	''' "(Variable\Number[0])*2" becomes "(h)*2".
	''' </summary>
	Public Function ReplaceVariables(ByRef CString As String) As String

		Dim Temp As String
		Dim CVariable, CTitle As String
		Dim KDX As Integer

		'Save the original string in case we have problems 
		Temp = CString

		'Clear out the strings 
		CVariable = String.Empty
		CTitle = String.Empty
		KDX = 0

        'Translate the expression from the variables into variables users can read 
        Do While (KDX <= 7)

            ' Index 1 and index 18 both turn into "d", and index 3 turns into "bd", never "sd".
            ' The closing bracket in each pattern keeps "Variable\Number[1]" from matching inside
            ' "Variable\Number[18]".
            Select Case KDX
                Case 0
                    CVariable = "Variable\Number[0]"
                    CTitle = "h"
                Case 1
                    CVariable = "Variable\Number[1]"
                    CTitle = "d"
                Case 2
                    CVariable = "Variable\Number[2]"
                    CTitle = "bh"
                Case 3
                    CVariable = "Variable\Number[3]"
                    CTitle = "bd"
                Case 4
                    CVariable = "Variable\Number[4]"
                    CTitle = "sa"
                Case 5
                    CVariable = "Variable\Number[5]"
                    CTitle = "t"
                Case 6
                    CVariable = "Variable\Number[6]"
                    CTitle = "v"
                Case 7
                    CVariable = "Variable\Number[18]"
                    CTitle = "d"
            End Select

            ' String.Replace is case-sensitive, so only the capitalised tokens that DefineMacro
            ' writes are matched.
            Temp = Temp.Replace(CVariable, CTitle)
            KDX += 1
        Loop

        ReplaceVariables = Temp

	End Function

	''' <summary>
	''' After each + and then each -, finds the first number and appends the unit text for the
	''' selected unit when no unit abbreviation follows it. Numbers not preceded by an operator,
	''' such as in "h*2", get no unit. Example: "(Variable\Number[0])+2" in inches gains the inch
	''' unit text right after the 2.
	''' </summary>
	Public Function EvaluateAdditions(ByRef CString As String, ByRef objForm As UIForm) As String
		Dim Seg1 As Short
		Dim Start As Short
		Dim CPRecission As String
        Dim CUnits As String
        Dim Searching As Boolean
        Dim Precission As Boolean
        Dim K As Short
        Dim Segment As String
        Dim Compare As Short
        Dim X As Boolean
        Dim Temp As String

        Segment = String.Empty
        CUnits = String.Empty

        ' Takes the second character of CStr(0.5), which is the decimal separator of the current
        ' culture.
        CPRecission = Mid$(CStr(0.5), 2, 1)
        Select Case objForm.cboUnits.SelectedIndex
            Case 0
                CUnits = My.Resources.IDS_UNIT_IN
            Case 1
                CUnits = My.Resources.IDS_UNIT_MM
        End Select

        ' All plus signs are handled before any minus sign. Units inserted during the plus pass
        ' contain no operators, so they do not affect the minus pass.
        For [Type] As Short = 1 To 2
            Select Case [Type]
                Case 1
                    Segment = "+"
                Case 2
                    Segment = "-"
            End Select

            Searching = True
            Start = 1 'Starting point to look
            Do While (Searching)
                ' InStr returns 0 when Start is past the end, which ends the search for this
                ' operator.
                Seg1 = InStr(Start, CString, Segment, CompareMethod.Binary)
                Compare = 0
                Precission = False
                If (Seg1 = 0) Then
                    Searching = False
                    Exit Do
                Else
                    'Go through and get find the bounds of where we think a value might be
                    X = True
                    ' Spaces, parentheses and other non-letter characters before the number are
                    ' skipped by the final branch below.
                    K = Seg1 + 1 'Want to start looking after the segment.
                    Do While (X) 'Look for the length we want to go through
                        'Copy from place K for 1 character
                        Temp = Mid$(CString, K, 1)
                        'Check for value or precision
                        If IsNumeric(Temp) Or (Temp = CPRecission) Then
                            Precission = True
                            K += 1
                        Else
                            ' The number is checked both directly at K and one character later, so
                            ' a unit abbreviation already present, with or without one character
                            ' in between, is not added twice.
                            If (Precission = True) Then 'Only if we found it
                                'Check to see if one of the unit abbrevations has been found.
                                If (Temp <> CPRecission) And (Mid$(CString, K + 1, 2) <> My.Resources.IDS_UNIT_IN) And (Mid$(CString, K + 1, 2) <> My.Resources.IDS_UNIT_MM) _
                                  And (Mid$(CString, K, 2) <> My.Resources.IDS_UNIT_IN) And (Mid$(CString, K, 2) <> My.Resources.IDS_UNIT_MM) Then
                                    ' Inserts CUnits at the first character after the number. At
                                    ' the end of the string Right$ takes nothing and the unit is
                                    ' appended. When the unit index is neither 0 nor 1, CUnits is
                                    ' empty and nothing changes.
                                    CString = Left$(CString, K - 1) + CUnits + Right$(CString, Len(CString) - (K - 1))
                                End If
                                X = False
                            Else
                                ' Running off the end of the string before any digit ends the scan
                                ' without inserting anything.
                                If Temp = "" Then
                                    X = False
                                ElseIf (((Asc(Temp) >= Asc("a")) And (Asc(Temp) <= Asc("z"))) Or ((Asc(Temp) >= Asc("A")) And (Asc(Temp) <= Asc("z")))) Then
                                    ' K does not advance for a letter, so the same letter is
                                    ' tested again until Compare reaches 3 and the scan ends. A
                                    ' token such as "(Variable..." after an operator therefore
                                    ' gets no unit.
                                    Compare += 1 'Compare accumulator
                                    If Compare >= 3 Then 'Only if we have 3 characters in a row of either is it valid
                                        X = False 'Otherwise, don't look for any more characters 
                                    End If
                                Else 'Skip the segment
                                    X = True
                                    K += 1
                                End If
                            End If
                        End If
                    Loop
                    ' The next search for the same operator starts where this scan stopped, so
                    ' each number is examined at most once.
                    Start = K
                End If
            Loop
        Next
        ' CString is ByRef, so the caller's string also holds the result with units inserted.
        EvaluateAdditions = CString

    End Function

End Module
