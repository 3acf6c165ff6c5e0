Option Explicit On
Imports DordaTra

''' <summary>
''' Helpers the pattern modules share: the pattern's own variables (in objPattern.objParentVariables,
''' the pattern shape's variable component), the add-on component that ties the pattern shape to
''' this class, a shape's history, the page and the dialog's status bar.
''' </summary>
Module GlobalUtils

    ''' <summary>
    ''' The class the host creates for a pattern shape: the add-on component names it.
    ''' </summary>
    Public Const PATTERN_PROGID As String = "ICAORectPattern.RPattern"

    ''' <summary>
    ''' The component that holds a shape's children (the group of an assembly, else the history).
    ''' </summary>
    Public Structure typShapeHistory
        Dim objHistory As Object
    End Structure

    ''' <summary>
    ''' Pattern variable intIndex (the PV_ constants) is Variable(1, intIndex) of the variable
    ''' component; one never set reads as 0.
    ''' </summary>
    Public Sub SetVariable(ByVal intIndex As Short, ByVal dblValue As Double)
        objPattern.objParentVariables.Variable(1, intIndex).Value = dblValue
    End Sub

    Public Function GetVariable(ByVal intIndex As Short) As Double
        GetVariable = CDbl(objPattern.objParentVariables.Variable(1, intIndex).Value)
    End Function

    ''' <summary>
    ''' Gives the shape an add-on component naming this class, so the host calls its events.
    ''' </summary>
    Public Sub SetAddonComponent(ByRef objShape As Object)
        If objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Count = 0 Then
            objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Add()
        End If
        objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Item(1).Variable(EyeAddOnComponentVariables.eyeAddOnClassID).Value = PATTERN_PROGID
    End Sub

    ''' <summary>
    ''' Keeps the add-on component but clears its class, so the host calls no event of the pattern
    ''' while it is changed; ReLinkAddonComponent names the class again.
    ''' </summary>
    Public Sub UnlinkAddonComponent(ByRef objShape As Object)
        If objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Count > 0 Then
            objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Item(1).Variable(EyeAddOnComponentVariables.eyeAddOnClassID).Value = ""
        End If
    End Sub

    Public Sub ReLinkAddonComponent(ByRef objShape As Object)
        If objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Count > 0 Then
            objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Item(1).Variable(EyeAddOnComponentVariables.eyeAddOnClassID).Value = PATTERN_PROGID
        End If
    End Sub

    ''' <summary>
    ''' Takes the add-on component off: the shape is no longer handled as a pattern.
    ''' </summary>
    Public Sub RemoveAddonComponent(ByRef objShape As Object)
        Do While objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Count > 0
            objShape.Components(EyeShapeComponentTypes.eyeAddOnComponent).Remove(1)
        Loop
    End Sub

    Public Sub UpdatePage(ByRef objPage As Object)
        objPage.Update()
    End Sub

    Public Function GetShapeHistory(ByRef objShape As Object) As typShapeHistory
        GetShapeHistory.objHistory = (New ICAOCommon.SceneUtils).GetShapeHistory(objShape)
    End Function

    ''' <summary>
    ''' Shows the text in panel intPanel (1 or 2) of the dialog's status bar, when there is a dialog.
    ''' </summary>
    Public Sub SetDisplayText(ByRef strText As String, ByVal intPanel As Short)
        If objForm Is Nothing Then Exit Sub
        objForm.StatusBar.Items(intPanel - 1).Text = strText
        objForm.StatusBar.Refresh()
    End Sub

    ''' <summary>
    ''' False while a pattern dialog is open: the dialog's own changes update the pattern.
    ''' </summary>
    Public Function CanHandleUpdate() As Boolean
        CanHandleUpdate = (objForm Is Nothing) OrElse (Not objForm.Visible)
    End Function

    ''' <summary>
    ''' True when the two values differ by no more than dblTolerance.
    ''' </summary>
    Public Function CompareValues(ByVal dblValue1 As Double, ByVal dblValue2 As Double, ByVal dblTolerance As Double) As Boolean
        CompareValues = (Math.Abs(dblValue1 - dblValue2) <= dblTolerance)
    End Function

End Module
