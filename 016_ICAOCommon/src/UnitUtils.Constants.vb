Option Strict Off
Option Explicit On

' 005_DralaNor's names for the units it converts between (Heads.FinBolt: the fin tilt from degrees to
' radians, the 1 mm reshaping margin to meters).
Partial Public Class UnitUtils
	Public Const conAngle180 As ICUnit = ICUnit.UNIT_DEGREES
	Public Const conAngle360 As ICUnit = ICUnit.UNIT_RADIANS
	Public Const conLengthMM As ICUnit = ICUnit.UNIT_MILLIMETERS
	Public Const conLengthM As ICUnit = ICUnit.UNIT_METERS
End Class
