Option Strict Off
Option Explicit On

Partial Friend Module UIHelper

	' The row of the size table chosen in the second dialog (MySndDlg), one structure per fastener
	' kind, with the fields the builders read.
	Structure BoltRecord
		''' <summary>
		''' Grid columns never fill m_SpecName, because SetRecord skips String fields. It takes the
		''' first dialog's list text only in create mode; otherwise it keeps its earlier value.
		''' </summary>
		Dim m_SpecName As String
		''' <summary>
		''' SetRecord fills each field named "m_" plus a column header. Renaming a field therefore
		''' drops its column silently. ClickOK divides m_Dia by MM_PER_INCH, so 10 mm gives about
		''' 0.394 inch.
		''' </summary>
		Dim m_Dia As Double
		Dim m_DiaFst As Double
		Dim m_DiaMid As Double
		Dim m_DiaEnd As Double
		Dim m_LenFst As Double
		Dim m_LenEnd As Double
		''' <summary>
		''' The length column, headed "L", is written here.
		''' </summary>
		Dim m_TotlLen As Double
		Dim m_HeadDia As Double
		Dim m_HeadHeight As Double
		''' <summary>
		''' Integer fields take the grid's Double through Convert.ChangeType, which rounds half to
		''' even, so 2.5 gives 2.
		''' </summary>
		Dim m_HeadType As Integer
		Dim m_HoleDia As Double
		Dim m_HoleLen As Double
		Dim m_ChamferAngle1 As Double
		Dim m_ChamferLen1 As Double
		Dim m_ChamferLen2 As Double
		Dim m_ChamferLen3 As Double
		Dim m_Flag1 As Integer
		Dim m_Flag2 As Integer
		Dim m_Flag3 As Integer
	End Structure

	Structure ScrewRecord
		Dim m_SpecName As String
		Dim m_Dia As Double
		Dim m_DiaFst As Double
		Dim m_DiaMid As Double
		Dim m_DiaEnd As Double
		Dim m_LenFst As Double
		Dim m_LenEnd As Double
		Dim m_TotlLen As Double
		Dim m_HeadDia As Double
		Dim m_HeadHeight As Double
		Dim m_HeadType As Integer
		Dim m_HoleDia As Double
		Dim m_HoleLen As Double
		Dim m_ChamferAngle1 As Double
		Dim m_ChamferLen1 As Double
		Dim m_ChamferLen2 As Double
		Dim m_ChamferLen3 As Double
		Dim m_Flag1 As Integer
		Dim m_Flag2 As Integer
		Dim m_Flag3 As Integer
		''' <summary>
		''' ClickOK uses this as the body diameter only when it is above zero; otherwise it uses
		''' m_Dia.
		''' </summary>
		Dim m_BodyDia As Double
		Dim m_BodyType As Integer
		Dim m_SlotDepth As Double
		Dim m_SlotLength As Double
		Dim m_SlotWidth As Double
	End Structure

	Structure NutRecord
		Dim m_SpecName As String
		Dim m_A As Double
		Dim m_DiaOfNut As Double
		Dim m_H As Double
		Dim m_Height As Double
		Dim m_N As Double
		Dim m_S As Double
		Dim m_W As Double
	End Structure

	''' <summary>
	''' When a bolt adds a washer, SetBoltWasherData resets this record and refills it from the row
	''' matching the bolt's size. If no row matches, the fields stay zero.
	''' </summary>
	Structure WasherRecord
		Dim m_SpecName As String
		Dim m_B As Double
		Dim m_D As Double
		Dim m_H As Double
		Dim m_L As Double
		Dim m_M As Double
		Dim m_R As Double
		Dim m_S As Double
		Dim m_d1 As Double
		Dim m_d2 As Double
	End Structure

	Structure RingRecord
		Dim m_SpecName As String
		Dim m_A As Double
		Dim m_B As Double
		Dim m_B1 As Double
		''' <summary>
		''' GetField matches case, so columns D and d1 fill separate fields. ClickOK takes m_D as
		''' the housing diameter and m_d1 as the shaft diameter.
		''' </summary>
		Dim m_D As Double
		Dim m_Flag As Integer
		Dim m_H As Double
		Dim m_L As Double
		Dim m_M As Double
		Dim m_R As Double
		Dim m_c As Double
		Dim m_d1 As Double
		Dim m_d2 As Double
		Dim m_d3 As Double
		Dim m_r1 As Double
	End Structure

	''' <summary>
	''' SetRecord starts from the existing record, so fields missing from a new table keep the
	''' previous row's values.
	''' </summary>
	Public m_BoltData As BoltRecord
	Public m_ScrewData As ScrewRecord
	Public m_NutData As NutRecord
	Public m_WasherData As WasherRecord
	Public m_RingData As RingRecord
	' The thread size text of the fastener being built or edited ("M10x2").
	Public m_CurFasterThreadSizeInfo As String

	' The fastener data the dialog edits; OriginalBoltData keeps the bolt as it was before an edit.
	Public CurrentBoltData As BoltData
	Public OriginalBoltData As BoltData
	Public CurrentScrewData As ScrewData
	Public CurrentNutData As NutData
	Public CurrentWasherData As WasherData
	Public CurrentRingData As RingData
	Public CurrentPinData As PinData

End Module
