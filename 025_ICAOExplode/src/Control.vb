' Holds the state shared by the explode tool (the host application, page and scene objects, the
' form, the dropped shape and the advanced options), plus helpers that read that state.
' InitializeScene must run first, because it takes the application and page from DropShape and
' sets ActiveGroup from boolDropShape. DetermineChoice then reads the form's option buttons,
' stores Time and ZNormal, and starts one of three explode routines. HeightSize, CheckForScrew and
' Rotation are called per shape by the animation code to decide how far a shape moves and whether
' it also spins.
Option Strict Off
Option Explicit On

Imports ICAOCommon.ICLibrary
Imports ICAOCommon.ICShape
Imports ICAOCommon.ICPage
Imports DordaTra
Imports ICAOCommon.UnitUtils

Module Control
    '----------------------------------------------------------------------------------------------------------------
    'Active Design objects.
    '----------------------------------------------------------------------------------------------------------------
    Public objApp As Object
    ''' <summary>
    ''' The first container component of the page's own shape, as found by InitializeScene.
    ''' </summary>
    Public objAppScene As Object
    Public objAppPage As Object

    '----------------------------------------------------------------------------------------------------------------
    'Other Variables and Constants
    '----------------------------------------------------------------------------------------------------------------
    Public ActiveGroup As Boolean
    Public Time As Single
    Public ZNormal As Boolean
    ''' <summary>
    ''' Written only by CheckSelection; true when the single selected item matches the group shown
    ''' in lblSelectedGroup.
    ''' </summary>
    Public Continue_Renamed As Boolean
    ''' <summary>
    ''' Read by InitializeScene to decide whether a dropped group becomes the active group.
    ''' </summary>
    Public boolDropShape As Boolean
    Public DropShape As Object
    ''' <summary>
    ''' Every routine in this module reads or writes this form, so it must be assigned before any of
    ''' them run.
    ''' </summary>
    Public objForm As UIForm

    '----------------------------------------------------------------------------------------------------------------
    'I-C/A-O Name Utilities
    '----------------------------------------------------------------------------------------------------------------
    Public Const FIELD_MIN As Short = 1
    Public Const FIELD_MAX As Short = 2
    Public Const FIELD_TIME As Short = 3

    ''' <summary>
    ''' Only the minimum and maximum flags and distances are read here, by HeightSize, to clamp each
    ''' shape's travel distance.
    ''' </summary>
    Public tAdvacedOpt As typAdvancedOptions
    Public Structure typAdvancedOptions
        Dim bRestrictMinDist As Boolean
        Dim bRestrictMaxDist As Boolean
        Dim dblMinDistance As Double
        Dim dblMaxDistance As Double
        Dim bResetAnchors As Boolean
    End Structure

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    ' Initialize Scene
    '-------------------- ------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Public Sub InitializeScene()
        ' DropShape must refer to a shape even when boolDropShape is False, since the application
        ' object is always taken from it.
        objApp = DropShape.Application
        objAppPage = objApp.ActivePage
        ' Item(1) picks the first container component; these collections are indexed from 1.
        objAppScene = objAppPage.Shape.Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Item(1)

        If boolDropShape = True Then
            ActiveGroup = True
            objForm.lblSelectedGroup.Enabled = True
            ' The "[ name ]" format matters: CheckSelection rebuilds the same text from the
            ' selected item's name and compares the two strings.
            objForm.lblSelectedGroup.Text = "[ " & DropShape.Name & " ]"
        Else
            ActiveGroup = False
            objForm.lblSelectedGroup.Enabled = False
        End If

        ' Refresh repaints the label at once rather than waiting for the next paint.
        objForm.lblStatus.Text = ""
        objForm.lblStatus.Refresh()
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    'This Routine will veryify which option the user has chosen
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Sub DetermineChoice()
        ' The options are tested in order; if none is checked, nothing runs and Time and ZNormal
        ' keep their old values.
        If objForm.optExplodeAnim.Checked = True Then
            ' Val reads the leading number and ignores the rest, so "12s" gives 12 and non-numeric
            ' text gives 0.
            Time = Val(objForm.txtTime.Text)
            ' CheckState converts to Boolean as nonzero, so both Checked and Indeterminate count
            ' as true and only Unchecked gives False.
            If objForm.chkZNormal.CheckState Then
                ZNormal = True
            Else
                ZNormal = False
            End If
            CreateExplodedAnim()
        ElseIf objForm.optExplodeAssy.Checked = True Then
            Time = Val(objForm.txtTime.Text)
            If objForm.chkZNormal.CheckState Then
                ZNormal = True
            Else
                ZNormal = False
            End If
            CreateExplodedAssy()
        ElseIf objForm.optExplodeView.Checked = True Then
            ' The exploded view path does not read Time, so only ZNormal is refreshed before it
            ' starts.
            If objForm.chkZNormal.CheckState Then
                ZNormal = True
            Else
                ZNormal = False
            End If
            ExplodeView.CreateExplodedView()
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    'This Routine will disable all of the Controls
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Sub DisableAll()
        ' Turns off every input and the explode button, and clears the status text.
        objForm.optExplodeAnim.Enabled = False
        objForm.optExplodeAssy.Enabled = False
        objForm.optExplodeView.Enabled = False
        objForm.OptionsFrame.Enabled = False
        objForm.chkSelectedGroup.Enabled = False
        objForm.chkZNormal.Enabled = False
        objForm.lblStatus.Text = ""
        objForm.lblSelectedGroup.Enabled = False
        objForm.lblStatus.Enabled = False
        objForm.lblTime.Enabled = False
        objForm.txtTime.Enabled = False
        objForm.cmdExplode.Enabled = False
        objForm.chkNewScene.Enabled = False
        objForm.cboIncludeAssembly.Enabled = False
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    ' This routine will verify whether the shape in the drop is the 
    ' same as the shape selected. This will be useful only for the 
    ' subroutine EXPLODEASSY OR EXPLODEVIEW as this is for explode only.
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Public Sub CheckSelection()
        ' When the label is empty, Continue_Renamed is not touched and keeps whatever value it had
        ' before.
        If objForm.lblSelectedGroup.Text <> "" Then
            If objAppPage.SelectedItems.Count = 1 Then
                ' The selection must be exactly one item that is itself a group (it has one
                ' container component); otherwise the result is False.
                If objAppPage.SelectedItems.Item(1).Components(EyeShapeComponentTypes.eyeShapeComponentContainer).Count = 1 Then
                    If "[ " & objAppPage.SelectedItems.Item(1).Name & " ]" = objForm.lblSelectedGroup.Text Then
                        Continue_Renamed = True
                    Else
                        Continue_Renamed = False
                    End If
                Else
                    Continue_Renamed = False
                End If
            Else
                Continue_Renamed = False
            End If
        End If
    End Sub

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    ' This function will find out the relative distance a shape has to
    ' be animated
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Public Function HeightSize(ByRef objShape As Object) As Double
        Dim dblVolume As Double
        Dim dblTempHeight As Double
        Dim dblLength As Double
        Dim dblWidth As Double
        Dim dblHeight As Double
        Dim oShape As New ICAOCommon.ICShape

        ' The label shows the resource prefix, then the shape's name in brackets on a new line.
        objForm.lblStatus.Text = My.Resources.IDS_SB_CALCULATING_SHAPE_DIMENSIONS & Environment.NewLine & "[" & objShape.Name & "]"
        objForm.lblStatus.Refresh()
        oShape.Shape = objShape

        ' Returns the distance a shape travels, derived from its bounding box (page units, as the
        ' host gives it), in page units.
        dblLength = oShape.BoundingBox(ICBoundingBoxIndices.eyeBBIdxDimensionX)
        dblHeight = oShape.BoundingBox(ICBoundingBoxIndices.eyeBBIdxDimensionZ)
        dblWidth = oShape.BoundingBox(ICBoundingBoxIndices.eyeBBIdxDimensionY)

        ' A box of 2 by 3 by 4 gives a volume of 24, a cube root of about 2.88, and a distance of
        ' about 4.33. If any dimension is zero, the volume is zero and so is the distance, unless
        ' the minimum is applied.
        dblVolume = dblLength * dblHeight * dblWidth
        dblTempHeight = 1.5 * (dblVolume ^ (1 / 3))

        ' The minimum is applied before the maximum. If both are set and the minimum is above the
        ' maximum, the maximum wins: with a minimum of 10 and a maximum of 5, the result is 5.
        If tAdvacedOpt.bRestrictMinDist Then
            If dblTempHeight < tAdvacedOpt.dblMinDistance Then
                dblTempHeight = tAdvacedOpt.dblMinDistance
            End If
        End If

        ' The maximum applies only when its flag is set, as the minimum.
        If tAdvacedOpt.bRestrictMaxDist Then
            If dblTempHeight > tAdvacedOpt.dblMaxDistance Then
                dblTempHeight = tAdvacedOpt.dblMaxDistance
            End If
        End If

        ' The minimum and maximum are compared in page units too.
        HeightSize = dblTempHeight
    End Function

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    'This Routine will look for SCREWS in the Shape Name
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Public Function CheckForScrew(ByRef ScrewShape As Object) As Boolean
        Dim txtName As String

        txtName = ScrewShape.Name
        txtName = LCase(txtName)

        ' InStr returns a position, or 0 when the text is not found. The Or of the two positions
        ' is nonzero whenever either text occurs anywhere in the lowercased name.
        If InStr(txtName, My.Resources.IDS_STR_SCREW) Or InStr(txtName, My.Resources.IDS_STR_BOLT) Then
            CheckForScrew = True
        Else
            CheckForScrew = False
        End If
    End Function

    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    'Application of rotation on shapes having holes
    '----------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------
    Public Function Rotation() As Single
        ' A fixed full turn of 360. Animate negates it and uses it as the pan angle of the
        ' rotation key for screw and bolt shapes.
        Rotation = 360
    End Function
End Module
