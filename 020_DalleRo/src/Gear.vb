Imports System.Runtime.InteropServices
Imports ICAOCommon

<Guid("1AC33BB3-1A44-42D0-B58B-ED95B88C0A5E")>
<ClassInterface(ClassInterfaceType.None)>
<ProgId("DalleRo.Gear")>
Public Class Gear

    '----------------------------------------------------------------------------------------------------------------------------------------
    '------ Subrotina  : Drop
    '------ Função     : Subrotina principal de execução dos cálculos e geração do elemento
    '------ Criação    : 02/12/2009
    '----------------------------------------------------------------------------------------------------------------------------------------
    Public Sub Drop(CShape As Object, X As Integer, Y As Integer)

        ' The flag and a fresh position are set before OnDrop runs, so each drop starts from a
        ' non-editing state.
        bEditingGear = False
        cGearPosition = New ICPosition

        OnDrop(CShape)
        CShape = Nothing
        CleanupObjects()
    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------
    '------ Subrotina  : DblClick
    '------ Função     : Subrotina de captura de duplo clique
    '------ Criação    : 02/12/2009
    '----------------------------------------------------------------------------------------------------------------------------------------
    Public Sub DblClick(CShape As Object, X As Integer, Y As Integer)

        Dim cGear As New SpurGear

        Try
            cGear.DblClick(CShape, X, Y)

        Catch ex As Exception
            ' Any failure is shown as an exclamation message box rather than passed back to the
            ' COM caller, so cleanup below still runs.
            Microsoft.VisualBasic.MsgBox(ex.Message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation)
        End Try
        cGear = Nothing
        CShape = Nothing
        CleanupObjects()
    End Sub

    Public Enum BevelGearTypes
        StraightTeeth
        SkewTeeth
        ZerolTeeth
        SpiralTeeth
        ''' <summary>
        ''' The aliases reuse the tooth values, so StraightBevelGear equals StraightTeeth (0), and
        ''' converting 0 back to a name may give either one.
        ''' </summary>
        StraightBevelGear = StraightTeeth
        SkewBevelGear = SkewTeeth
        ZerolBevelGear = ZerolTeeth
        SpiralBevelGear = SpiralTeeth
    End Enum

    Public Enum HelicalGearTypes
        SingleHelical
        DoubleHelicalConventional
        DoubleHelicalStaggered
        DoubleHelicalContinuous
    End Enum

    Public Enum ToothProfiles
        StraightTeeth
        ArcTeeth
        SplineTeeth
        RatchetTeeth
        HypoidTeeth
        InvoluteTeeth
    End Enum

End Class
