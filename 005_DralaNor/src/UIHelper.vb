' Converts a short code such as "b12" or "b12*" into a distance along the current screw or bolt,
' returning -1 when no code is recognised. The function reads module-level state that is set
' elsewhere and must be filled in before the call: m_PartType chooses between m_ScrewData and
' m_BoltData, and their total length, head height or diameter feeds most formulas. Codes are found
' by substring search in a fixed ElseIf order. For most codes, an optional "*" changes the result
' to its complement, measured from the far end of the part or of the caller's dLen. Option Strict
' Off lets iFound, an Object, be compared with numbers through late binding.
Option Strict Off
Option Explicit On

Partial Friend Module UIHelper
	
	''' <summary>
	''' Neither argument is assigned, so ByRef leaves both of the caller's variables unchanged. dLen
	''' is the reference length for the b25, b38 and b42 to b58 codes; the other codes measure from
	''' the stored part length instead.
	''' </summary>
	Public Function InterpretStr(ByRef str_Renamed As String, ByRef dLen As Double) As Double
		' Holds the position of "*" for the b25 branch; because it is an Object, its comparison
		' with 0 is resolved at run time.
		Dim iFound As Object
		Dim XRet As Double
		' The single As clause types both A and dPartLen as Double; A is the blend factor used
		' only by the b60 to b71 codes.
		Dim A, dPartLen As Double
		
		' Stays -1 only when no branch below matches the string.
		XRet = -1
		
		Trim(str_Renamed)
		' A part type of 1 takes the screw's total length; every other value, including 0, takes
		' the bolt's total length.
		If m_PartType = 1 Then
			dPartLen = m_ScrewData.m_TotlLen
		Else
			dPartLen = m_BoltData.m_TotlLen
		End If
		
		' Branches are tested in order, and the first code found anywhere in the string wins,
		' because InStr matches substrings. That is why "b1" to "b9" come last: placed earlier,
		' "b1" would capture "b13" or "b19". A string holding two codes, such as "b38 b12",
		' resolves to whichever branch comes first here, not to whichever comes first in the
		' string.
		If InStr(str_Renamed, "b25") > 0 Then
			iFound = InStr(str_Renamed, "*")
			' Unlike most codes below, the "*" form gives the short value and the plain form gives
			' dLen minus it. For example, a bolt head height of 10 gives 2.598 for "b25*", and
			' "b25" with dLen 50 gives 47.402, so the pair always sums to dLen.
			If iFound > 0 Then
				' Part type 0 uses the bolt's head height and any other type uses the screw's body
				' diameter, so this test is keyed on 0 while the dPartLen choice above is keyed on
				' 1.
				If m_PartType = 0 Then
					XRet = 0.2598 * CDbl(m_BoltData.m_HeadHeight)
				Else
					XRet = 0.2598 * CDbl(m_ScrewData.m_BodyDia)
				End If
			Else
				If m_PartType = 0 Then
					XRet = dLen - 0.2598 * CDbl(m_BoltData.m_HeadHeight)
				Else
					XRet = dLen - 0.2598 * CDbl(m_ScrewData.m_BodyDia)
				End If
			End If
		ElseIf InStr(str_Renamed, "b38") > 0 Then
			' A fixed 38 from the start, or 38 back from the end of dLen with "*"; for dLen 100
			' that is 38 or 62.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 38
			Else
				XRet = 38
			End If
		ElseIf InStr(str_Renamed, "b12") > 0 Then
			' From here to "b41", the plain result is a base value plus a weighted term,
			' Sign(dPartLen, threshold) / (dPartLen - threshold), and the "*" result is dPartLen
			' minus that same sum. A pair such as "b12" and "b12*" therefore always adds up to
			' dPartLen. The thresholds end in .99 or .01, so for a whole-number length the divisor
			' is never zero.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 25 - 5 * Sign(dPartLen, 44.99) / (dPartLen - 44.99)
			Else
				XRet = 25 + 5 * Sign(dPartLen, 44.99) / (dPartLen - 44.99)
			End If
		ElseIf InStr(str_Renamed, "b16") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 30 - 5 * Sign(dPartLen, 54.99) / (dPartLen - 54.99)
			Else
				XRet = 30 + 5 * Sign(dPartLen, 54.99) / (dPartLen - 54.99)
			End If
		ElseIf InStr(str_Renamed, "b20") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 35 - 5 * Sign(dPartLen, 64.99) / (dPartLen - 64.99)
			Else
				XRet = 35 + 5 * Sign(dPartLen, 64.99) / (dPartLen - 64.99)
			End If
		ElseIf InStr(str_Renamed, "b24") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 45 - 5 * Sign(dPartLen, 74.99) / (dPartLen - 74.99)
			Else
				XRet = 45 + 5 * Sign(dPartLen, 74.99) / (dPartLen - 74.99)
			End If
		ElseIf InStr(str_Renamed, "b30") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 55 - 5 * Sign(dPartLen, 84.99) / (dPartLen - 84.99)
			Else
				XRet = 55 + 5 * Sign(dPartLen, 84.99) / (dPartLen - 84.99)
			End If
		ElseIf InStr(str_Renamed, "b0") > 0 Then
			' "b0" has no length term; for dPartLen 80, "b0" gives 30 and "b0*" gives 50. It is
			' tested ahead of "b10", but "b10" does not contain "b0", so the order does not affect
			' either code.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 30
			Else
				XRet = 30
			End If
		ElseIf InStr(str_Renamed, "b10") > 0 Then
			' The b10 to b13 group weights the term by 7 around threshold 100.01, and its base
			' offset rises with the code number, from 36 to 56.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 36 - 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 36 + 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b11") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 41 - 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 41 + 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b12") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 49 - 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 49 + 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b13") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 56 - 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 56 + 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b14") > 0 Then
			' "b14" has a fixed offset of 18 and no length term: for dPartLen 60, the plain form
			' gives 18 and the "*" form gives 42.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 18
			Else
				XRet = 18
			End If
		ElseIf InStr(str_Renamed, "b15") > 0 Then
			' The b15 to b21 group switches to weight 6 around threshold 125.01, and its base
			' offset rises from 22 to 46.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 22 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			Else
				XRet = 22 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			End If
		ElseIf InStr(str_Renamed, "b16") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 26 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			Else
				XRet = 26 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			End If
		ElseIf InStr(str_Renamed, "b17") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 30 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			Else
				XRet = 30 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			End If
		ElseIf InStr(str_Renamed, "b18") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 34 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			Else
				XRet = 34 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			End If
		ElseIf InStr(str_Renamed, "b19") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 38 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			Else
				XRet = 38 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			End If
		ElseIf InStr(str_Renamed, "b21") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 46 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			Else
				XRet = 46 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
			End If
		ElseIf InStr(str_Renamed, "b22") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				' From "b22" to "b39" a second term, weighted 13 with threshold 200.99, is applied
				' after the term at 125.01 and in the same direction, so the "*" and plain results
				' still add up to dPartLen.
				XRet = dPartLen - 16 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 16 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b23") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 18 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 18 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b26") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 22 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 22 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b27") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 26 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 26 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b28") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 30 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 30 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b29") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 34 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 34 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b31") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 38 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 38 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b32") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 42 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 42 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b33") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 46 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 46 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b34") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 50 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 50 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b35") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 54 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 54 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b36") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 60 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 60 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b37") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 66 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 66 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b39") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 78 - 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 78 + 6 * Sign(dPartLen, 125.01) / (dPartLen - 125.01)
				XRet = XRet + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b40") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				' "b40" and "b41" keep only the term at threshold 200.99.
				XRet = dPartLen - 96 - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 96 + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b41") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 108 - 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			Else
				XRet = 108 + 13 * Sign(dPartLen, 200.99) / (dPartLen - 200.99)
			End If
		ElseIf InStr(str_Renamed, "b42") > 0 Then
			' From "b42" to "b58", the reference is the caller's dLen, not dPartLen, and the
			' length term is Sign(dLen, threshold) added whole, with no weight and no division.
			' The plain and "*" results of one code still sum to dLen; for example, dLen 40 with
			' "b42" splits into 7 + s and 33 - s, where s is the Sign term.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 7 - Sign(dLen, 25)
			Else
				XRet = 7 + Sign(dLen, 25)
			End If
		ElseIf InStr(str_Renamed, "b43") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 10 - Sign(dLen, 30)
			Else
				XRet = 10 + Sign(dLen, 30)
			End If
		ElseIf InStr(str_Renamed, "b44") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 8 - Sign(dLen, 30)
			Else
				XRet = 8 + Sign(dLen, 30)
			End If
		ElseIf InStr(str_Renamed, "b45") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 11 - Sign(dLen, 35)
			Else
				XRet = 11 + Sign(dLen, 35)
			End If
		ElseIf InStr(str_Renamed, "b46") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 12 - Sign(dLen, 40)
			Else
				XRet = 12 + Sign(dLen, 40)
			End If
		ElseIf InStr(str_Renamed, "b47") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 13 - Sign(dLen, 45)
			Else
				XRet = 13 + Sign(dLen, 45)
			End If
		ElseIf InStr(str_Renamed, "b48") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 19 - Sign(dLen, 55)
			Else
				XRet = 19 + Sign(dLen, 55)
			End If
		ElseIf InStr(str_Renamed, "b49") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 20 - Sign(dLen, 60)
			Else
				XRet = 20 + Sign(dLen, 60)
			End If
		ElseIf InStr(str_Renamed, "b50") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 21 - Sign(dLen, 65)
			Else
				XRet = 21 + Sign(dLen, 65)
			End If
		ElseIf InStr(str_Renamed, "b51") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 28 - Sign(dLen, 80)
			Else
				XRet = 28 + Sign(dLen, 80)
			End If
		ElseIf InStr(str_Renamed, "b52") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 30 - Sign(dLen, 90)
			Else
				XRet = 30 + Sign(dLen, 90)
			End If
		ElseIf InStr(str_Renamed, "b53") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 38 - Sign(dLen, 110)
			Else
				XRet = 38 + Sign(dLen, 110)
			End If
		ElseIf InStr(str_Renamed, "b54") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 36 - Sign(dLen, 120)
			Else
				XRet = 36 + Sign(dLen, 120)
			End If
		ElseIf InStr(str_Renamed, "b55") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 44 - Sign(dLen, 140)
			Else
				XRet = 44 + Sign(dLen, 140)
			End If
		ElseIf InStr(str_Renamed, "b56") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 52 - Sign(dLen, 160)
			Else
				XRet = 52 + Sign(dLen, 160)
			End If
		ElseIf InStr(str_Renamed, "b57") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 56 - Sign(dLen, 180)
			Else
				XRet = 56 + Sign(dLen, 180)
			End If
		ElseIf InStr(str_Renamed, "b58") > 0 Then
			' "b58" is the last code measured against dLen; every branch after it uses dPartLen
			' again.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dLen - 60 - Sign(dLen, 200)
			Else
				XRet = 60 + Sign(dLen, 200)
			End If
		ElseIf InStr(str_Renamed, "b60") > 0 Then
			' "b60" to "b71" ignore "*" and come in pairs, with A recomputed in each branch from
			' dPartLen and a threshold of 51, 61 or 71. Expanded, "b60" is (1 - A)(dPartLen - 5) +
			' 18·A², so A blends between two cases: A = 0 gives dPartLen - 5, and A = 1 gives 18.
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = dPartLen - A * (dPartLen - 5 - 18 * A) - 5
		ElseIf InStr(str_Renamed, "b61") > 0 Then
			' "b61" reuses the A term of "b60", so the two results sum to dPartLen - 3 for any A.
			' With A = 0 and dPartLen 40, "b60" gives 35 and "b61" gives 2.
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = 5 + A * (dPartLen - 5 - 18 * A) - 3
		ElseIf InStr(str_Renamed, "b62") > 0 Then
			' Each even/odd pair sums to dPartLen minus the trailing constant of its odd member: 3
			' for b60 to b63, 4 for b64 to b67, and 5 for b68 to b71.
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = dPartLen - A * (dPartLen - 5.5 - 22 * A) - 5.5
		ElseIf InStr(str_Renamed, "b63") > 0 Then
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = 5.5 + A * (dPartLen - 5.5 - 22 * A) - 3
		ElseIf InStr(str_Renamed, "b64") > 0 Then
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = dPartLen - A * (dPartLen - 7 - 26 * A) - 7
		ElseIf InStr(str_Renamed, "b65") > 0 Then
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = 7 + A * (dPartLen - 7 - 26 * A) - 4
		ElseIf InStr(str_Renamed, "b66") > 0 Then
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = dPartLen - A * (dPartLen - 7.5 - 30 * A) - 7.5
		ElseIf InStr(str_Renamed, "b67") > 0 Then
			A = Sign(dPartLen, 51) / (dPartLen - 51)
			XRet = 7.5 + A * (dPartLen - 7.5 - 30 * A) - 4
		ElseIf InStr(str_Renamed, "b68") > 0 Then
			' "b68" and "b69" move the threshold to 61 and raise the end allowance to 9, with a
			' quadratic weight of 38.
			A = Sign(dPartLen, 61) / (dPartLen - 61)
			XRet = dPartLen - A * (dPartLen - 9 - 38 * A) - 9
		ElseIf InStr(str_Renamed, "b69") > 0 Then
			A = Sign(dPartLen, 61) / (dPartLen - 61)
			XRet = 9 + A * (dPartLen - 9 - 38 * A) - 5
		ElseIf InStr(str_Renamed, "b70") > 0 Then
			' "b70" and "b71" use threshold 71, an end allowance of 10 and a quadratic weight of
			' 46.
			A = Sign(dPartLen, 71) / (dPartLen - 71)
			XRet = dPartLen - A * (dPartLen - 10 - 46 * A) - 10
		ElseIf InStr(str_Renamed, "b71") > 0 Then
			A = Sign(dPartLen, 71) / (dPartLen - 71)
			XRet = 10 + A * (dPartLen - 10 - 46 * A) - 5
		ElseIf InStr(str_Renamed, "b72") <> 0 Then
			' Here the test is <> 0 rather than > 0, which is equivalent because InStr never
			' returns a negative number. As with b25, the "*" form gives the short 0.2598 times
			' diameter value, but the long form measures from dPartLen rather than dLen, and bolts
			' use m_Dia instead of head height. Part type 1 means screw here, matching the
			' dPartLen choice above.
			If m_PartType = 1 Then
				If InStr(str_Renamed, "*") <> 0 Then
					XRet = 0.2598 * CDbl(m_ScrewData.m_BodyDia)
				Else
					XRet = dPartLen - 0.2598 * CDbl(m_ScrewData.m_BodyDia)
				End If
			Else
				If InStr(str_Renamed, "*") <> 0 Then
					XRet = 0.2598 * CDbl(m_BoltData.m_Dia)
				Else
					XRet = dPartLen - 0.2598 * CDbl(m_BoltData.m_Dia)
				End If
			End If
		ElseIf InStr(str_Renamed, "b1") > 0 Then
			' "b1" to "b9" are reached only when no longer code above matched. b1 to b7 weight the
			' term by 6 and b8 and b9 by 7, all around threshold 100.01.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 38 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 38 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b2") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 46 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 46 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b3") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 50 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 50 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b4") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 54 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 54 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b5") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 60 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 60 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b6") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 66 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 66 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b7") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 78 - 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 78 + 6 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b8") > 0 Then
			' "b8" and "b9" restart the base offset at 25 and 31, below that of "b1", while
			' keeping the same split: plain plus "*" equals dPartLen.
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 25 - 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 25 + 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		ElseIf InStr(str_Renamed, "b9") > 0 Then
			If InStr(str_Renamed, "*") > 0 Then
				XRet = dPartLen - 31 - 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			Else
				XRet = 31 + 7 * Sign(dPartLen, 100.01) / (dPartLen - 100.01)
			End If
		End If


		' Returns the value from the one branch taken, or -1 if no code was found.
		InterpretStr = XRet

	End Function
End Module
