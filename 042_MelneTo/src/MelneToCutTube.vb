' Splits a pipe part that was dropped onto in the scene into two pieces at a picked point, and can
' place a tee, a pair of flanges or a library element in the gap. OnDragDropCutTube is the entry
' point: it resolves the host application, checks the license, checks that the hit part is a pipe,
' reads its diameter, length, thickness and axis end points, projects the pick onto the axis, and
' opens a dialog that is handed this instance. The UpdatePreview, UpdateTee, UpdateFlange and
' UpdateLibraryElement methods each place one kind of insert at the position from GetPosition and
' delete the other kinds. ApplyCut or ApplyCutForLibraryElement then turns two copies of the pipe
' into the two pieces, removes the original and the preview, and can join the pieces by attach
' points. Axis points, the cut point and the four MelneToActions holders are shared state that the
' drop must fill before any other public method runs.
Imports System.Runtime.InteropServices
Imports IPROMain.IPROLic
Imports ICAOCommon
Imports CX_ICAOCommon.ICSettings
Imports PIPEDataBase
Imports interop
Imports interop.ValvaVik
Imports DordaTra

''' <summary>
''' Classe che gestisce l'operazione di taglio di un tubo con inserimento di piastra, tee, ecc...
''' </summary>
<Guid("D8261DC3-E4C4-40A3-A8F4-355A4B4AA856"), ClassInterface(ClassInterfaceType.None), ProgId("MelneTo.MelneToCutTube")> _
Public Class MelneToCutTube
    ''' <summary>
    ''' Host application object taken from the drag-drop hook; its hwnd parents the dialog.
    ''' </summary>
    Private m_objICApp As Object
    ''' <summary>
    ''' Page object used to convert elements to shapes, as the parent of the preview shape history,
    ''' and for the final page update.
    ''' </summary>
    Private m_objPage As Object
    ''' <summary>
    ''' Base application interface; it is also cast to IZMathUtility for points and rotation
    ''' matrices, and it supplies ActiveDoc.
    ''' </summary>
    Private m_cIZBase As IZBaseApp

    ''' <summary>
    ''' Shape of the dropped pipe part; its instanceshape holds the pipe variables and parameters.
    ''' It is set to Nothing after a cut, so the Update and Apply methods need a new drop before
    ''' they run again.
    ''' </summary>
    Private m_objTShapeSelTube As Object
    ''' <summary>
    ''' Scene element of the same pipe; it is the source of the two copies, the unit context, and
    ''' the parent assembly that every preview is added to.
    ''' </summary>
    Private m_cIZSelTubeElm As IZElement

    ''' <summary>
    ''' The D, L and T parameters of the pipe. The length sets the axis end in GetFinalPoints, and
    ''' the diameter sets the preview disc size, the pick projection and the reconnect search
    ''' radius.
    ''' </summary>
    Private m_dblTubeDiam As Double = 0.0
    Private m_dblTubeLen As Double = 0.0
    Private m_dblThickness As Double = 0.0
    ''' <summary>
    ''' Axis end points in page units: start is the shape origin and end is length L along the
    ''' shape's Z. m_cPtDir is the unit vector from start to end.
    ''' </summary>
    Private m_cPtStart As ICVector4d
    Private m_cPtEnd As ICVector4d
    Private m_cPtDir As ICVector4d

    ''' <summary>
    ''' Cut point on the axis in page units. It is first set from the pick, then reset from
    ''' GetPosition when a cut is applied.
    ''' </summary>
    Private m_cPtSelelected As ICVector4d
    ''' <summary>
    ''' Values read from entries 3, 14 and 18 of the pipe's first variable component, exposed
    ''' read-only below.
    ''' </summary>
    Private m_strNorma As String
    Private m_strMainKey As String
    Private m_strSubKey As String

    ''' <summary>
    ''' Thin blue disc shown at the cut position when no insert is chosen.
    ''' </summary>
    Private m_cIZPreviewElm As IZElement

    ''' <summary>
    ''' One holder each for the tee, the two flanges and the user library element. All four are
    ''' created anew on every valid drop, so the Update methods depend on a prior drop.
    ''' </summary>
    Private m_cLibTee As MelneToActions
    Private m_cLibFlange1 As MelneToActions
    Private m_cLibFlange2 As MelneToActions
    Private m_cLibUser As MelneToActions
    ''' <summary>
    ''' Type last imported for the tee and for the flanges. A call with a different type replaces
    ''' the imported elements.
    ''' </summary>
    Private m_iTeeType As Integer
    Private m_iFlangeType As Integer
    ''' <summary>
    ''' File and link mode of the current library element. UpdateLibraryElement calls ReplaceElement
    ''' only when one of them changes.
    ''' </summary>
    Private m_strLibraryFileName As String

    Private m_bLibElementLinked As Boolean
    ''' <summary>
    ''' Toggled by ReverseLibraryElement. It decides which pipe piece gives up the element's length
    ''' and which connectors are paired.
    ''' </summary>
    Private m_bLibElmReversed As Boolean

#Region "Properties"

    ''' <summary>
    ''' The holders and keys are read-only views of the state filled by OnDragDropCutTube; they are
    ''' Nothing or empty until a valid pipe has been dropped.
    ''' </summary>
    Public ReadOnly Property LibraryUser() As MelneToActions
        Get
            Return m_cLibUser
        End Get
    End Property

    Public ReadOnly Property LibraryTee() As MelneToActions
        Get
            Return m_cLibTee
        End Get
    End Property

    Public ReadOnly Property LibraryFlange1() As MelneToActions
        Get
            Return m_cLibFlange1
        End Get
    End Property

    Public ReadOnly Property LibraryFlange2() As MelneToActions
        Get
            Return m_cLibFlange2
        End Get
    End Property

    Public ReadOnly Property PreviewElement() As IZElement
        Get
            Return m_cIZPreviewElm
        End Get
    End Property

    Public ReadOnly Property ICApplication() As Object
        Get
            Return m_objICApp
        End Get
    End Property

    Public ReadOnly Property ICBaseApp() As IZBaseApp
        Get
            Return m_cIZBase
        End Get
    End Property

    Public ReadOnly Property TubeNormative() As String
        Get
            Return m_strNorma
        End Get
    End Property

    Public ReadOnly Property MainKey() As String
        Get
            Return m_strMainKey
        End Get
    End Property

    Public ReadOnly Property SubKey() As String
        Get
            Return m_strSubKey
        End Get
    End Property

#End Region

    ''' <summary>
    ''' pDragDropHook is late bound and must expose application, page, HitElement and
    ''' GetFastenerParent. The Show call near the end does not wait for the dialog, so this method
    ''' returns while the dialog is open.
    ''' </summary>
    Public Sub OnDragDropCutTube(ByVal pDragDropHook As Object)

        m_objICApp = pDragDropHook.application
        m_objPage = pDragDropHook.page
        ' The first application property is tried first; failures are ignored so that the second
        ' property can act as a fallback.
        Try
            Me.m_cIZBase = m_objICApp.ZIronCADApp
        Catch ex As Exception

        End Try

        Try
            ' Used only when the first property failed or gave Nothing; if both fail, m_cIZBase
            ' stays Nothing.
            If Me.m_cIZBase Is Nothing Then Me.m_cIZBase = m_objICApp.ZInovateApp
        Catch ex As Exception

        End Try

        'controllo che ci sia la licenza inserita
        If Not VerifyLicense() Then Exit Sub

        ' This line runs only after the license check passes. The pipe is cleared so that a drop
        ' that hits nothing leaves no element from an earlier drop.
        m_cIZSelTubeElm = Nothing

        If Not pDragDropHook.HitElement Is Nothing Then

            ' GetFastenerParent fills this 16-value array row by row. Any exception from the call
            ' is ignored and the array is used as it stands.
            Dim dMatrix(15) As Double
            Dim cIZMatrix As New ICMatrix4d
            Try
                Dim objParent As Object = pDragDropHook.GetFastenerParent(dMatrix)
            Catch ex As Exception

            End Try
            ' Turns the array into a 4x4 matrix whose translation row is converted to system
            ' length units.
            cIZMatrix = GetMatrix4dFromArray(dMatrix, pDragDropHook.Page)

            ' The hit point in page units, moved by the fastener-parent matrix.
            Dim vX As Double = pDragDropHook.HitElement.PickPointX, vY As Double = pDragDropHook.HitElement.PickPointY, vZ As Double = pDragDropHook.HitElement.PickPointZ
            Dim cPosPoint As New ICVector4d

            cPosPoint.SetPosition(vX, vY, vZ)
            cPosPoint = cIZMatrix.MultiplyByPoint(cPosPoint)

            ' part(True) gives the shape of the hit part, which is then converted to the scene
            ' element used by the IZ API.
            m_objTShapeSelTube = pDragDropHook.HitElement.part(True)
            m_cIZSelTubeElm = Utils.XFormTShapeToIZElement(m_cIZBase.ActiveDoc, m_objTShapeSelTube)

            Debug.Print("SelectedPoint " & cPosPoint.X & "   " & cPosPoint.Y & "   " & cPosPoint.Z)

            ' A drop onto anything that is not a valid pipe returns with no dialog and no state
            ' other than the cleared pipe element.
            If IsValidTube(m_objTShapeSelTube.instanceshape) Then


                Dim iMath As IZMathUtility
                iMath = m_cIZBase
                Dim cIZMathPoint As IZMathPoint = iMath.CreateMathPoint(Nothing)

                Dim cUnits As New IPROUnits(m_cIZSelTubeElm)

                ' IZ math points work in system length units, so the pick is converted before it
                ' is transformed.
                cIZMathPoint.X = cUnits.ConvertUnits(Nothing, cPosPoint.X, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cIZMathPoint.Y = cUnits.ConvertUnits(Nothing, cPosPoint.Y, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cIZMathPoint.Z = cUnits.ConvertUnits(Nothing, cPosPoint.Z, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)

                'calcolo il posizionamento del nodo con tutti gli oggetti che sono raggruppati
                Dim cIZObjHierarchy(0) As IZElement
                ' Builds the ancestor chain: index 0 is the pipe's direct parent, and later
                ' indices climb toward the root. The loop ends when GetParent returns Nothing or
                ' throws.
                Dim cIZParent As IZElement = m_cIZSelTubeElm.GetParent()
                cIZObjHierarchy(0) = cIZParent
                Do
                    Try
                        cIZParent = cIZParent.GetParent()
                    Catch ex As Exception
                        cIZParent = Nothing
                    End Try
                    If Not cIZParent Is Nothing Then
                        Array.Resize(cIZObjHierarchy, cIZObjHierarchy.Length + 1)
                        cIZObjHierarchy(cIZObjHierarchy.Length - 1) = cIZParent
                    End If
                Loop Until cIZParent Is Nothing

                Dim I As Integer
                ' Walks from the root down to the direct parent and applies the inverse of each
                ' transform-to-parent. This carries the point from global coordinates into the
                ' frame of the pipe's direct parent.
                For I = cIZObjHierarchy.Length - 1 To 0 Step -1
                    Dim cIZElm As IZElement = cIZObjHierarchy(I)
                    Dim cIZSceneElm As IZSceneElement = cIZElm
                    Dim cTrasfMatrix As ZMathMatrix = cIZSceneElm.GetTransformToParent()
                    cTrasfMatrix.Invert()
                    cIZMathPoint.TransformBy(cTrasfMatrix)
                Next

                ' Back to page units, to match the ICVector4d points used below.
                cPosPoint.X = cUnits.ConvertUnits(Nothing, cIZMathPoint.X, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                cPosPoint.Y = cUnits.ConvertUnits(Nothing, cIZMathPoint.Y, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
                cPosPoint.Z = cUnits.ConvertUnits(Nothing, cIZMathPoint.Z, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)

                ' New holders drop any references to inserts from an earlier drop.
                m_cLibTee = New MelneToActions(m_cIZBase)
                m_cLibFlange1 = New MelneToActions(m_cIZBase)
                m_cLibFlange2 = New MelneToActions(m_cIZBase)
                m_cLibUser = New MelneToActions(m_cIZBase)

                'rileggo le chiavi perchè possono essere state cambiate nella fase di modifica
                m_strNorma = GetTubeNormative(m_objTShapeSelTube.instanceshape)
                ' The keys are fetched before the dialog opens, so its display reflects the pipe
                ' as dropped.
                m_strMainKey = GetMainKey(m_objTShapeSelTube.instanceshape)
                m_strSubKey = GetSubKey(m_objTShapeSelTube.instanceshape)

                ' The length must be read before GetFinalPoints, which uses m_dblTubeLen for the
                ' end point.
                ParamUtils.GetParamInShape(m_objTShapeSelTube.instanceshape, "D", m_dblTubeDiam, "", False)
                ParamUtils.GetParamInShape(m_objTShapeSelTube.instanceshape, "L", m_dblTubeLen, "", False)
                ParamUtils.GetParamInShape(m_objTShapeSelTube.instanceshape, "T", m_dblThickness, "", False)

                m_cPtStart = New ICVector4d
                m_cPtEnd = New ICVector4d
                m_cPtDir = New ICVector4d
                GetFinalPoints(m_objTShapeSelTube.instanceshape, m_cPtStart, m_cPtEnd)

                ' The arguments interleave start and end for each axis. Normalizing makes every
                ' MoveAlongVector distance below a true length along the pipe.
                m_cPtDir.SetPositionFromPoints(m_cPtStart.X, m_cPtEnd.X, m_cPtStart.Y, m_cPtEnd.Y, m_cPtStart.Z, m_cPtEnd.Z)
                m_cPtDir.Normalize()

                ' Projects the picked surface point onto the axis; see CalcIntersection.
                m_cPtSelelected = CalcIntersection(cPosPoint)

                Debug.Print("Start " & m_cPtStart.X & "   " & m_cPtStart.Y & "   " & m_cPtStart.Z)
                Debug.Print("End " & m_cPtEnd.X & "   " & m_cPtEnd.Y & "   " & m_cPtEnd.Z)
                Debug.Print("Posizione Scelta " & m_cPtSelelected.X & "   " & m_cPtSelelected.Y & "   " & m_cPtSelelected.Z)

                ' The dialog is shown modeless and owned by the host window. It receives this
                ' instance through IPROActions.
                Dim cDlg As New dlgCutTube()
                Dim iHWD As Integer = m_objICApp.hwnd
                Dim win As New Win32HWNDWrapper(iHWD)
                cDlg.IPROActions = Me
                cDlg.Show(win)

            End If

        End If

    End Sub


    Public Sub ApplyCut(ByVal dblCut As Double, ByVal dblFlangeTh As Double, ByVal bApplyAttachments As Boolean)

        'Arrotondo l'eventuale punto selezionato sulla generatrice del tubo
        Dim cIZMtx As IZMathMatrix = GetPosition()

        ' The cut point comes from GetPosition, which is the placed insert or preview if there is
        ' one. Moving that element therefore moves the cut.
        Dim dXTrasl As Double
        Dim dYTrasl As Double
        Dim dZTrasl As Double
        ' The translation is in system length units and is converted to page units to match the
        ' axis points.
        cIZMtx.GetTranslation(dXTrasl, dYTrasl, dZTrasl)

        Dim cUnits As New IPROUnits(m_cIZSelTubeElm)
        m_cPtSelelected.X = cUnits.ConvertUnits(Nothing, dXTrasl, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
        m_cPtSelelected.Y = cUnits.ConvertUnits(Nothing, dYTrasl, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
        m_cPtSelelected.Z = cUnits.ConvertUnits(Nothing, dZTrasl, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)

        Dim cIZCopyPos As New ZMathMatrix
        Dim cIZSceneElm As IZSceneElement = m_cIZSelTubeElm
        ' Two copies of the pipe: index 0 becomes the piece from start to the gap, and index 1 the
        ' piece from the gap to the end.
        Dim cIZElmNew As Array = cIZSceneElm.CreateCopies(2, cIZCopyPos)

        'primo spezzone
        Dim cVecCutShape As Object = Utils.XformIZElementToTShape(m_objPage, cIZElmNew(0))
        ' Length of the first piece before the gap is taken off.
        Dim dLengthNew As Double = Utils.CalcPointDistance(m_cPtStart, m_cPtSelelected)

        ' The size box height is the pipe length, so setting it and updating resizes the piece.
        Dim cSizeBox As Object = cVecCutShape.instanceshape.Components(EyeShapeComponentTypes.triSizeBox).Item(1)

        ' With a tee, the first piece ends at the cut point and the whole gap follows it;
        ' otherwise the gap is centred on the cut point. Example: cut 500 from start, dblCut 40.
        ' With a tee the first piece is 500; without one it is 480.
        If Not m_cLibTee.Element Is Nothing Then
            cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew
        Else
            ' When dblCut is zero or negative, the first piece keeps the full distance to the cut
            ' point.
            If dblCut > 0.0 Then
                cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew - (dblCut / 2)
            Else
                cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew
            End If
        End If

        cVecCutShape.instanceshape.update()

        'secondo spezzone
        Dim dLengthNew2 As Double
        If Not m_cLibTee.Element Is Nothing Then
            ' Example with L 1000, cut at 500 and dblCut 40. With a tee the second piece is
            ' 1000−500−40 = 460; without one it is 500−20 = 480, so it still ends at 1000.
            dLengthNew2 = Utils.CalcPointDistance(m_cPtEnd, m_cPtSelelected) - dblCut
        Else
            dLengthNew2 = Utils.CalcPointDistance(m_cPtEnd, m_cPtSelelected) - (dblCut / 2)
        End If
        ' Recomputes the axis from the original shape, which has not yet been removed, so
        ' cPtStart2 is measured from the original start.
        GetFinalPoints(m_objTShapeSelTube.instanceshape, m_cPtStart, m_cPtEnd)
        m_cPtDir.SetPositionFromPoints(m_cPtStart.X, m_cPtEnd.X, m_cPtStart.Y, m_cPtEnd.Y, m_cPtStart.Z, m_cPtEnd.Z)
        m_cPtDir.Normalize()

        Dim cPtStart2 As New ICVector4d
        cPtStart2.Copy(m_cPtStart)
        If Not m_cLibTee.Element Is Nothing Then
            ' Start of the second piece. In the example, 540 with a tee and 520 without one.
            cPtStart2.MoveAlongVector(m_cPtDir, dLengthNew + dblCut)
        Else
            cPtStart2.MoveAlongVector(m_cPtDir, dLengthNew + (dblCut / 2))
        End If
        Dim cVecCutShape2 As Object = Utils.XformIZElementToTShape(m_objPage, cIZElmNew(1))

        cSizeBox = cVecCutShape2.instanceshape.Components(EyeShapeComponentTypes.triSizeBox).Item(1)
        cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew2

        cVecCutShape2.instanceshape.update()
        ' The size box is updated before the move, so the piece is positioned at its new length.
        Utils.SetShapePosition(cVecCutShape2.instanceshape, cPtStart2.X, cPtStart2.Y, cPtStart2.Z)

        ' The preview and the original pipe are removed. Both pipe fields are cleared, so another
        ' cut needs a new drop.
        If Not m_cIZPreviewElm Is Nothing Then
            m_cIZPreviewElm.RemoveEx()
            m_cIZPreviewElm = Nothing
        End If
        m_cIZSelTubeElm.Remove()
        m_objTShapeSelTube = Nothing
        m_cIZSelTubeElm = Nothing

        ' Half of the gap left over after two flange thicknesses. Example: dblCut 40 and thickness
        ' 10 give (40−20)/2 = 10; flange 1 moves +10 along the axis and flange 2 moves −10. When
        ' dblCut is at most twice the thickness, the flanges stay where they were placed.
        Dim dSemiThick As Double = (dblCut - dblFlangeTh * 2) / 2
        If dSemiThick > 0 Then
            If Not m_cLibFlange1.Shape Is Nothing Then
                Dim cVecFlange As New ICVector4d
                cVecFlange.Copy(m_cPtSelelected)
                cVecFlange.MoveAlongVector(m_cPtDir, dSemiThick)
                Utils.SetShapePosition(m_cLibFlange1.Shape, cVecFlange.X, cVecFlange.Y, cVecFlange.Z)
            End If
            If Not m_cLibFlange2.Shape Is Nothing Then
                Dim cVecFlange As New ICVector4d
                cVecFlange.Copy(m_cPtSelelected)
                cVecFlange.MoveAlongVector(m_cPtDir, -dSemiThick)
                Utils.SetShapePosition(m_cLibFlange2.Shape, cVecFlange.X, cVecFlange.Y, cVecFlange.Z)
            End If
        End If

        If bApplyAttachments Then


            'Aggiorno gli attach delle flange
            If Not m_cLibFlange1.Element Is Nothing Then

                ' Only flange 1 is tested because UpdateFlange always imports the pair together.
                ' Flange 2 point 1 is joined to the end of piece 0, and flange 1 point 1 to the
                ' start of piece 1.
                Utils.ConnectAttachPoints(m_cLibFlange2.Element, cIZElmNew(0), 1, 1)
                Utils.ConnectAttachPoints(m_cLibFlange1.Element, cIZElmNew(1), 1, 0)
            End If

            'aggiorno gli attach dei tee
            If Not m_cLibTee.Element Is Nothing Then
                ' Tee point 0 is joined to the end of piece 0, and tee point 1 to the start of
                ' piece 1.
                Utils.ConnectAttachPoints(m_cLibTee.Element, cIZElmNew(0), 0, 1)
                Utils.ConnectAttachPoints(m_cLibTee.Element, cIZElmNew(1), 1, 0)
            End If


            'riconnessioni elementi nodo
            'reconnect
            'ritrovo il punto sul diametro del tubo
            Dim dTubeDiamPage As Double = cUnits.ConvertUnits(Nothing, m_dblTubeDiam / 2, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
            ' The pipe radius is converted page to system units and widened by 1.5: D 100 gives a
            ' radius of 50 and a search radius of 75. Piece 0 searches from its start connector
            ' and piece 1 from its end connector, so the outer ends rejoin whatever lies there.
            ReconnectElement(cIZElmNew(0), dTubeDiamPage * 1.5, 0, False)
            ReconnectElement(cIZElmNew(1), dTubeDiamPage * 1.5, 1, True)

        End If

        ' Redraws the page after all shape edits and moves.
        m_objPage.update()

    End Sub

    ''' <summary>
    ''' Same splitting as ApplyCut, but the gap equals the distance between the library element's
    ''' P_N0 and P_N1 connectors. Nothing happens when no library element is placed.
    ''' </summary>
    Public Sub ApplyCutForLibraryElement(ByVal bApplyAttachments As Boolean)

        If Not m_cLibUser.Element Is Nothing Then

            'Arrotondo l'eventuale punto selezionato sulla generatrice del tubo
            Dim cIZMtx As IZMathMatrix = GetPosition()

            Dim dXTrasl As Double
            Dim dYTrasl As Double
            Dim dZTrasl As Double
            cIZMtx.GetTranslation(dXTrasl, dYTrasl, dZTrasl)

            Dim cUnits As New IPROUnits(m_cIZSelTubeElm)
            m_cPtSelelected.X = cUnits.ConvertUnits(Nothing, dXTrasl, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            m_cPtSelelected.Y = cUnits.ConvertUnits(Nothing, dYTrasl, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)
            m_cPtSelelected.Z = cUnits.ConvertUnits(Nothing, dZTrasl, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)

            Dim dTh As Double
            Dim bHasPvInfoOffset As Boolean = False
            ' The connector distance is 0 when either named connector is missing, and the cut then
            ' leaves no gap.
            Dim dOldValue As Double = GetDistanceOfAttachPoints(m_cLibUser.Element)
            dTh = cUnits.ConvertUnits(Nothing, dOldValue, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS, IPROUnits.ICUnit.UNIT_PAGEUNITS)

            Dim cIZCopyPos As New ZMathMatrix
            Dim cIZSceneElm As IZSceneElement = m_cIZSelTubeElm
            Dim cIZElmNew As Array = cIZSceneElm.CreateCopies(2, cIZCopyPos)

            'primo spezzone
            Dim cVecCutShape As Object = Utils.XformIZElementToTShape(m_objPage, cIZElmNew(0))
            Dim dLengthNew As Double = Utils.CalcPointDistance(m_cPtStart, m_cPtSelelected)

            Dim cSizeBox As Object = cVecCutShape.instanceshape.Components(EyeShapeComponentTypes.triSizeBox).Item(1)

            ' Not reversed: the first piece ends at the cut point and the second starts dTh later.
            ' Reversed: the first piece gives up dTh and the second starts at the cut point.
            ' Example: L 1000, cut at 500, dTh 80. Not reversed gives 500, then 420 starting at
            ' 580; reversed gives 420, then 500 starting at 500.
            If m_bLibElmReversed Then
                cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew - dTh
            Else
                cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew
            End If

            cVecCutShape.instanceshape.update()

            'secondo spezzone
            Dim dLengthNew2 As Double
            dLengthNew2 = Utils.CalcPointDistance(m_cPtEnd, m_cPtSelelected) - dTh

            ' When reversed, the second piece keeps the full distance to the end.
            If m_bLibElmReversed Then
                dLengthNew2 = Utils.CalcPointDistance(m_cPtEnd, m_cPtSelelected)
            End If

            ' Recomputed from the original shape, as in ApplyCut, before cPtStart2 is placed.
            GetFinalPoints(m_objTShapeSelTube.instanceshape, m_cPtStart, m_cPtEnd)
            m_cPtDir.SetPositionFromPoints(m_cPtStart.X, m_cPtEnd.X, m_cPtStart.Y, m_cPtEnd.Y, m_cPtStart.Z, m_cPtEnd.Z)
            m_cPtDir.Normalize()

            Dim cPtStart2 As New ICVector4d
            cPtStart2.Copy(m_cPtStart)
            If Not m_bLibElmReversed Then
                cPtStart2.MoveAlongVector(m_cPtDir, dLengthNew + dTh)
            Else
                cPtStart2.MoveAlongVector(m_cPtDir, dLengthNew)
            End If
            Dim cVecCutShape2 As Object = Utils.XformIZElementToTShape(m_objPage, cIZElmNew(1))

            cSizeBox = cVecCutShape2.instanceshape.Components(EyeShapeComponentTypes.triSizeBox).Item(1)
            cSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = dLengthNew2

            cVecCutShape2.instanceshape.update()
            Utils.SetShapePosition(cVecCutShape2.instanceshape, cPtStart2.X, cPtStart2.Y, cPtStart2.Z)

            If Not m_cIZPreviewElm Is Nothing Then
                m_cIZPreviewElm.RemoveEx()
                m_cIZPreviewElm = Nothing
            End If
            m_cIZSelTubeElm.Remove()
            m_objTShapeSelTube = Nothing
            m_cIZSelTubeElm = Nothing


            If bApplyAttachments Then

                'aggiorno gli attach 
                If Not m_bLibElmReversed Then
                    ' The connector pairing follows the element's orientation: point 0 faces piece
                    ' 0 when the element is not reversed and piece 1 when it is.
                    Utils.ConnectAttachPoints(m_cLibUser.Element, cIZElmNew(0), 0, 1)
                    Utils.ConnectAttachPoints(m_cLibUser.Element, cIZElmNew(1), 1, 0)
                Else
                    Utils.ConnectAttachPoints(m_cLibUser.Element, cIZElmNew(0), 1, 1)
                    Utils.ConnectAttachPoints(m_cLibUser.Element, cIZElmNew(1), 0, 0)
                End If

                'riconnessioni elementi nodo
                'reconnect
                'ritrovo il punto sul diametro del tubo
                Dim dTubeDiamPage As Double = cUnits.ConvertUnits(Nothing, m_dblTubeDiam / 2, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                ' Same outer-end reconnection and 1.5 × radius search as ApplyCut.
                ReconnectElement(cIZElmNew(0), dTubeDiamPage * 1.5, 0, False)
                ReconnectElement(cIZElmNew(1), dTubeDiamPage * 1.5, 1, True)

            End If

            m_objPage.update()

        End If

    End Sub


    ''' <summary>
    ''' Each kind is deleted in its own Try, so a failure on one does not stop the others.
    ''' </summary>
    Public Sub RemoveAllPreview()
        Try
            If Not m_cLibTee.Element Is Nothing Then
                m_cLibTee.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        Try
            ' The flanges are deleted as a pair whenever flange 1 exists.
            If Not m_cLibFlange1.Element Is Nothing Then
                m_cLibFlange1.DeleteElement()
                m_cLibFlange2.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        Try
            If Not m_cIZPreviewElm Is Nothing Then
                m_cIZPreviewElm.RemoveEx()
                m_cIZPreviewElm = Nothing
            End If
        Catch ex As Exception

        End Try

        Try
            If Not m_cLibUser.Element Is Nothing Then
                m_cLibUser.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        ' Val reads the leading number of ApiVersion, and a non-numeric value gives 0. At 21 or
        ' above the triball of the active document is switched off; below that, ResetInteractor is
        ' used.
        If Val(m_cIZBase.ApiVersion) >= 21 Then
            Dim cDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc
            cDoc.ActivateTriball(False)
        Else
            ResetInteractor()
        End If
    End Sub


    ''' <summary>
    ''' The position is taken before the inserts are deleted, so the disc appears where the last
    ''' insert was.
    ''' </summary>
    Public Sub UpdatePreview()

        Dim cIZMtx As IZMathMatrix = GetPosition()

        'cancello le eventuali matrici
        Try
            ' Errors while deleting are ignored so that the preview is still shown.
            If Not m_cLibTee.Element Is Nothing Then
                m_cLibTee.DeleteElement()
            End If
            If Not m_cLibFlange1.Element Is Nothing Then
                m_cLibFlange1.DeleteElement()
                m_cLibFlange2.DeleteElement()
            End If
            If Not m_cLibUser.Element Is Nothing Then
                m_cLibUser.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        ' The disc is created once and then reused on later calls. The creator swallows errors, so
        ' the element may still be Nothing after this call.
        If m_cIZPreviewElm Is Nothing Then
            CreatePreviewCutElement()
        End If

        Dim cIZSceneElm As IZSceneElement
        cIZSceneElm = m_cIZPreviewElm
        cIZSceneElm.SetTransformToParent(cIZMtx)

        Dim xT As Double
        Dim yT As Double
        Dim zT As Double
        cIZMtx.GetTranslation(xT, yT, zT)
        Debug.Print("Posizione  " & xT * 1000 & "   " & yT * 1000 & "   " & zT * 1000)

        Dim objDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc

        ' The selection is replaced by the preview alone before the redraw.
        Dim cIZSelMgr As ValvaVik.IZSelectionMgr = objDoc.SelectionMgr
        cIZSelMgr.RemoveAllFromSelection()
        Call cIZSelMgr.AddElementToSelection(m_cIZPreviewElm)
        objDoc.Redraw()

    End Sub

    ''' <summary>
    ''' The position is captured before any element is deleted, so the tee takes over the position
    ''' of the preview or of an earlier insert.
    ''' </summary>
    Public Sub UpdateTee(ByVal iType As Integer)

        Dim cIZMtx As IZMathMatrix = GetPosition()

        ' On the first call the tee is imported and its type stored, so the type-change test below
        ' is false.
        If m_cLibTee.Element Is Nothing Then
            m_cLibTee.ImportTeeElement(m_objTShapeSelTube.instanceshape, iType)
            m_iTeeType = iType
        End If

        ' A change of type discards the current tee and imports the new one.
        If iType <> m_iTeeType Then
            m_cLibTee.DeleteElement()
            m_cLibTee.ImportTeeElement(m_objTShapeSelTube.instanceshape, iType)
            m_iTeeType = iType
        End If

        Try
            ' The other kinds are cleared so that only the tee shows.
            If Not m_cIZPreviewElm Is Nothing Then
                m_cIZPreviewElm.RemoveEx()
                m_cIZPreviewElm = Nothing
            End If
            'cancello le eventuali matrici
            If Not m_cLibFlange1.Element Is Nothing Then
                m_cLibFlange1.DeleteElement()
                m_cLibFlange2.DeleteElement()
            End If
            If Not m_cLibUser.Element Is Nothing Then
                m_cLibUser.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        If Not m_cLibTee.Element Is Nothing Then


            ' The tee joins the pipe's parent only when that parent is an assembly; otherwise it
            ' stays wherever the import put it.
            Dim cIZParent As IZElement = m_cIZSelTubeElm.GetParent()
            If cIZParent.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cIZAssembly As IZAssembly = cIZParent
                cIZAssembly.AddChild(m_cLibTee.Element)
            End If

            Dim cIZSceneElm As IZSceneElement
            cIZSceneElm = m_cLibTee.Element
            cIZSceneElm.SetTransformToParent(cIZMtx)

            Dim objDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc

            Dim cIZSelMgr As ValvaVik.IZSelectionMgr = objDoc.SelectionMgr
            cIZSelMgr.RemoveAllFromSelection()
            Call cIZSelMgr.AddElementToSelection(m_cLibTee.Element)
            objDoc.Redraw()

        End If

    End Sub

    ''' <summary>
    ''' Both flanges always share one type; they are imported, replaced and deleted together.
    ''' </summary>
    Public Sub UpdateFlange(ByVal iType As Integer)

        Dim cIZMtx As IZMathMatrix = GetPosition()

        If m_cLibFlange1.Element Is Nothing Then
            m_cLibFlange1.ImportFlangeElement(m_objTShapeSelTube.instanceshape, iType)
            m_cLibFlange2.ImportFlangeElement(m_objTShapeSelTube.instanceshape, iType)
            m_iFlangeType = iType
        End If

        ' A type change re-imports both flanges.
        If iType <> m_iFlangeType Then
            m_cLibFlange1.DeleteElement()
            m_cLibFlange2.DeleteElement()
            m_cLibFlange1.ImportFlangeElement(m_objTShapeSelTube.instanceshape, iType)
            m_cLibFlange2.ImportFlangeElement(m_objTShapeSelTube.instanceshape, iType)
            m_iFlangeType = iType
        End If

        Try
            ' The preview, tee and library element are cleared so that only the flanges show.
            If Not m_cIZPreviewElm Is Nothing Then
                m_cIZPreviewElm.RemoveEx()
                m_cIZPreviewElm = Nothing
            End If
            'cancello le eventuali matrici
            If Not m_cLibTee.Element Is Nothing Then
                m_cLibTee.DeleteElement()
            End If

            If Not m_cLibUser.Element Is Nothing Then
                m_cLibUser.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        If Not m_cLibFlange1.Element Is Nothing Then

            Dim cIZParent As IZElement = m_cIZSelTubeElm.GetParent()
            If cIZParent.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cIZAssembly As IZAssembly = cIZParent
                cIZAssembly.AddChild(m_cLibFlange1.Element)
                cIZAssembly.AddChild(m_cLibFlange2.Element)
            End If

            Dim cIZSceneElm As IZSceneElement
            cIZSceneElm = m_cLibFlange1.Element
            ' Both flanges get the same transform, and ApplyCut later separates them along the
            ' axis.
            cIZSceneElm.SetTransformToParent(cIZMtx)
            cIZSceneElm = m_cLibFlange2.Element
            cIZSceneElm.SetTransformToParent(cIZMtx)

            ' Turns the second flange half a turn (π) about the shape axis numbered 1, so the two
            ' flanges face opposite ways.
            m_cLibFlange2.Shape.rotate(1, Math.PI)


            Dim objDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc

            Dim cIZSelMgr As ValvaVik.IZSelectionMgr = objDoc.SelectionMgr
            cIZSelMgr.RemoveAllFromSelection()
            Call cIZSelMgr.AddElementToSelection(m_cLibFlange1.Element)
            Call cIZSelMgr.AddElementToSelection(m_cLibFlange2.Element)
            objDoc.Redraw()

        End If

    End Sub

    ''' <summary>
    ''' A first call inserts the file and resets the reversed flag. Later calls replace the element
    ''' only when the file name or link mode differs, and a replace keeps the reversed flag.
    ''' </summary>
    Public Sub UpdateLibraryElement(ByVal strFilename As String, ByVal bAsLink As Boolean)

        Dim cIZMtx As IZMathMatrix = GetPosition()

        If m_cLibUser.Element Is Nothing Then
            m_cLibUser.InsertElement(m_objTShapeSelTube.instanceshape, strFilename, bAsLink)
            m_bLibElmReversed = False
        Else
            'aggiorno eventualmente gli elementi già esistenti
            If m_strLibraryFileName <> strFilename Then
                m_cLibUser.ReplaceElement(m_objTShapeSelTube.instanceshape, strFilename, bAsLink)
            Else
                If bAsLink <> m_bLibElementLinked Then
                    m_cLibUser.ReplaceElement(m_objTShapeSelTube.instanceshape, strFilename, bAsLink)
                End If
            End If
        End If
        ' The values are stored after the compare, so the next call compares against this one.
        m_strLibraryFileName = strFilename
        m_bLibElementLinked = bAsLink

        Try
            ' The other kinds are cleared so that only the library element shows.
            If Not m_cIZPreviewElm Is Nothing Then
                m_cIZPreviewElm.RemoveEx()
                m_cIZPreviewElm = Nothing
            End If
            'cancello le eventuali matrici
            If Not m_cLibFlange1.Element Is Nothing Then
                m_cLibFlange1.DeleteElement()
                m_cLibFlange2.DeleteElement()
            End If
            If Not m_cLibTee.Element Is Nothing Then
                m_cLibTee.DeleteElement()
            End If
        Catch ex As Exception

        End Try

        If Not m_cLibUser.Element Is Nothing Then

            Dim cIZParent As IZElement = m_cIZSelTubeElm.GetParent()
            If cIZParent.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cIZAssembly As IZAssembly = cIZParent
                cIZAssembly.AddChild(m_cLibUser.Element)
            End If

            Dim cIZSceneElm As IZSceneElement
            cIZSceneElm = m_cLibUser.Element
            ' This uses SetPositionTransform, where the tee and flanges use SetTransformToParent.
            cIZSceneElm.SetPositionTransform(cIZMtx)

            Dim objDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc

            Dim cIZSelMgr As ValvaVik.IZSelectionMgr = objDoc.SelectionMgr
            cIZSelMgr.RemoveAllFromSelection()
            Call cIZSelMgr.AddElementToSelection(m_cLibUser.Element)
            objDoc.Redraw()

        End If

    End Sub

    ''' <summary>
    ''' Needs a placed library element. The flag flips first, so the cut and connector pairing
    ''' follow the new orientation.
    ''' </summary>
    Public Sub ReverseLibraryElement()

        m_bLibElmReversed = Not m_bLibElmReversed

        'ruoto l'elemento rispetto al punto di inserimento
        Dim cIZMat As IZMathUtility = m_cIZBase
        ' The pivot is the element's current origin, taken from the translation of its position
        ' transform.
        Dim cIZSceneElm As IZSceneElement = m_cLibUser.Element
        Dim cIZMatLib As IZMathMatrix = cIZSceneElm.GetPositionTransform()
        Dim dxTrasl As Double
        Dim dyTrasl As Double
        Dim dzTrasl As Double
        cIZMatLib.GetTranslation(dxTrasl, dyTrasl, dzTrasl)
        Dim cIZMathPt As New ZMathPoint
        cIZMathPt.X = dxTrasl
        cIZMathPt.Y = dyTrasl
        cIZMathPt.Z = dzTrasl

        ' The local X axis is passed through the position transform, giving the axis for the
        ' half-turn.
        Dim cIZMathVec As New ZMathVector
        cIZMathVec.X = 1.0
        cIZMathVec.TransformBy(cIZMatLib)

        Dim cIZMathMtx As ValvaVik.IZMathMatrix
        cIZMathMtx = cIZMat.CreateRotationMathMatrixAboutAxis(Math.PI, cIZMathPt, cIZMathVec)

        ' The rotation is combined into the current position and written back, and the scene is
        ' redrawn.
        cIZMatLib.MultiplyBy(cIZMathMtx)
        cIZSceneElm.SetPositionTransform(cIZMatLib)
        Dim objDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc
        objDoc.Redraw()

    End Sub


#Region "Private Methods"

    ''' <summary>
    ''' The last match wins: library element, then flange 1, then tee, then preview. With none of
    ''' them, the pipe's own transform is used with its translation replaced by the cut point. Any
    ''' exception returns Nothing.
    ''' </summary>
    Private Function GetPosition() As IZMathMatrix

        GetPosition = Nothing
        Dim cIZMtx As IZMathMatrix = Nothing

        Try
            If Not m_cIZPreviewElm Is Nothing Then
                cIZMtx = GetPositionOfPlacedElement(m_cIZPreviewElm)
            End If
            If Not m_cLibTee.Element Is Nothing Then
                cIZMtx = GetPositionOfPlacedElement(m_cLibTee.Element)
            End If
            If Not m_cLibFlange1.Element Is Nothing Then
                cIZMtx = GetPositionOfPlacedElement(m_cLibFlange1.Element)
            End If
            If Not m_cLibUser.Element Is Nothing Then
                cIZMtx = GetPositionOfPlacedElement(m_cLibUser.Element)
            End If

            If cIZMtx Is Nothing Then
                cIZMtx = GetPositionOfPlacedElement(m_cIZSelTubeElm)
                Dim dxT As Double
                Dim dyT As Double
                Dim dzT As Double
                'ritrasformo la posizione centrata del taglio in coordinate locali del tubo
                Dim cUnits As New IPROUnits(m_cIZSelTubeElm)
                ' The cut point is converted page to system units, because matrix translations are
                ' in system units.
                dxT = cUnits.ConvertUnits(Nothing, m_cPtSelelected.X, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                dyT = cUnits.ConvertUnits(Nothing, m_cPtSelelected.Y, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                dzT = cUnits.ConvertUnits(Nothing, m_cPtSelelected.Z, IPROUnits.ICUnit.UNIT_PAGEUNITS, IPROUnits.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
                cIZMtx.SetTranslation(dxT, dyT, dzT)
            End If

            GetPosition = cIZMtx
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Builds a thin blue disc: an extrude with a circular profile of the pipe diameter and a size
    ''' box of D × D × 0.1. It is wrapped as a scene element and added to the pipe's parent
    ''' assembly. Errors are swallowed, so m_cIZPreviewElm can remain Nothing.
    ''' </summary>
    Private Sub CreatePreviewCutElement()

        Try
            Dim cTSUtils As New ICAOCommon.SceneUtils
            Dim objShape As Object = m_objPage.shape

            Dim cTSHistory As Object = cTSUtils.GetShapeHistory(objShape)
            Dim cTSComp As Object = cTSHistory.Shapes(EyeShapeTypes.triCompoundShape).Add()
            Dim cItem As Object = cTSComp.Components(EyeShapeComponentTypes.triHistory).Item(1)
            Dim cTSSweep As Object = cItem.Shapes(EyeShapeTypes.triExtrudeShape).add()
            ' Length and width equal D, and InitializeSizebox links them, so the disc stays round.
            InitializeSizebox(cTSSweep, m_dblTubeDiam, m_dblTubeDiam, 0.1)

            Utils.SetShapePosition(cTSSweep, 0.0, 0.0, 0.0)
            Utils.SetShapeAnchorPosition(cTSSweep, 0.0, 0.0, 0.0)

            Dim cProfile As Object = cTSSweep.Components(EyeShapeComponentTypes.triProfile).Item(1)

            Dim cshpProf As Object = cProfile.Profile
            Utils.SetShapePosition(cshpProf, 0.0, 0.0, 0.0)

            Dim cPath As Object = cshpProf.Components(EyeShapeComponentTypes.triPath).add()
            cPath.SetStartPoint(0, 0)
            cPath.AddEllipse(0, 0, m_dblTubeDiam)
            Dim cSweep As Object = cTSSweep.Components(EyeShapeComponentTypes.triSweep).Item(1)
            ' With edit handles off, the disc cannot be resized in the scene.
            cSweep.Variable(EyeSolidComponentVariables.triActivatedEditHandles).Value = EyeActivatedEditHandles.triNoEditHandles
            Utils.SetSurfaceFinish(cTSComp, RGB(0, 0, 240))
            cTSSweep.Update()
            ' The size box is reset after the update so that it fits the finished profile.
            cTSSweep.ResetSizeBox()

            m_cIZPreviewElm = Utils.XformShapeToIZElement(cTSComp)

            'aggiungo come figlio del tubo
            Dim cIZParent As IZElement = m_cIZSelTubeElm.GetParent()
            If cIZParent.Type = ValvaVik.eZElementType.Z_ELEMENT_ASSEMBLY Then
                Dim cIZAssembly As IZAssembly = cIZParent
                cIZAssembly.AddChild(m_cIZPreviewElm)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the element's position transform, or Nothing when the cast or the call fails.
    ''' </summary>
    Private Function GetPositionOfPlacedElement(ByVal cIZelement As IZElement) As IZMathMatrix

        GetPositionOfPlacedElement = Nothing
        Try
            Dim cIZScenElement As IZSceneElement = cIZelement
            Dim cIZMtx As IZMathMatrix = cIZScenElement.GetPositionTransform()
            GetPositionOfPlacedElement = cIZMtx
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' The pick lies on the pipe surface, so its distance from the start is the hypotenuse over the
    ''' radius. Example: D = 20, so the radius is 10. A pick 26 from the start gives an axial
    ''' position of sqrt(676 - 100) = 24 along the axis. A pick within one radius of the start,
    ''' or at the start itself, gives the start point.
    ''' </summary>
    Private Function CalcIntersection(ByVal cPtSel As ICVector4d) As ICVector4d
        CalcIntersection = Nothing
        ' Uses m_cPtStart, m_cPtDir and m_dblTubeDiam, so OnDragDropCutTube must set them first.
        Dim dLengthFromStart As Double = Utils.CalcPointDistance(m_cPtStart, cPtSel)
        ' azzero la selezione sulle linee del tubo in plastico
        If dLengthFromStart > 0.0 Then
            ' calcolo distanza fra punto di selezione e punto di inizio
            Dim dLengthFromSel As Double = Math.Sqrt(Math.Max(0.0, dLengthFromStart * dLengthFromStart - m_dblTubeDiam / 2 * m_dblTubeDiam / 2))
            Dim cPtCalc As New ICVector4d
            cPtCalc.Copy(m_cPtStart)
            cPtCalc.MoveAlongVector(m_cPtDir, dLengthFromSel)
            CalcIntersection = cPtCalc
        Else
            Dim cPtCalc As New ICVector4d
            cPtCalc.Copy(m_cPtStart)
            CalcIntersection = cPtCalc
        End If
    End Function


    ''' <summary>
    ''' A valid pipe is one whose first variable component names MelneTo as entry 1 and
    ''' Pipes\Pipes.ini as entry 2. A shape with no variable component is rejected.
    ''' </summary>
    Private Function IsValidTube(ByVal objShape As Object) As Boolean

        IsValidTube = False
        Dim cShapeVar As Object
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            cShapeVar = objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If cShapeVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                If cShapeVar.Variable(EyeVariableComponentVariables.triName, 2).Value = "Pipes\Pipes.ini" Then
                    IsValidTube = True
                Else
                    Exit Function
                End If
            Else
                Exit Function
            End If
        Else
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' These three read entries 3, 14 and 18 of the same variable component. Each returns an empty
    ''' string for shapes not marked MelneTo.
    ''' </summary>
    Private Function GetTubeNormative(ByVal objShape As Object) As String

        GetTubeNormative = ""
        Dim cShapeVar As Object
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            cShapeVar = objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If cShapeVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                GetTubeNormative = cShapeVar.Variable(EyeVariableComponentVariables.triName, 3).Value
            End If
        End If

    End Function

    Private Function GetMainKey(ByVal objShape As Object) As String

        GetMainKey = ""
        Dim cShapeVar As Object
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            cShapeVar = objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If cShapeVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                GetMainKey = cShapeVar.Variable(EyeVariableComponentVariables.triName, 14).Value
            End If
        End If


    End Function

    Private Function GetSubKey(ByVal objShape As Object) As String

        GetSubKey = ""
        Dim cShapeVar As Object
        If objShape.Components(EyeShapeComponentTypes.triVariable).Count > 0 Then
            cShapeVar = objShape.Components(EyeShapeComponentTypes.triVariable).Item(1)
            If cShapeVar.Variable(EyeVariableComponentVariables.triName, 1).Value = "MelneTo" Then
                GetSubKey = cShapeVar.Variable(EyeVariableComponentVariables.triName, 18).Value
            End If
        End If

    End Function

    ''' <summary>
    ''' The pipe axis runs along the shape's local Z from 0 to L. MultiplyByPoint returns new
    ''' vectors, so the caller's ByRef variables are rebound to the transformed points.
    ''' </summary>
    Private Sub GetFinalPoints(ByVal objShapeTube As Object, ByRef cVecStart As ICVector4d, ByRef cVecEnd As ICVector4d)
        Dim cMtx As ICMatrix4d = Utils.GetMtrxOfShape(objShapeTube)
        cVecStart.SetPosition(0, 0, 0)
        cVecEnd.SetPosition(0, 0, m_dblTubeLen)
        cVecStart = cMtx.MultiplyByPoint(cVecStart)
        cVecEnd = cMtx.MultiplyByPoint(cVecEnd)

    End Sub

    ''' <summary>
    ''' Same as GetFinalPoints, but uses the shape's global matrix.
    ''' </summary>
    Private Sub GetGlobalFinalPoints(ByVal objShapeTube As Object, ByRef cVecStart As ICVector4d, ByRef cVecEnd As ICVector4d)
        Dim cMtx As ICMatrix4d = Utils.GetGlobalMtrxOfShape(objShapeTube)
        cVecStart.SetPosition(0, 0, 0)
        cVecEnd.SetPosition(0, 0, m_dblTubeLen)
        cVecStart = cMtx.MultiplyByPoint(cVecStart)
        cVecEnd = cMtx.MultiplyByPoint(cVecEnd)

    End Sub

    ''' <summary>
    ''' With the add-in license scheme, only the master and library license types are accepted. With
    ''' the file-based scheme, the two returned values must differ by a fixed constant. SilentMode
    ''' is off in both cases.
    ''' </summary>
    Private Function VerifyLicense() As Boolean

        Dim cIPROLic As New IPROMain.IPROLic
        Dim lLic As Long = 0
        Dim lLic2 As Long = 0
        Dim bIsValidLic As Boolean = False

        If cIPROLic.IsIronCADAddinVersion() Then 'verifico se e' una licenza nuova ironcadaddin.lic
            cIPROLic.SilentMode = False
            Select Case cIPROLic.VerifyIronCADAddInLicense(Me.m_cIZBase)
                Case LicenseAddinType.LIC_IRONCAD_ADDIN_IPRO_MASTER
                    bIsValidLic = True
                Case LicenseAddinType.LIC_IRONCAD_ADDIN_IPRO_LIBRARY
                    bIsValidLic = True
            End Select
        Else
            cIPROLic.SilentMode = False
            lLic = cIPROLic.verifyLicense(Utils.GetAppFolder() & "\IronPROXT.lic", "", lLic2)
            If (lLic - lLic2 <> 15061985) Then
                bIsValidLic = False
            Else
                bIsValidLic = True
            End If
        End If
        cIPROLic = Nothing
        VerifyLicense = bIsValidLic

    End Function

    ''' <summary>
    ''' Joins one connector of a new pipe piece to the nearest connector it touches. A ray along the
    ''' connector's Z axis, with radius dSearchRadius, collects hit elements; each element is tested
    ''' once for its closest connector, and the best match is constrained. bAsMaster decides which
    ''' side creates the constraint.
    ''' </summary>
    Private Sub ReconnectElement(ByVal cIZElmMain As IZElement, ByVal dSearchRadius As Double, ByVal iPoint As Integer, ByVal bAsMaster As Boolean)

        Dim cIZPart As IZPart = cIZElmMain
        ' The part is updated so that the connector transforms reflect the new length and
        ' position.
        cIZPart.Update()

        Dim cIZSceneElm As IZSceneElement = cIZElmMain
        Dim cIZMtx As IZMathMatrix = cIZSceneElm.GetTransformToGlobal()

        Dim iElmFound As Integer = -1
        Dim iCID As Integer
        Dim cIZMathMtxCID As IZMathMatrix
        Dim cIZMathVec As IZMathVector
        Dim dX As Double
        Dim dY As Double
        Dim dZ As Double
        Dim cIZMathPtSearch As IZMathPoint

        Dim cIZConMgr As IZConnectorMgr = cIZElmMain
        If cIZConMgr.GetConnectorsCount() > 0 Then
            Dim I As Integer = 0
            ' Only the first connector name is checked, and index 0 or 1 is chosen from it. iPoint
            ' 0 picks the P_N0 connector and iPoint 1 the other one, which assumes the part has
            ' two connectors.
            If iPoint = 0 Then
                Dim strConName As String = cIZConMgr.GetConnectorNameByIndex(I)
                If Not strConName.StartsWith("P_N0") Then
                    I = 1
                End If
            Else
                Dim strConName As String = cIZConMgr.GetConnectorNameByIndex(I)
                If strConName.StartsWith("P_N0") Then
                    I = 1
                End If
            End If
            iCID = cIZConMgr.GetConnectorIdByIndex(I)
            cIZMathMtxCID = cIZConMgr.GetConnectorTransform(iCID)
            ' Connector transform combined with the part's global transform gives the connector
            ' frame in global coordinates.
            cIZMathMtxCID.MultiplyBy(cIZMtx)

            Dim cIZMath As IZMathUtility = cIZElmMain.Application
            cIZMathVec = cIZMath.CreateMathVector(Nothing)
            cIZMathVec.Z = 1
            ' The ray runs along the connector's Z axis, from the connector origin.
            cIZMathVec.TransformBy(cIZMathMtxCID)

            cIZMathPtSearch = cIZMath.CreateMathPoint(Nothing)
            cIZMathMtxCID.GetTranslation(dX, dY, dZ)
            cIZMathPtSearch.X = dX
            cIZMathPtSearch.Y = dY
            cIZMathPtSearch.Z = dZ

            Dim cIZRayContext As ZRayTestContext = New ZRayTestContext
            Dim IZRayTestResult As IZRayTestResult = Nothing
            Dim cIZRayTestEntityResult As IZRayTestEntityResult
            Dim cIZSceneDocUtils As ValvaVik.IZSceneDocUtility = m_cIZBase.ActiveDoc

            cIZRayContext.MaxHitNumber = 1000
            cIZRayContext.RayDirection = cIZMathVec
            cIZRayContext.RayPoint = cIZMathPtSearch
            cIZRayContext.RayRadius = dSearchRadius
            ' Requests elements, geometries and intersection points for up to 1000 hits.
            cIZRayContext.RayTestRequestTypes = ValvaVik.eZRayTestRequestTypes.ZRAY_TEST_REQUEST_ELEMENTS Or ValvaVik.eZRayTestRequestTypes.ZRAY_TEST_REQUEST_GEOMETRIES Or ValvaVik.eZRayTestRequestTypes.ZRAY_TEST_REQUEST_INTERSECTION_POINT

            Dim cIZEleFound As IZElement = Nothing
            Dim iPointFound As Integer = -1

            Debug.Print("****** Start Search *******")

            Dim cIZArray As IZArray = cIZSceneDocUtils.RayTest(cIZRayContext)
            If Not cIZArray Is Nothing Then

                Dim lCount As Long
                cIZArray.Count(lCount)

                ' Large starting value so that the first candidate found replaces it.
                Dim dMinDist As Double = 9999999999
                Dim dDist As Double

                Dim iEleClos(1) As Integer
                ' Seeded with the piece's own id, so the piece is never matched to itself.
                iEleClos(0) = cIZElmMain.Id

                For I = 0 To lCount - 1
                    cIZArray.Get(I, IZRayTestResult)
                    If Not IZRayTestResult Is Nothing Then
                        cIZRayTestEntityResult = IZRayTestResult
                        Debug.Print(IZRayTestResult.HitElement.Name)
                        'controllo che l'elemento non sia stato già verificato
                        Dim bAlreadyVerified As Boolean = False
                        Dim iI1 As Integer
                        For iI1 = 0 To iEleClos.Length - 1
                            If iEleClos(iI1) = IZRayTestResult.HitElement.Id Then
                                bAlreadyVerified = True
                                Exit For
                            End If
                        Next

                        ' Several hits on one element are tested only once, because each new id is
                        ' appended.
                        If Not bAlreadyVerified Then
                            Array.Resize(iEleClos, iEleClos.Length + 1)
                            iEleClos(iEleClos.Length - 1) = IZRayTestResult.HitElement.Id

                            Dim iPointFd As Integer = -1
                            ' The closest connector of the hit element, measured to the search
                            ' point; iPointFd stays −1 when the element has no connectors.
                            Dim dDistFd As Double = Me.GetClosedAttachPoint(IZRayTestResult.HitElement, cIZMathPtSearch, iPointFd)
                            If iPointFd >= 0 Then
                                If dDistFd < dMinDist Then
                                    dMinDist = dDistFd
                                    iPointFound = iPointFd
                                    cIZEleFound = IZRayTestResult.HitElement
                                End If
                            End If
                        End If
                    End If
                Next

                Try
                    ' A constraint is made only when dMinDist × 1000 is below 0.1: 0.00005 gives
                    ' 0.05 and connects, while 0.0002 gives 0.2 and does not.
                    If iPointFound >= 0 Then
                        'Allineato a ICAO per vedere se va
                        If dMinDist * 1000 < 0.1 Then
                            Debug.Print("ElementFound = : " & cIZEleFound.Name)
                            If bAsMaster Then
                                cIZConMgr.CreateConnectorConstraint(ValvaVik.eZConnCoincidentType.ZCONN_COINCIDENT_DEFAULT, iCID, cIZEleFound, iPointFound)
                            Else
                                Dim cIZConMgr2 As IZConnectorMgr = cIZEleFound
                                cIZConMgr2.CreateConnectorConstraint(ValvaVik.eZConnCoincidentType.ZCONN_COINCIDENT_DEFAULT, iPointFound, cIZElmMain, iCID)

                            End If

                        End If
                    End If
                Catch ex As Exception
                    'stranamente con IC2010 da errori
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the smallest distance from cPosition to any connector origin in global coordinates,
    ''' and sets iPoint to that connector's id, not its index. iPoint is left unchanged when there
    ''' are no connectors.
    ''' </summary>
    Private Function GetClosedAttachPoint(ByVal cIZElement As IZElement, ByVal cPosition As IZMathPoint, ByRef iPoint As Integer) As Double

        'Calcolo il punto di attacco più vicino
        Dim cIZSceneElm As IZSceneElement = cIZElement
        Dim cIZMtx As IZMathMatrix = cIZSceneElm.GetTransformToGlobal()

        ' Starting value returned when no connector exists.
        GetClosedAttachPoint = 9999999999

        Dim cIZConMgr As IZConnectorMgr = cIZElement
        If cIZConMgr.GetConnectorsCount() > 0 Then
            Dim I As Integer
            For I = 0 To cIZConMgr.GetConnectorsCount() - 1
                Dim iCID As Integer = cIZConMgr.GetConnectorIdByIndex(I)
                Dim cIZMathMtxCID As IZMathMatrix = cIZConMgr.GetConnectorTransform(iCID)
                cIZMathMtxCID.MultiplyBy(cIZMtx)
                Dim dX As Double
                Dim dY As Double
                Dim dZ As Double
                cIZMathMtxCID.GetTranslation(dX, dY, dZ)
                Dim dDist As Double = Utils.GetPointDistance(cPosition.X, cPosition.Y, cPosition.Z, dX, dY, dZ)
                If dDist < GetClosedAttachPoint Then
                    iPoint = iCID
                    GetClosedAttachPoint = dDist
                End If
            Next
        End If

    End Function


    ''' <summary>
    ''' Distance between the connectors whose names start P_N0 and P_N1, as the element reports
    ''' their positions. When there are fewer than two connectors or either name is missing, the
    ''' null access is caught and 0 is returned.
    ''' </summary>
    Private Function GetDistanceOfAttachPoints(ByVal cIZElement As IZElement) As Double

        GetDistanceOfAttachPoints = 0.0

        Try
            Dim cIZMathPtStart As IZMathPoint = Nothing
            Dim cIZMathPtEnd As IZMathPoint = Nothing
            Dim cIZConMgr As IZConnectorMgr = cIZElement
            Dim dDist As Double
            If cIZConMgr.GetConnectorsCount() > 1 Then
                Dim I As Integer
                For I = 0 To cIZConMgr.GetConnectorsCount() - 1
                    Dim strConName As String = cIZConMgr.GetConnectorNameByIndex(I)
                    Dim iCID As Integer = cIZConMgr.GetConnectorIdByIndex(I)
                    If strConName.StartsWith("P_N0") Then
                        cIZMathPtStart = cIZConMgr.GetConnectorPosition(iCID)
                    End If
                    If strConName.StartsWith("P_N1") Then
                        cIZMathPtEnd = cIZConMgr.GetConnectorPosition(iCID)
                    End If

                Next
            End If
            dDist = Utils.GetPointDistance(cIZMathPtStart.X, cIZMathPtStart.Y, cIZMathPtStart.Z, cIZMathPtEnd.X, cIZMathPtEnd.Y, cIZMathPtEnd.Z)
            GetDistanceOfAttachPoints = dDist
        Catch
        End Try

    End Function


    ''' <summary>
    ''' Copies the 16 values row by row into a 4x4 matrix. Only the translation row (entries 12–14)
    ''' is converted from page to system length units.
    ''' </summary>
    Private Function GetMatrix4dFromArray(ByVal mtx() As Double, ByVal objPage As Object) As ICMatrix4d

        Dim NewMatrix(3, 3) As Double
        Dim cUnitUtils As New UnitUtils
        Dim cIC4Mat As New ICMatrix4d

        cUnitUtils.Page = objPage

        NewMatrix(0, 0) = mtx(0)
        NewMatrix(0, 1) = mtx(1)
        NewMatrix(0, 2) = mtx(2)
        NewMatrix(0, 3) = mtx(3)

        NewMatrix(1, 0) = mtx(4)
        NewMatrix(1, 1) = mtx(5)
        NewMatrix(1, 2) = mtx(6)
        NewMatrix(1, 3) = mtx(7)

        NewMatrix(2, 0) = mtx(8)
        NewMatrix(2, 1) = mtx(9)
        NewMatrix(2, 2) = mtx(10)
        NewMatrix(2, 3) = mtx(11)

        NewMatrix(3, 0) = cUnitUtils.ConvertUnits(Nothing, mtx(12), UnitUtils.ICUnit.UNIT_PAGEUNITS, UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
        NewMatrix(3, 1) = cUnitUtils.ConvertUnits(Nothing, mtx(13), UnitUtils.ICUnit.UNIT_PAGEUNITS, UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
        NewMatrix(3, 2) = cUnitUtils.ConvertUnits(Nothing, mtx(14), UnitUtils.ICUnit.UNIT_PAGEUNITS, UnitUtils.ICUnit.UNIT_SYSTEM_LENGTH_UNITS)
        NewMatrix(3, 3) = mtx(15)

        cIC4Mat.SetMatrix(NewMatrix)

        GetMatrix4dFromArray = cIC4Mat

    End Function

    ''' <summary>
    ''' Sets the size box to lung × Width × alt, hides all its handles and its display, and links
    ''' length to width.
    ''' </summary>
    Private Sub InitializeSizebox(ByVal shape As Object, ByVal lung As Double, ByVal Width As Double, ByVal alt As Double)
        Dim hSizeBox As Object = shape.Components(EyeShapeComponentTypes.triSizeBox).Item(1)
        hSizeBox.Variable(EyeSizeboxComponentVariables.triLength).Value = lung
        hSizeBox.Variable(EyeSizeboxComponentVariables.triWidth).Value = Width
        hSizeBox.Variable(EyeSizeboxComponentVariables.triHeight).Value = alt
        hSizeBox.Variable(EyeSizeboxComponentVariables.triHideLengthHandles).Value = 1
        hSizeBox.Variable(EyeSizeboxComponentVariables.triHideWidthHandles).Value = 1
        hSizeBox.Variable(EyeSizeboxComponentVariables.triHideHeightHandles).Value = 1
        hSizeBox.Variable(EyeSizeboxComponentVariables.triDisplayType).Value = EyeSizeboxDisplayTypes.triNoDisplay
        hSizeBox.Variable(EyeSizeboxComponentVariables.triLinkHandles).Value = EyeSizeboxLinkHandles.triLinkLengthToWidth
    End Sub

    ''' <summary>
    ''' Starts and at once stops a selection interactor on the active document, checking each object
    ''' for Nothing first. RemoveAllPreview uses this when the API version is below 21.
    ''' </summary>
    Public Sub ResetInteractor()
        Dim objDoc As ValvaVik.IZSceneDoc = m_cIZBase.ActiveDoc
        If Not objDoc Is Nothing Then
            Dim [cInt] As ValvaVik.IZInteractor
            Dim objSelMgr As ValvaVik.IZSelectionMgr = objDoc.SelectionMgr
            If Not objSelMgr Is Nothing Then
                [cInt] = objSelMgr.CreateInteractor()
                If Not [cInt] Is Nothing Then
                    [cInt].Start()
                    [cInt].Stop()
                    [cInt] = Nothing
                    Dim objtmp As Object = Nothing
                End If
            End If
        End If
    End Sub


#End Region


End Class
