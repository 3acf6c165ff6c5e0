' Rebuilds and places the cross-section profiles of a helix shape held in a CHelixData object,
' working through late-bound component collections that are picked by numeric type codes.
' ChangeCrossSections, AddProfiles and RemoveProfiles change the outline or the number of
' profiles, and new outlines come from SetProfilePaths. PositionProfiles sizes the helix box,
' moves its anchor and places every profile along the helix using GetHeight, GetRadius, GetAngle,
' GetXPos and GetZPos. Placement depends on module fields that SetStartPosition or
' SetStartPositionSweep must fill first. It ends in SetLoftMatchPoints, which numbers match points
' and updates the helix with drawing suspended, while the Sweep variants apply the same rules to
' one profile under another component type.
Option Strict Off
Option Explicit On

Imports ZALRIDORCommon
Imports DordaTra
Imports Microsoft.VisualBasic.Information
Imports SelreVex.CHelixData

Module Profiles

    ''' <summary>
    ''' Start position shared by the whole module. SetStartPosition or SetStartPositionSweep loads
    ''' it from a profile's position component, and PositionProfiles or PositionSweepProfile then
    ''' shifts X and Z to follow the anchor change. The placement code adds each profile's offsets
    ''' to it, so a loader must run before any placement.
    ''' </summary>
    Public dblStartPosX As Double
    ''' <summary>
    ''' Y is never adjusted after loading, so every profile height is measured from the stored Y of
    ''' the source component.
    ''' </summary>
    Public dblStartPosY As Double
    Public dblStartPosZ As Double

    ''' <summary>
    ''' Writes the same X, Y and Z into variables 1 to 3 of the first item of component iComponent
    ''' on every link, then into the first item of component type 5 on the helix itself. Nothing
    ''' happens when pHelix is Nothing. With no links, only the helix's own component is set.
    ''' </summary>
    Public Sub SetAnchorPosition(ByVal pHelix As Object, ByRef iComponent As Integer, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        If Not pHelix Is Nothing Then
            Dim pLinks As Object
            Dim pLink As Object
            Dim i As Integer
            pLinks = pHelix.Links
            For i = 1 To pLinks.Count
                pLink = pLinks.Item(i).Components(iComponent).Item(1)
                pLink.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = X
                pLink.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = Y
                pLink.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = Z
            Next
            Dim pSizebox As Object
            pSizebox = pHelix.Components(CType(5, EyeShapeComponentTypes)).Item(1)
            pSizebox.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = X
            pSizebox.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = Y
            pSizebox.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = Z
            pLinks = Nothing
            pHelix = Nothing
            pSizebox = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Replaces the outline of every existing profile with a fresh one from SetProfilePaths and
    ''' reports progress per profile. It then hands all profiles to SetLoftMatchPoints, so match
    ''' points are renumbered and the helix is updated once at the end, not after each profile.
    ''' </summary>
    Public Sub ChangeCrossSections(ByRef cData As CHelixData, ByRef bMirrorProfile As Boolean)
        Dim objProfile As Object

        Dim lngTotalArray As Integer, lngTotalComponents As Integer
        Dim i As Integer, j As Integer
        Dim tmpComponent As Object

        Dim aPercent As String
        Dim oldProfileArray() As Object
        Dim oldProfileCount, newProfileCount As Integer
        Dim oldComponents As Object

        oldComponents = cData.Helix.Components(CType(29, EyeShapeComponentTypes)).Item(1)
        oldProfileCount = oldComponents.Shapes(CType(9, EyeShapeTypes)).Count
        newProfileCount = oldProfileCount
        ' The array has slots 0 to n and positions 1 to n are filled. Slot 0 stays empty and is
        ' never read, because SetLoftMatchPoints starts at index 1.
        ReDim oldProfileArray(newProfileCount)
        lngTotalArray = oldProfileCount
        For i = 1 To lngTotalArray
            aPercent = GetPercent(i, lngTotalArray)
            aPercent = aPercent & " " & My.Resources.IDS_SB_PERCENT_COMPLETE_CROSS_SECTION
            SetDisplayText(aPercent)

            objProfile = oldComponents.Shapes.Item(i)
            oldProfileArray(i) = objProfile
            ' The component count is taken before SetProfilePaths runs. The removal loop below
            ' therefore deletes exactly that many entries, at positions n down to 1, whatever
            ' SetProfilePaths places after them.
            lngTotalComponents = objProfile.Components(CType(3, EyeShapeComponentTypes)).Count
            SetProfilePaths(objProfile, cData, bMirrorProfile)
            For j = 1 To lngTotalComponents
                ' Removing from the highest of those positions downward keeps the positions still
                ' to be visited unchanged. For example, with 3 old components it removes item 3,
                ' then 2, then 1.
                tmpComponent = objProfile.Components(CType(3, EyeShapeComponentTypes)).Item(lngTotalComponents + 1 - j)
                objProfile.Components(CType(3, EyeShapeComponentTypes)).Remove(tmpComponent)
            Next
        Next

        SetLoftMatchPoints(oldProfileArray, cData.Helix)
    End Sub

    ''' <summary>
    ''' Adds profiles until the helix holds lngTotalNumber of them, and gives each new one an
    ''' outline through SetProfilePaths. Nothing is added when the target is not above the current
    ''' count, because the loop bound is then zero or negative.
    ''' </summary>
    Public Sub AddProfiles(ByRef cData As CHelixData, ByRef lngTotalNumber As Integer, ByRef bMirrorProfile As Boolean)

        Dim lngAddNumber As Integer, lngTotalCurrent As Integer
        Dim aPercent As String
        Dim oldComponents As Object
        Dim i As Integer
        Dim addIndex As Integer
        Dim objAdd As Object

        lngTotalCurrent = GetProfileCount(cData.Helix)
        lngAddNumber = lngTotalNumber - lngTotalCurrent
        oldComponents = cData.Helix.Components(CType(30, EyeShapeComponentTypes)).Item(1)
        For i = 1 To lngAddNumber
            aPercent = GetPercent(i, lngAddNumber)
            aPercent = aPercent & " " & My.Resources.IDS_SB_PERCENT_COMPLETE_ADDING_PROFILES
            SetDisplayText(aPercent)

            ' Each insert index is the current count minus one plus the loop counter. With 5
            ' profiles and a target of 8, the indices passed are 5, 6 and 7, each one past the
            ' previous insert.
            addIndex = lngTotalCurrent - 1 + i
            objAdd = oldComponents.InsertSection(addIndex) 'one based index
            SetProfilePaths(objAdd, cData, bMirrorProfile)
        Next

    End Sub

    ''' <summary>
    ''' Removes profiles from the end of the shape list until lngTotalNumber remain. With a target
    ''' at or above the current count, the loop does not run.
    ''' </summary>
    Public Sub RemoveProfiles(ByRef objHelix As Object, ByRef lngTotalNumber As Integer)
        Dim lngRemoveNumber As Integer
        Dim lngTotalCurrent As Integer
        Dim aPercent As String
        Dim oldComponents As Object
        Dim i As Integer

        lngTotalCurrent = GetProfileCount(objHelix)
        lngRemoveNumber = lngTotalCurrent - lngTotalNumber
        oldComponents = objHelix.Components(CType(29, EyeShapeComponentTypes)).Item(1)

        For i = 1 To lngRemoveNumber
            aPercent = GetPercent(i, lngRemoveNumber)
            aPercent = aPercent & " " & My.Resources.IDS_SB_PERCENT_COMPLETE_REMOVING_PROFILES
            SetDisplayText(aPercent)

            ' Counts down from the last index, so earlier profiles keep their positions. For
            ' example, 10 profiles and a target of 7 remove indices 10, 9 and 8.
            oldComponents.Shapes.Remove(lngTotalCurrent + 1 - i)
        Next

    End Sub

    ''' <summary>
    ''' Builds an outline for the cross-section type of cData in a new ICProfile and writes it into
    ''' the profile's component type 3 collection through SetProfileData. Built-in shapes lie on the
    ''' negative X side of the origin, or on the positive side when DirectionReversed is set, and
    ''' are centred on Y = 0. CrossSectionType must be one of the four handled cases; otherwise
    ''' objShape and objCustomProfile stay Nothing and are still used below.
    ''' </summary>
    Public Sub SetProfilePaths(ByRef objProfile As Object, ByRef cData As CHelixData, ByRef bMirrorProfile As Boolean)

        Dim dblXSize As Double, dblYSize As Double
        Dim objComponent As Object
        Dim objShape As ICOutline, objCustomProfile As ICProfile
        Dim blnComponentFitIncluded As Boolean

        objShape = Nothing
        objCustomProfile = Nothing

        ' Dimension 1 sets the X extent and dimension 2 the Y extent of the built-in outlines
        ' below.
        dblXSize = cData.CrossSectionDimension(1)
        dblYSize = cData.CrossSectionDimension(2)

        objComponent = objProfile.Components(CType(3, EyeShapeComponentTypes))
        blnComponentFitIncluded = True
        Select Case cData.CrossSectionType
            ' The outline starts at X = -d/2, or +d/2 when reversed, with Y = 0. The ellipse call
            ' gets that same signed half-width and half of dimension 1. Only dimension 1 is used.
            Case ICHelix_CrossSections.ICCrossSection_Circular
                If cData.DirectionReversed Then
                    objCustomProfile = New ICProfile
                    objShape = objCustomProfile.AddOutline
                    objShape.StartPointX = dblXSize / 2
                    objShape.StartPointY = 0
                    objShape.AddEllipse(dblXSize / 2, 0, dblXSize / 2, 0, 0)
                Else
                    objCustomProfile = New ICProfile
                    objShape = objCustomProfile.AddOutline
                    objShape.StartPointX = -dblXSize / 2
                    objShape.StartPointY = 0
                    objShape.AddEllipse(-(dblXSize / 2), 0, dblXSize / 2, 0, 0)
                End If
            ' Triangle whose base lies on the Y axis from -height/2 to +height/2, with its tip at
            ' X = -width, or +width when reversed. For example, width 4 and height 2 give the
            ' points (0,-1), (-4,0) and (0,1), and the last line closes back at the start.
            Case ICHelix_CrossSections.ICCrossSection_Triangular
                If cData.DirectionReversed Then
                    objCustomProfile = New ICProfile
                    objShape = objCustomProfile.AddOutline
                    objShape.StartPointX = 0
                    objShape.StartPointY = -dblYSize / 2
                    objShape.AddLineTo(dblXSize, 0)
                    objShape.AddLineTo(0, dblYSize / 2)
                    objShape.AddLineTo(0, -dblYSize / 2)
                Else
                    objCustomProfile = New ICProfile
                    objShape = objCustomProfile.AddOutline
                    objShape.StartPointX = 0
                    objShape.StartPointY = -dblYSize / 2
                    objShape.AddLineTo(-dblXSize, 0)
                    objShape.AddLineTo(0, dblYSize / 2)
                    objShape.AddLineTo(0, -dblYSize / 2)
                End If
            ' Rectangle spanning X from -width to 0 (0 to +width when reversed) and Y from
            ' -height/2 to +height/2. The last line returns to the start point.
            Case ICHelix_CrossSections.ICCrossSection_Square
                If cData.DirectionReversed Then
                    objCustomProfile = New ICProfile
                    objShape = objCustomProfile.AddOutline
                    objShape.StartPointX = dblXSize
                    objShape.StartPointY = -dblYSize / 2
                    objShape.AddLineTo(dblXSize, dblYSize / 2)
                    objShape.AddLineTo(0, dblYSize / 2)
                    objShape.AddLineTo(0, -dblYSize / 2)
                    objShape.AddLineTo(dblXSize, -dblYSize / 2)
                Else
                    objCustomProfile = New ICProfile
                    objShape = objCustomProfile.AddOutline
                    objShape.StartPointX = -dblXSize
                    objShape.StartPointY = -dblYSize / 2
                    objShape.AddLineTo(-dblXSize, dblYSize / 2)
                    objShape.AddLineTo(0, dblYSize / 2)
                    objShape.AddLineTo(0, -dblYSize / 2)
                    objShape.AddLineTo(-dblXSize, -dblYSize / 2)
                End If
            ' A custom section brings its own components, so no outline object is built here.
            ' Clearing the flag skips the Construction and Closed settings below, which would
            ' otherwise act on a Nothing objShape.
            Case ICHelix_CrossSections.ICCrossSection_Custom
                blnComponentFitIncluded = False
                objCustomProfile = New ICProfile
                objCustomProfile.CopyProfile(cData.CustomCrossSection)
                If bMirrorProfile Then
                    objCustomProfile.MirrorProfileAboutAxis(2)
                End If
        End Select
        If blnComponentFitIncluded Then
            ' Construction value 1 is the value SetLoftMatchPoints looks for when it numbers match
            ' points, so these built-in outlines take part in that numbering.
            objShape.Construction = 1
            objShape.Closed = True
        End If
        ' Writes the outline into the collection fetched above. ChangeCrossSections and
        ' ChangeSweepCrossSection then remove the entries that were there before this call.
        objCustomProfile.SetProfileData(objComponent)
        objCustomProfile = Nothing
        objShape = Nothing
    End Sub

    ''' <summary>
    ''' Resizes the helix box to fit the widest radius plus the section, moves the anchor to match,
    ''' then places and orients every profile and renumbers match points. Each profile's height,
    ''' radius and angle come from its index through GetHeight, GetRadius and GetAngle. At least two
    ''' profiles are needed, because those index fractions divide by the count minus one.
    ''' </summary>
    Public Sub PositionProfiles(ByRef cData As CHelixData, ByRef MirrorProfiles As Boolean)
        Dim i As Integer
        Dim lngProfileCount As Integer
        Dim objSizebox As Object

        Dim aPercent As String, dblDegrees As Double

        Dim dblTMX As Double, dblAngle As Double

        Dim dblOffsetZ As Double
        Dim oldProfiles As Object
        Dim dblTotalDegrees As Double
        Dim dblHeight As Double
        Dim tmpComponent As Object
        Dim objProfileArray() As Object
        Dim uConversion As New UnitUtils
        Dim dblRadius As Double
        Dim dblXSize As Double, dblYSize As Double
        Dim CPOSNEW As New ICPosition, CPOSMoveCS As New ICPosition
        Dim dblZRot As Double

        oldProfiles = cData.Helix.Components(CType(29, EyeShapeComponentTypes)).Item(1)
        lngProfileCount = GetProfileCount(cData.Helix)

        ' Fills the module start fields from the first profile's position component before either
        ' anchor reading.
        SetStartPosition(Edit.cEditHelix)

        CPOSNEW.Shape = cData.Helix
        ' The anchor is captured before the box is resized, so the code can measure how far the
        ' resize moves it.
        CPOSNEW.GetAnchorPosition()

        ' Takes the larger of the base and final radius so the box fits the widest turn. Equal
        ' radii fall to the last branch with the same value.
        If cData.Radius(ICHelix_Radii.ICRadius_Base) > cData.Radius(ICHelix_Radii.ICRadius_Final) Then
            dblRadius = cData.Radius(ICHelix_Radii.ICRadius_Base)
        ElseIf cData.Radius(ICHelix_Radii.ICRadius_Base) < cData.Radius(ICHelix_Radii.ICRadius_Final) Then
            dblRadius = cData.Radius(ICHelix_Radii.ICRadius_Final)
        Else
            dblRadius = cData.Radius(ICHelix_Radii.ICRadius_Base)
        End If

        dblRadius = GetFinalRadius(dblRadius, cData, MirrorProfiles)

        Select Case cData.CrossSectionType
            Case ICHelix_CrossSections.ICCrossSection_Circular
                ' Box width is twice the adjusted radius plus two section widths. For example,
                ' radius 10, dimension 1 of 2 and height 30 give a width of 24 and a height of 32
                ' for a circular section.
                dblXSize = dblRadius * 2 + cData.CrossSectionDimension(1) * 2
                dblYSize = cData.Height + cData.CrossSectionDimension(1)
            Case ICHelix_CrossSections.ICCrossSection_Triangular
                dblXSize = dblRadius * 2 + cData.CrossSectionDimension(1) * 2
                dblYSize = cData.Height + cData.CrossSectionDimension(2)
            Case ICHelix_CrossSections.ICCrossSection_Square
                dblXSize = dblRadius * 2 + cData.CrossSectionDimension(1) * 2
                dblYSize = cData.Height + cData.CrossSectionDimension(2)
            Case ICHelix_CrossSections.ICCrossSection_Custom
                dblXSize = cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax) - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin) 'find x distance
                dblXSize = (dblRadius + dblXSize) * 2 'set minimum type plus width *2 is box size
                ' Height adds the custom profile's Y extent to the helix height, just as the
                ' built-in cases add their section height.
                dblYSize = cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMax) - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMin)
                dblYSize = cData.Height + dblYSize

        End Select
        objSizebox = cData.Helix.Components(CType(1, EyeShapeComponentTypes)).Item(1)
        ' Variables 1 and 3 both receive dblXSize, and variable 2 receives dblYSize.
        objSizebox.Variable(CType(1, EyeSizeboxComponentVariables)).Value = dblXSize
        objSizebox.Variable(CType(2, EyeSizeboxComponentVariables)).Value = dblYSize
        objSizebox.Variable(CType(3, EyeSizeboxComponentVariables)).Value = dblXSize
        ' Sets the anchor to half the width in X and Z and to 0 in Y, on component 5 of every link
        ' and on the helix.
        SetAnchorPosition(cData.Helix, 5, dblXSize / 2, 0, dblXSize / 2)

        CPOSMoveCS.Shape = cData.Helix
        ' The anchor is read again after the resize. X becomes the new start X, and start Z moves
        ' by the anchor's change: an old anchor Z of 5 and a new one of 12 raise dblStartPosZ by
        ' 7.
        CPOSMoveCS.GetAnchorPosition()
        '5.1a Change; Correct Empty Helix Positioning Bounding Box Error
        dblStartPosX = CPOSMoveCS.AnchorPosX
        '5.1a End
        dblStartPosZ = dblStartPosZ - (CPOSNEW.AnchorPosZ - CPOSMoveCS.AnchorPosZ)

        ReDim objProfileArray(lngProfileCount)
        For i = 1 To lngProfileCount
            aPercent = GetPercent(i, lngProfileCount) & " " & My.Resources.IDS_SB_PERCENT_COMPLETE_POSITIONING_PROFILES
            SetDisplayText(aPercent)

            ' Each profile's first position component (type 4) receives its placement.
            objProfileArray(i) = oldProfiles.Shapes.Item(i)
            tmpComponent = objProfileArray(i).Components(CType(4, EyeShapeComponentTypes)).Item(1)
            ' Height comes from the index fraction and the pitch change. Radius is then
            ' interpolated from that height and adjusted by GetFinalRadius, so a tapering helix
            ' changes radius with height rather than with index.
            dblHeight = GetHeight(cData.Pitch(ICHelix_Pitches.ICPitch_Initial), cData.Pitch(ICHelix_Pitches.ICPitch_Final), i, lngProfileCount, cData.Height)
            dblRadius = GetFinalRadius(GetRadius(cData.Radius(ICHelix_Radii.ICRadius_Base), cData.Radius(ICHelix_Radii.ICRadius_Final), cData.Height, dblHeight), cData, MirrorProfiles)
            dblTotalDegrees = GetDegrees(cData)
            ' The angle is the index fraction of the total from GetDegrees, wrapped into 0 to 360.
            dblAngle = GetAngle(i, lngProfileCount, dblTotalDegrees)

            dblTMX = GetXPos(dblRadius, dblAngle)
            dblOffsetZ = GetZPos(dblRadius, dblAngle, cData.DirectionReversed)

            ' X and Z put the profile on a circle of the adjusted radius around the start point,
            ' and Y adds the height. PositionShift adds a per-axis offset to all three.
            tmpComponent.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = dblStartPosX + dblTMX + cData.PositionShift(1) 'add offsets to base values
            tmpComponent.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = dblStartPosY + dblHeight + cData.PositionShift(2)
            tmpComponent.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = dblStartPosZ + dblOffsetZ + cData.PositionShift(3)
            ' Variables 4 and 6 are cleared and variable 5 is set to 1 on every profile, so
            ' earlier values do not carry over.
            tmpComponent.Variable(CType(4, EyePositionAndAnchorComponentVariables)).Value = 0
            tmpComponent.Variable(CType(6, EyePositionAndAnchorComponentVariables)).Value = 0
            tmpComponent.Variable(CType(5, EyePositionAndAnchorComponentVariables)).Value = 1
            If cData.DirectionReversed Then
                ' Variable 7 takes the angle in radians. A reversed helix uses 180 minus the
                ' angle, so an angle of 30 is stored as 150 degrees converted.
                dblDegrees = uConversion.ConvertUnits(tApp.objPage, (-dblAngle + 180), UnitUtils.ICUnit.eDegrees, UnitUtils.ICUnit.eRadians)
                tmpComponent.Variable(CType(7, EyePositionAndAnchorComponentVariables)).Value = dblDegrees
            Else
                dblDegrees = uConversion.ConvertUnits(tApp.objPage, dblAngle, UnitUtils.ICUnit.eDegrees, UnitUtils.ICUnit.eRadians)
                tmpComponent.Variable(CType(7, EyePositionAndAnchorComponentVariables)).Value = dblDegrees
            End If
            tmpComponent.Variable(CType(9, EyePositionAndAnchorComponentVariables)).Value = 0
            ' With FitCrossSections set, each profile is rotated with axis code 3 by 90 minus the
            ' helix angle, in radians, with the sign flipped for a reversed helix. For example, a
            ' helix angle of 80 gives 10 degrees, about 0.1745 radians.
            If cData.FitCrossSections Then
                If cData.DirectionReversed Then
                    dblZRot = -(90 - GetHelixAngle(cData)) * (3.14159265358979 / 180)
                Else
                    dblZRot = (90 - GetHelixAngle(cData)) * (3.14159265358979 / 180)
                End If
                objProfileArray(i).Rotate(CType(3, EyePositionAndAnchorComponentVariables), dblZRot)
            End If
        Next
        ' Renumbers match points and updates the helix once, after all profiles are placed.
        SetLoftMatchPoints(objProfileArray, cData.Helix)

        uConversion = Nothing
        CPOSNEW = Nothing
        CPOSMoveCS = Nothing
    End Sub

    ''' <summary>
    ''' For every profile from index 1 to the array's upper bound, numbers its Construction-1
    ''' components 1, 2, 3 in collection order through SetMatchPoint. Numbering restarts at 1 for
    ''' each profile, so the nth such component of every profile gets number n. It then shows a
    ''' status message and updates the helix with page drawing turned off, switching drawing back on
    ''' afterwards.
    ''' </summary>
    Public Sub SetLoftMatchPoints(ByRef objProfileArray() As Object, ByRef objHelix As Object)
        Dim intLoop As Integer
        Dim objComponents As Object
        Dim lngTotalComponents As Integer
        Dim i As Integer
        Dim lngPointCount As Integer
        Dim tmpComponent As Object

        ' Index 0 is skipped, matching the callers, whose arrays leave slot 0 empty.
        For intLoop = 1 To UBound(objProfileArray)
            objComponents = objProfileArray(intLoop).Components(CType(3, EyeShapeComponentTypes))
            lngTotalComponents = objComponents.Count
            lngPointCount = 0
            For i = 1 To lngTotalComponents
                tmpComponent = objComponents.Item(i)
                If tmpComponent.Construction = CType(1, EyeScalarBTypes) Then
                    lngPointCount = lngPointCount + 1
                    tmpComponent.SetMatchPoint(lngPointCount, 1)
                End If
            Next
        Next
        Dim aPercent As String
        aPercent = My.Resources.IDS_SB_UPDATING_HELIX
        SetDisplayText(aPercent)

        ' Drawing is switched off during Update so the page is not redrawn while the helix
        ' rebuilds.
        tApp.objPage.Draw = False
        objHelix.Update()
        tApp.objPage.Draw = True
    End Sub

    ''' <summary>
    ''' Loads the module start fields from the first position component of the first shape under
    ''' component type 29. If that shape has no such component, one is added first, and the new
    ''' component's values become the start. The helix must hold at least one profile.
    ''' </summary>
    Public Sub SetStartPosition(ByRef cData As CHelixData)
        Dim oldSizebox As Object, oldLink As Object

        oldSizebox = cData.Helix.Components(CType(29, EyeShapeComponentTypes)).Item(1).Shapes.Item(1)
        If oldSizebox.Components(CType(4, EyeShapeComponentTypes)).Count = 0 Then
            oldLink = oldSizebox.Components(CType(4, EyeShapeComponentTypes)).Add
        Else
            oldLink = oldSizebox.Components(CType(4, EyeShapeComponentTypes)).Item(1)
        End If

        dblStartPosX = oldLink.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value
        dblStartPosY = oldLink.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value
        dblStartPosZ = oldLink.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value

    End Sub

    ''' <summary>
    ''' Returns -cos(angle) times the radius, with the angle in degrees. Angle 0 lies at X = -radius
    ''' and 180 at +radius; radius 10 at 60 degrees gives -5.
    ''' </summary>
    Public Function GetXPos(ByVal dblRadius As Double, ByVal dblAngle As Double) As Double
        GetXPos = -1 * Math.Cos(dblAngle * 3.14159265358979 / 180) * dblRadius
    End Function

    ''' <summary>
    ''' Returns sin(angle) times the radius, negated when blnFlipped; radius 10 at 90 degrees gives
    ''' 10, or -10 when flipped. Together with GetXPos, this traces a circle that starts on the
    ''' negative X axis and turns the other way when flipped.
    ''' </summary>
    Public Function GetZPos(ByVal dblRadius As Double, ByVal dblAngle As Double, ByVal blnFlipped As Boolean) As Double
        If blnFlipped Then
            GetZPos = Math.Sin(dblAngle * 3.14159265358979 / 180) * dblRadius * -1
        Else
            GetZPos = Math.Sin(dblAngle * 3.14159265358979 / 180) * dblRadius
        End If
    End Function

    ''' <summary>
    ''' Spreads profiles evenly over dblDegrees, the first at 0 and the last at the full total, then
    ''' removes whole turns with Int, which floors. With 5 profiles over 720 degrees, profile 2 gets
    ''' 180 and profile 3 gets 360, which reduces to 0. A negative result such as -90 becomes 270.
    ''' </summary>
    Public Function GetAngle(ByVal lngProfile As Integer, ByVal lngTotalProfiles As Integer, ByVal dblDegrees As Double) As Double
        Dim dblDivideResult As Double
        Dim lngDivideResult As Integer
        dblDivideResult = (lngProfile - 1) / (lngTotalProfiles - 1) * dblDegrees
        lngDivideResult = Int(dblDivideResult / 360)
        GetAngle = dblDivideResult - 360 * lngDivideResult
    End Function

    ''' <summary>
    ''' Integrates a pitch that changes linearly from initial to final across the index fraction dt,
    ''' then divides by the full integral. The first section therefore lands at 0 and the last at
    ''' dblTotalHeight. With pitches 2 and 4, three sections and height 30, the middle one (dt 0.5)
    ''' gets (0.25 + 1) / 3 x 30 = 12.5, and equal pitches give plain dt x height. The pitch sum
    ''' must not be zero and the section count must exceed one.
    ''' </summary>
    Public Function GetHeight(ByVal dblInitialPitch As Double, ByVal dblFinalPitch As Double, ByVal dblCurrentCrossSection As Integer, ByVal lngTotalCrossSections As Integer, ByVal dblTotalHeight As Double) As Double
        Dim da As Double, dt As Double
        da = dblFinalPitch - dblInitialPitch
        dt = (dblCurrentCrossSection - 1) / (lngTotalCrossSections - 1)
        GetHeight = (da * (dt ^ 2 / 2) + dblInitialPitch * dt) / (da * 0.5 + dblInitialPitch) * dblTotalHeight
    End Function

    ''' <summary>
    ''' Interpolates linearly between the base and final radius by the ratio of current height to
    ''' total height. Base 10, final 20, total 30 and current 15 give 15. dblHeight must be nonzero.
    ''' </summary>
    Public Function GetRadius(ByVal dblBaseRadius As Double, ByVal dblFinalRadius As Double, ByVal dblHeight As Double, ByVal dblCurrentHeight As Double) As Double
        Dim ratio3 As Double, DR As Double, dt As Double
        DR = dblFinalRadius - dblBaseRadius
        ratio3 = dblCurrentHeight / dblHeight
        dt = DR * ratio3
        GetRadius = (dt) + dblBaseRadius
    End Function

    ''' <summary>
    ''' Counts the shapes under the first item of component type 29, the same collection that
    ''' ChangeCrossSections, RemoveProfiles and PositionProfiles walk.
    ''' </summary>
    Public Function GetProfileCount(ByRef objHelix As Object) As Integer
        Dim objComp As Object
        objComp = objHelix.Components(CType(29, EyeShapeComponentTypes)).Item(1)
        GetProfileCount = objComp.Shapes.Count
    End Function

    ''' <summary>
    ''' Adjusts a radius by the section according to RadiusMeasuredTo; any value other than 0, 1 or
    ''' 2 returns the radius unchanged. For built-in sections, mode 0 keeps the radius, mode 1
    ''' subtracts dimension 1 and mode 2 subtracts half of it, so radius 10 with dimension 2 gives
    ''' 10, 8 and 9. Custom sections use the profile's X bounds instead, picking the side from
    ''' whether DirectionReversed and bMirror agree.
    ''' </summary>
    Public Function GetFinalRadius(ByVal dblRadius As Double, ByRef cData As CHelixData, ByVal bMirror As Boolean) As Double
        GetFinalRadius = dblRadius
        Select Case cData.RadiusMeasuredTo
            ' For a custom section, XMax is added when DirectionReversed and bMirror agree, and
            ' XMin is subtracted when they differ.
            Case 0 'outside corner
                Select Case cData.CrossSectionType
                    Case ICHelix_CrossSections.ICCrossSection_Custom
                        If cData.DirectionReversed Then
                            If bMirror Then
                                GetFinalRadius = dblRadius + cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax)
                            Else
                                GetFinalRadius = dblRadius - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin)
                            End If
                        Else
                            If bMirror Then
                                GetFinalRadius = dblRadius - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin)
                            Else
                                GetFinalRadius = dblRadius + cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax)
                            End If
                        End If
                    Case Else
                        GetFinalRadius = dblRadius
                End Select
            Case 1 'centerline of wire or bulk
                Select Case cData.CrossSectionType
                    Case ICHelix_CrossSections.ICCrossSection_Circular
                        GetFinalRadius = dblRadius - cData.CrossSectionDimension(1)
                    Case ICHelix_CrossSections.ICCrossSection_Triangular
                        GetFinalRadius = dblRadius - cData.CrossSectionDimension(1)
                    Case ICHelix_CrossSections.ICCrossSection_Square
                        GetFinalRadius = dblRadius - cData.CrossSectionDimension(1)
                    ' Here the sides swap: agreement adds XMin, and disagreement subtracts XMax.
                    Case ICHelix_CrossSections.ICCrossSection_Custom
                        If cData.DirectionReversed Then
                            If bMirror Then
                                GetFinalRadius = dblRadius + cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin)
                            Else
                                GetFinalRadius = dblRadius - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax)
                            End If
                        Else
                            If bMirror Then
                                GetFinalRadius = dblRadius - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax)
                            Else
                                GetFinalRadius = dblRadius + cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin)
                            End If
                        End If
                End Select
            Case 2 'inside corner
                Select Case cData.CrossSectionType
                    Case ICHelix_CrossSections.ICCrossSection_Circular
                        GetFinalRadius = dblRadius - cData.CrossSectionDimension(1) / 2
                    Case ICHelix_CrossSections.ICCrossSection_Triangular
                        GetFinalRadius = dblRadius - cData.CrossSectionDimension(1) / 2
                    Case ICHelix_CrossSections.ICCrossSection_Square
                        GetFinalRadius = dblRadius - cData.CrossSectionDimension(1) / 2
                    Case ICHelix_CrossSections.ICCrossSection_Custom
                        GetFinalRadius = dblRadius
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Applies the box sizing, anchor move and placement of PositionProfiles to the single profile
    ''' under component type 15, treating it as the first of two sections. The helix is neither
    ''' renumbered nor updated here.
    ''' </summary>
    Public Sub PositionSweepProfile(ByRef cData As CHelixData, ByVal MirrorProfiles As Boolean)
        Dim i As Integer
        Dim lngProfileCount As Integer
        Dim objSizebox As Object

        Dim dblDegrees As Double

        Dim dblTMX As Double, dblAngle As Double

        Dim dblOffsetZ As Double
        Dim dblTotalDegrees As Double
        Dim dblHeight As Double
        Dim tmpComponent As Object
        Dim objProfileArray As Object
        Dim uConversion As New UnitUtils
        Dim dblRadius As Double
        Dim dblXSize As Double, dblYSize As Double
        Dim CPOSNEW As New ICPosition, CPOSMoveCS As New ICPosition
        Dim dblZRot As Double

        ' The start position comes from the sweep profile's own position component, not from the
        ' first loft section.
        SetStartPositionSweep(Edit.cEditHelix)

        CPOSNEW.Shape = cData.Helix
        CPOSNEW.GetAnchorPosition()

        If cData.Radius(ICHelix_Radii.ICRadius_Base) > cData.Radius(ICHelix_Radii.ICRadius_Final) Then
            dblRadius = cData.Radius(ICHelix_Radii.ICRadius_Base)
        ElseIf cData.Radius(ICHelix_Radii.ICRadius_Base) < cData.Radius(ICHelix_Radii.ICRadius_Final) Then
            dblRadius = cData.Radius(ICHelix_Radii.ICRadius_Final)
        Else
            dblRadius = cData.Radius(ICHelix_Radii.ICRadius_Base)
        End If

        dblRadius = GetFinalRadius(dblRadius, cData, MirrorProfiles)

        Select Case cData.CrossSectionType
            Case ICHelix_CrossSections.ICCrossSection_Circular
                dblXSize = dblRadius * 2 + cData.CrossSectionDimension(1) * 2
                dblYSize = cData.Height + cData.CrossSectionDimension(1)
            Case ICHelix_CrossSections.ICCrossSection_Triangular
                dblXSize = dblRadius * 2 + cData.CrossSectionDimension(1) * 2
                dblYSize = cData.Height + cData.CrossSectionDimension(2)
            Case ICHelix_CrossSections.ICCrossSection_Square
                dblXSize = dblRadius * 2 + cData.CrossSectionDimension(1) * 2
                dblYSize = cData.Height + cData.CrossSectionDimension(2)
            Case ICHelix_CrossSections.ICCrossSection_Custom
                dblXSize = cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax) - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin) 'find x distance
                dblXSize = (dblRadius + dblXSize) * 2 'set minimum type plus width *2 is box size
                dblYSize = cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMax) - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMin)
                dblYSize = cData.Height + dblYSize

        End Select
        objSizebox = cData.Helix.Components(CType(1, EyeShapeComponentTypes)).Item(1)
        objSizebox.Variable(CType(1, EyeSizeboxComponentVariables)).Value = dblXSize
        objSizebox.Variable(CType(2, EyeSizeboxComponentVariables)).Value = dblYSize
        objSizebox.Variable(CType(3, EyeSizeboxComponentVariables)).Value = dblXSize
        SetAnchorPosition(cData.Helix, 5, dblXSize / 2, 0, dblXSize / 2)

        CPOSMoveCS.Shape = cData.Helix
        CPOSMoveCS.GetAnchorPosition()

        '5.1a Change; Correct Empty Helix Positioning Bounding Box Error
        dblStartPosX = CPOSMoveCS.AnchorPosX
        '5.1a End
        dblStartPosZ = dblStartPosZ - (CPOSNEW.AnchorPosZ - CPOSMoveCS.AnchorPosZ)

        ' Positions the single sweep profile with the same placement rules that PositionProfiles
        ' uses for each cross-section.
        ' The sweep profile sits at the helix start, the first of a start and end pair.
        i = 1
        lngProfileCount = 2
        ' Profile of the first item of component type 15; the rest of the method, including the
        ' rotation, works on this one object.
        objProfileArray = cData.Helix.Components(CType(15, EyeShapeComponentTypes)).Item(1).Profile
        tmpComponent = objProfileArray.Components(CType(4, EyeShapeComponentTypes)).Item(1)
        ' Index 1 of 2 makes GetHeight and GetAngle both return 0. The profile therefore sits at
        ' the start height with X at minus the adjusted base radius and Z at 0, before offsets.
        dblHeight = GetHeight(cData.Pitch(ICHelix_Pitches.ICPitch_Initial), cData.Pitch(ICHelix_Pitches.ICPitch_Final), i, lngProfileCount, cData.Height)
        dblRadius = GetFinalRadius(GetRadius(cData.Radius(ICHelix_Radii.ICRadius_Base), cData.Radius(ICHelix_Radii.ICRadius_Final), cData.Height, dblHeight), cData, MirrorProfiles)
        dblTotalDegrees = GetDegrees(cData)
        dblAngle = GetAngle(i, lngProfileCount, dblTotalDegrees)

        dblTMX = GetXPos(dblRadius, dblAngle)
        dblOffsetZ = GetZPos(dblRadius, dblAngle, cData.DirectionReversed)

        tmpComponent.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value = dblStartPosX + dblTMX + cData.PositionShift(1) 'add offsets to base values
        tmpComponent.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value = dblStartPosY + dblHeight + cData.PositionShift(2)
        tmpComponent.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value = dblStartPosZ + dblOffsetZ + cData.PositionShift(3)
        tmpComponent.Variable(CType(4, EyePositionAndAnchorComponentVariables)).Value = 0
        tmpComponent.Variable(CType(6, EyePositionAndAnchorComponentVariables)).Value = 0
        tmpComponent.Variable(CType(5, EyePositionAndAnchorComponentVariables)).Value = 1
        If cData.DirectionReversed Then
            dblDegrees = uConversion.ConvertUnits(tApp.objPage, (-dblAngle + 180), UnitUtils.ICUnit.eDegrees, UnitUtils.ICUnit.eRadians)
            tmpComponent.Variable(CType(7, EyePositionAndAnchorComponentVariables)).Value = dblDegrees
        Else
            dblDegrees = uConversion.ConvertUnits(tApp.objPage, dblAngle, UnitUtils.ICUnit.eDegrees, UnitUtils.ICUnit.eRadians)
            tmpComponent.Variable(CType(7, EyePositionAndAnchorComponentVariables)).Value = dblDegrees
        End If
        tmpComponent.Variable(CType(9, EyePositionAndAnchorComponentVariables)).Value = 0
        If cData.FitCrossSections Then
            If cData.DirectionReversed Then
                dblZRot = -(90 - GetHelixAngle(cData)) * (3.14159265358979 / 180)
            Else
                dblZRot = (90 - GetHelixAngle(cData)) * (3.14159265358979 / 180)
            End If
            objProfileArray.Rotate(CType(3, EyePositionAndAnchorComponentVariables), dblZRot)
        End If

        uConversion = Nothing
        CPOSNEW = Nothing
        CPOSMoveCS = Nothing
    End Sub

    ''' <summary>
    ''' Works like SetStartPosition but reads the first position component of the type 15 profile,
    ''' adding one when none exists.
    ''' </summary>
    Public Sub SetStartPositionSweep(ByRef cData As CHelixData)
        Dim oldSizebox As Object, oldLink As Object

        oldSizebox = cData.Helix.Components(CType(15, EyeShapeComponentTypes)).Item(1).Profile
        If oldSizebox.Components(CType(4, EyeShapeComponentTypes)).Count = 0 Then
            oldLink = oldSizebox.Components(CType(4, EyeShapeComponentTypes)).Add
        Else
            oldLink = oldSizebox.Components(CType(4, EyeShapeComponentTypes)).Item(1)
        End If

        dblStartPosX = oldLink.Variable(CType(1, EyePositionAndAnchorComponentVariables)).Value
        dblStartPosY = oldLink.Variable(CType(2, EyePositionAndAnchorComponentVariables)).Value
        dblStartPosZ = oldLink.Variable(CType(3, EyePositionAndAnchorComponentVariables)).Value

    End Sub

    ''' <summary>
    ''' Rebuilds the sweep profile's outline with SetProfilePaths and removes the components it held
    ''' before. For a custom section, it then moves the profile so its XMax sits at 0 and its Y
    ''' centre at 0. Finally it refreshes the stored bounding box and section dimensions from the
    ''' moved shape.
    ''' </summary>
    Public Sub ChangeSweepCrossSection(ByRef cData As CHelixData, ByRef bMirrorProfile As Boolean)
        Dim lngTotalArray As Integer
        Dim i As Integer
        Dim tmpComponent As Object
        Dim dblDX, dblDY, dblDZ As Double
        Dim oldProfileCount As Integer
        Dim oldComponents As Object
        Dim DirReversed As Boolean

        Dim Shape As ZALRIDORCommon.ICShape

        oldComponents = cData.Helix.Components(CType(15, EyeShapeComponentTypes)).Item(1).Profile
        oldProfileCount = oldComponents.Components(CType(3, EyeShapeComponentTypes)).Count
        lngTotalArray = oldProfileCount
        DirReversed = cData.DirectionReversed
        ' DirectionReversed is forced off for this call, so a built-in sweep outline is always
        ' drawn on the negative X side. The caller's value is restored straight after.
        cData.DirectionReversed = False
        SetProfilePaths(oldComponents, cData, bMirrorProfile)
        cData.DirectionReversed = DirReversed
        ' Same count-then-remove pattern as ChangeCrossSections: the old entries at positions n
        ' down to 1 are removed, highest first.
        For i = 1 To lngTotalArray
            tmpComponent = oldComponents.Components(CType(3, EyeShapeComponentTypes)).Item(lngTotalArray + 1 - i)
            oldComponents.Components(CType(3, EyeShapeComponentTypes)).Remove(tmpComponent)
        Next

        'Move the Profile to the original axis system so the values will be correct.
        If cData.CrossSectionType = ICHelix_CrossSections.ICCrossSection_Custom Then
            oldComponents = cData.Helix.Components(CType(15, EyeShapeComponentTypes)).Item(1).Profile
            ' dblDZ is never assigned and stays 0. For example, X bounds of -3 to 5 and Y bounds
            ' of 2 to 6 give a move of -5 in X and -4 in Y.
            dblDX = -cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax)
            dblDY = -(cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMax) + cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMin)) / 2
            oldComponents.MoveProfileShape(dblDX, dblDY, dblDZ)
            'Reset the Profile Bounding Box
            Shape = New ZALRIDORCommon.ICShape
            Shape.Shape = oldComponents
            ' Bounds are re-read from the moved shape through ICShape, so later sizing in
            ' PositionSweepProfile and GetFinalRadius uses the new position.
            cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin) = Shape.BoundingBox(ZALRIDORCommon.ICShape.ICBoundingBoxIndices.eBBX1)
            cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax) = Shape.BoundingBox(ZALRIDORCommon.ICShape.ICBoundingBoxIndices.eBBX2)
            cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMin) = Shape.BoundingBox(ZALRIDORCommon.ICShape.ICBoundingBoxIndices.eBBY1)
            cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMax) = Shape.BoundingBox(ZALRIDORCommon.ICShape.ICBoundingBoxIndices.eBBY2)
            Shape = Nothing
        End If
        'Reset the Cross Section Dimensions
        If cData.CrossSectionType = ICHelix_CrossSections.ICCrossSection_Custom Then
            ' Dimension 1 becomes the X extent and dimension 2 the Y extent of the refreshed
            ' bounds.
            cData.CrossSectionDimension(1) = cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMax) - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_XMin)
            cData.CrossSectionDimension(2) = cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMax) - cData.ProfileBoundingBox(ICHelix_CustXSecDims.ICHelixDim_YMin)
        End If

    End Sub

End Module
