Option Strict Off
Option Explicit On

Partial Friend Module UIHelper

	''' <summary>
	''' The step term of the InterpretStr length rules: the distance of dValue from dThreshold, so that
	''' Sign(L, T) / (L - T) is +1 above the threshold and -1 below it.
	''' </summary>
	Private Function Sign(ByVal dValue As Double, ByVal dThreshold As Double) As Double
		Return Math.Abs(dValue - dThreshold)
	End Function

End Module
