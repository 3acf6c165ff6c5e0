' Holds helpers shared by the GB hot-formed steel forms. GetCurrentBeamType reads the list entry
' at m_CurIndex and matches it against the six strFileName entries. It writes the matching
' BeamType and ShapeType into the form's objStandard and derives the BOM part number from that
' entry into m_BOMpartNo. GetLengths hands out a string copy of m_dLengths, and cmdCancel_Click
' closes both forms.
Option Strict Off
Option Explicit On

Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports ICADApp
Imports ICADSrv
Imports ICADDwg
Imports ICAODraw
Imports ICAOUtilTool
Imports ICAOTables
Imports ICAOCollection
Imports ICAOProperty
Imports FendaLor


Partial Module BeamMod
	
	'Used to store the each beam standard's length information
	
	'Used to store the beam's BOM part number from file name
	
	'Used to store the current selection index
	
	'If it is true, then current standard is the universal angle
	
	'User-defined beam form

	Public Sub GetLengths(ByRef Lens(,) As String)
		' Lens gets the same upper bounds as m_dLengths, and each element is converted to String
		' on assignment under Option Strict Off.
		ReDim Lens(UBound(m_dLengths, 1), UBound(m_dLengths, 2))
		Dim r As Object
		Dim c As Short
		For r = LBound(m_dLengths, 1) To UBound(m_dLengths, 1) Step 1
			For c = LBound(m_dLengths, 2) To UBound(m_dLengths, 2) Step 1
				Lens(r, c) = m_dLengths(r, c)
			Next c
		Next r
		
	End Sub
	
	Public Sub cmdCancel_Click()
		Debug.Print("Entering cmdCancel_Click()")
	
		objHFSForm1.Close()
		objHFSForm2.Close()

		Debug.Print("Exiting cmdCancel_Click()" & vbCr)

	End Sub
	
	Public Function GetBOMPartNoFromFileName(ByVal strFileName As String) As Object
		Dim iPos As Short

		m_BOMpartNo = ""
	
		' Example: "Steel (GB123)" has 13 characters, so InStr gives 7 and iPos becomes 6. Right
		' then yields "GB123)", and Left(…, 5) drops the closing parenthesis, leaving "GB123". The
		' result is stored only in m_BOMpartNo.
		iPos = InStr(strFileName, "(GB")
		iPos = Len(strFileName) - iPos
		
		m_BOMpartNo = Right(strFileName, iPos)
		m_BOMpartNo = Trim(m_BOMpartNo)
		If iPos > 0 Then m_BOMpartNo = Left(m_BOMpartNo, iPos - 1)

	End Function
	
	Public Sub GetCurrentBeamType(ByRef objForm As GBHotFormedSteel1)
		Dim strTemp As String
		
		m_bUnAng = False
		strTemp = objForm.List1.Items.Item(m_CurIndex).ToString
		
		If StrComp(strTemp, strFileName(0), 1) = 0 Then
			objForm.objStandard.BeamType = 1
			objForm.objStandard.ShapeType = 1
			GetBOMPartNoFromFileName(strFileName(0))
		ElseIf StrComp(strTemp, strFileName(1), 1) = 0 Then 
			objForm.objStandard.BeamType = 2
			objForm.objStandard.ShapeType = 1
			GetBOMPartNoFromFileName(strFileName(1))
		ElseIf StrComp(strTemp, strFileName(2), 1) = 0 Then 
			objForm.objStandard.BeamType = 4
			objForm.objStandard.ShapeType = 1
			GetBOMPartNoFromFileName(strFileName(2))
		ElseIf StrComp(strTemp, strFileName(3), 1) = 0 Then
			objForm.objStandard.BeamType = 12
			objForm.objStandard.ShapeType = 1
			GetBOMPartNoFromFileName(strFileName(3))
		ElseIf StrComp(strTemp, strFileName(4), 1) = 0 Then
			objForm.objStandard.BeamType = 12
			objForm.objStandard.ShapeType = 1
			GetBOMPartNoFromFileName(strFileName(4))
			m_bUnAng = True
		ElseIf StrComp(strTemp, strFileName(5), 1) = 0 Then
			objForm.objStandard.BeamType = 11
			objForm.objStandard.ShapeType = 1
			GetBOMPartNoFromFileName(strFileName(5))
		Else
			Debug.Assert(False, "")
			GetBOMPartNoFromFileName("")
		End If

	End Sub
	
End Module
