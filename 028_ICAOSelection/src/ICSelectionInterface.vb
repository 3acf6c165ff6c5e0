Option Strict Off
Option Explicit On

''' <summary>
''' What a callback class named in ICSelectionDialog.CallbackObject implements. OnFinish and
''' OnCancel get the selected items and the CallbackData; a nonzero return keeps the prompt open.
''' OnError gets the error number. DblClick and Update are the shape events of the same class.
''' </summary>
Public Interface ICSelectionInterface
    Sub DblClick(ByRef cShape As Object, ByRef X As Integer, ByRef Y As Integer)
    Sub Update(ByRef cShape As Object)
    Function OnCancel(ByRef objSelectedObjects As Object, ByRef objCallbackData As Object) As Integer
    Sub OnError(ByRef lngError As Integer)
    Function OnFinish(ByRef objSelectedObjects As Object, ByRef objCallbackData As Object) As Integer
End Interface
