' Builds a filtered list of thread designations, each with a diameter and a thread count, from
' global tables that SetDesignationArray loads as either the metric or the English set. Callers
' set Metric and MajorDiameter, then call SetDesignations to copy the matching rows into the
' member arrays. GetDesignation, GetDiameter and GetThreadCount read only those arrays, indexed
' from 1 to Designations. The two lookup-by-designation functions skip the filtered list and
' search the global table.
Imports System.Math
Public Class ThreadingStandards
#Region "Declarations"
	Private m_bMetric As Boolean
	Private m_dMajorDiameter As Double
	Private m_lThreadDesignations As Integer
	Private m_szDesignations() As String
	Private m_dDiameters() As Double
	Private m_dThreadCounts() As Double
#End Region
	''' <summary>
	''' The defaults select the English table with a positive diameter, so SetDesignations filters
	''' the table rather than copying all of it.
	''' </summary>
	Public Sub New()
		m_bMetric = False
		m_dMajorDiameter = 0.25
	End Sub
#Region "Properties"
	Public Property Metric As Boolean
		Get
			Metric = m_bMetric
		End Get
		Set(value As Boolean)
			m_bMetric = value
		End Set
	End Property
	Public Property MajorDiameter As Double
		Get
			MajorDiameter = m_dMajorDiameter
		End Get
		Set(value As Double)
			m_dMajorDiameter = value
		End Set
	End Property
	Public ReadOnly Property Designations As Integer
		Get
			Designations = m_lThreadDesignations
		End Get
	End Property
#End Region
#Region "Public Functions"
	Public Function GetDesignation(ByRef Index As Integer) As String
		' Indexing is 1-based because slot 0 of the member arrays is never filled. An out-of-range
		' index gives an empty string here and 0 from the two numeric getters.
		If Index >= 1 And Index <= m_lThreadDesignations Then
			GetDesignation = m_szDesignations(Index)
		Else
			GetDesignation = String.Empty
		End If
	End Function
	Public Function GetDiameter(ByRef Index As Integer) As Double
		If Index >= 1 And Index <= m_lThreadDesignations Then
			GetDiameter = m_dDiameters(Index)
		End If
	End Function
	Public Function GetThreadCount(ByRef Index As Integer) As Double
		If Index >= 1 And Index <= m_lThreadDesignations Then
			GetThreadCount = m_dThreadCounts(Index)
		End If
	End Function
	''' <summary>
	''' Reloads the global table for the current Metric setting. Returns the value for the first
	''' designation that matches after both sides are trimmed and lowercased, or 0 if none matches.
	''' </summary>
	Public Function GetThreadCountFromDesignation(ByRef Designation As String) As Double
		SetDesignationArray()
		Dim lIndex As Short
		For lIndex = 1 To g_lNumberOfDesignations
			If Trim(LCase(Designation)) = Trim(LCase(g_szDesignations(lIndex))) Then
				GetThreadCountFromDesignation = g_dblThreadCount(lIndex)
				Exit Function
			End If
		Next lIndex
	End Function
	Public Function GetDiameterFromDesignation(Designation As String) As Double
		SetDesignationArray()
		Dim lIndex As Short
		For lIndex = 1 To g_lNumberOfDesignations
			If Trim(LCase(Designation)) = Trim(LCase(g_szDesignations(lIndex))) Then
				GetDiameterFromDesignation = g_dblMajorDiameters(lIndex)
				Exit Function
			End If
		Next lIndex
	End Function
	Public Function SetDesignations() As Integer
		SetDesignationArray()
		m_lThreadDesignations = 0
		' A diameter of zero or less means no filter. CopyTo at offset 0 keeps the table's 1-based
		' positions.
		If m_dMajorDiameter <= 0.0# Then
			m_lThreadDesignations = g_lNumberOfDesignations
			ReDim m_szDesignations(g_szDesignations.Length)
			g_szDesignations.CopyTo(m_szDesignations, 0)
			ReDim m_dDiameters(g_dblMajorDiameters.Length)
			g_dblMajorDiameters.CopyTo(m_dDiameters, 0)
			ReDim m_dThreadCounts(g_dblThreadCount.Length)
			g_dblThreadCount.CopyTo(m_dThreadCounts, 0)
		Else
			Dim lIndex As Short
			For lIndex = 1 To g_lNumberOfDesignations
				' The comparison is exact Double equality, so a diameter of 0.25 selects only rows
				' holding exactly 0.25.
				If g_dblMajorDiameters(lIndex) = m_dMajorDiameter Then
					AddDesignation(g_szDesignations(lIndex), g_dblMajorDiameters(lIndex), g_dblThreadCount(lIndex))
				End If
			Next lIndex
			' If nothing matches, the whole table is used instead, so the list is empty only when
			' the table is.
			If m_lThreadDesignations = 0 Then
				m_lThreadDesignations = g_lNumberOfDesignations
				ReDim m_szDesignations(g_szDesignations.Length)
				g_szDesignations.CopyTo(m_szDesignations, 0)
				ReDim m_dDiameters(g_dblMajorDiameters.Length)
				g_dblMajorDiameters.CopyTo(m_dDiameters, 0)
				ReDim m_dThreadCounts(g_dblThreadCount.Length)
				g_dblThreadCount.CopyTo(m_dThreadCounts, 0)
			End If
		End If
		SetDesignations = m_lThreadDesignations
	End Function
#End Region
#Region "Private Functions"
	Private Sub SetDesignationArray()
		If m_bMetric Then
			SetMetricThreads()
		Else
			SetEnglishThreads()
		End If
	End Sub
	Private Sub AddDesignation(ByRef szDesignation As String, ByRef dDiameter As Double, ByRef dThreadCount As Double)
		' The first add sizes the arrays to two elements so the entry lands at index 1. Later adds
		' grow the arrays by one and keep the earlier entries.
		If m_lThreadDesignations = 0 Then
			ReDim m_szDesignations(1)
			ReDim m_dDiameters(1)
			ReDim m_dThreadCounts(1)
		Else
			ReDim Preserve m_szDesignations(m_lThreadDesignations + 1)
			ReDim Preserve m_dDiameters(m_lThreadDesignations + 1)
			ReDim Preserve m_dThreadCounts(m_lThreadDesignations + 1)
		End If
		m_szDesignations(m_lThreadDesignations + 1) = szDesignation
		m_dDiameters(m_lThreadDesignations + 1) = dDiameter
		m_dThreadCounts(m_lThreadDesignations + 1) = dThreadCount
		m_lThreadDesignations = m_lThreadDesignations + 1
	End Sub
#End Region
End Class
