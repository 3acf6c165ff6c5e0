' Holds the settings and running state of one assembly report: the output file, its open writer,
' display options, the depth limit and the part and path counters.
Option Strict On
Option Explicit On

Class AssemInfo
	Public strAssemblyFile As String
	Public objWriter As System.IO.StreamWriter
	Public bListPartsOnly As Boolean
	Public bLimitTreeDepth As Boolean
	Public lngTreeDepthLimit As Integer
	Public bViewOutput As Boolean
	Public bPrintPartNum As Boolean
	Public lngPartNumber As Integer
	Public bDisplayFullPaths As Boolean
    Public lngPathsPrinted As Integer
    Public bDisplaySubParts As Boolean
    Public bDoFullAnalysis As Boolean
End Class
