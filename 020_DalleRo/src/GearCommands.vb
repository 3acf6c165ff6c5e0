' Holds the program-wide state, shared through a module: the current parameters for five gear
' kinds, a second set of the same structures for earlier values, loosely typed handles for host
' objects, and integer constants for gear types, stored-variable indices and field IDs. Members of
' a Module are shared and need no qualifier, so any form or class in the project reads and writes
' the same single copy. Option Strict Off lets the Object-typed members be used with late-bound
' calls. Each gear kind has a matching structure, a block of variable indices and a block of field
' IDs.
Option Strict Off
Option Explicit On

Module Utils

#Region "Variables"
#Region "Gear Type Definitions"
''' <summary>
''' Tab positions run 0 to 4 in the same order and with the same values as the GEAR_ constants
''' below, so a tab value and a gear-type constant convert directly, e.g. TabIndices.Bevel = 2 =
''' GEAR_BEVEL.
''' </summary>
Public Enum TabIndices
Spur = 0
Helical = 1
Bevel = 2
Worm = 3
Rack = 4
End Enum
#End Region '-----------------------------------------------------
#End Region 'Variables

Public m_objForm As UIForm  ' Main form instance

'CX Interface
Public cGearPosition As ICAOCommon.ICPosition
''' <summary>
''' These handles are typed As Object and resolved at run time under Option Strict Off, so a
''' misspelled member on them fails only when that line executes, not at compile time.
''' </summary>
Public objApp As Object
Public objPage As Object
Public objDropParent As Object
Public bInitializing As Boolean
Public bEditingGear As Boolean
Public bLostFocus As Boolean
Public objControl As Object
Public bValidationNeeded As Boolean
Public bInValidation As Boolean

#Region "Error Validation Code"

Public Const INVOLUTE_PRECISION As Short = 5
Public bSwitchingFields As Boolean
Public Const PI As Double = 3.14159265358979

#End Region 'Error Validation Code

#Region "Gear Definitions"
Public objEditShape As Object

' Gear type constants
Public Const GEAR_SPUR As Short = 0
Public Const GEAR_HELICAL As Short = 1
Public Const GEAR_BEVEL As Short = 2
Public Const GEAR_WORM As Short = 3
Public Const GEAR_RACK As Short = 4

'Variable Name constants
Public Const VAR_SPUR_INTERNAL As Short = 0
''' <summary>
''' Spur variable indices run 0 to 9 without gaps, and the version entry sits apart at 20, the same
''' slot every gear kind uses.
''' </summary>
Public Const VAR_SPUR_GEARTHICKNESS As Short = 1
Public Const VAR_SPUR_HOLERADIUS As Short = 2
Public Const VAR_SPUR_OUTSIDERADIUS As Short = 3
Public Const VAR_SPUR_PITCHRADIUS As Short = 4
Public Const VAR_SPUR_ROOTRADIUS As Short = 5
Public Const VAR_SPUR_NUMBERTEETH As Short = 6
Public Const VAR_SPUR_TOOTHPROFILE As Short = 7
Public Const VAR_SPUR_PRESSUREANGLE As Short = 8
Public Const VAR_SPUR_FILLETTEETH As Short = 9
''' <summary>
''' VAR_SPUR_VERSION (20) is an index, while the VERSION_ constants after it are values for that
''' slot; every kind follows the same pattern of 10, 20 and 21 added to a hundreds digit one more
''' than its GEAR_ constant, e.g. spur 110/120/121, helical 210/220/221. Only spur also has
''' VERSION_ORIGINAL = 0.
''' </summary>
Public Const VAR_SPUR_VERSION As Short = 20
Public Const VAR_SPUR_VERSION_ORIGINAL As Short = 0
Public Const VAR_SPUR_VERSION_10 As Short = 110
Public Const VAR_SPUR_VERSION_30 As Short = 120
Public Const VAR_SPUR_VERSION_31 As Short = 121
''' <summary>
''' Each VERINFO equals that kind's VERSION_31 value (121, 221, 321, 421, 521).
''' </summary>
Public Const VAR_SPUR_VERINFO As Short = 121

''' <summary>
''' Helical indices are shifted up by one from spur because slot 0 holds the helical type; the
''' helical-only entries take 11 to 13.
''' </summary>
Public Const VAR_HELICAL_TYPE As Short = 0
Public Const VAR_HELICAL_INTERNAL As Short = 1
Public Const VAR_HELICAL_GEARTHICKNESS As Short = 2
Public Const VAR_HELICAL_HOLERADIUS As Short = 3
Public Const VAR_HELICAL_OUTSIDERADIUS As Short = 4
Public Const VAR_HELICAL_PITCHRADIUS As Short = 5
Public Const VAR_HELICAL_ROOTRADIUS As Short = 6
Public Const VAR_HELICAL_NUMBERTEETH As Short = 7
Public Const VAR_HELICAL_TOOTHPROFILE As Short = 8
Public Const VAR_HELICAL_PRESSUREANGLE As Short = 9
Public Const VAR_HELICAL_FILLETTEETH As Short = 10
Public Const VAR_HELICAL_GROOVEWIDTH As Short = 11
Public Const VAR_HELICAL_STAGGERRATIO As Short = 12
Public Const VAR_HELICAL_HELIXANGLE As Short = 13
Public Const VAR_HELICAL_VERSION As Short = 20
Public Const VAR_HELICAL_VERSION_10 As Short = 210
Public Const VAR_HELICAL_VERSION_30 As Short = 220
Public Const VAR_HELICAL_VERSION_31 As Short = 221
Public Const VAR_HELICAL_VERINFO As Short = 221

''' <summary>
''' Bevel has a type entry at 0 but no internal flag, so its shared entries keep the spur numbers 1
''' to 9; 10 to 12 hold the bevel-only angles.
''' </summary>
Public Const VAR_BEVEL_TYPE As Short = 0
Public Const VAR_BEVEL_GEARTHICKNESS As Short = 1
Public Const VAR_BEVEL_HOLERADIUS As Short = 2
Public Const VAR_BEVEL_OUTSIDERADIUS As Short = 3
Public Const VAR_BEVEL_PITCHRADIUS As Short = 4
Public Const VAR_BEVEL_ROOTRADIUS As Short = 5
Public Const VAR_BEVEL_NUMBERTEETH As Short = 6
Public Const VAR_BEVEL_TOOTHPROFILE As Short = 7
Public Const VAR_BEVEL_PRESSUREANGLE As Short = 8
Public Const VAR_BEVEL_FILLETTEETH As Short = 9
Public Const VAR_BEVEL_PITCHANGLE As Short = 10
Public Const VAR_BEVEL_SKEWANGLE As Short = 11
Public Const VAR_BEVEL_ZEROLANGLE As Short = 12
Public Const VAR_BEVEL_VERSION As Short = 20
Public Const VAR_BEVEL_VERSION_10 As Short = 310
Public Const VAR_BEVEL_VERSION_30 As Short = 320
Public Const VAR_BEVEL_VERSION_31 As Short = 321
Public Const VAR_BEVEL_VERINFO As Short = 321

''' <summary>
''' Worm has no thickness, bore, tooth profile or fillet entries; indices 0 to 6 cover the two
''' lengths, three radii, coil count and pressure angle.
''' </summary>
Public Const VAR_WORM_LENGTH As Short = 0
Public Const VAR_WORM_SHAFTLENGTH As Short = 1
Public Const VAR_WORM_OUTSIDERADIUS As Short = 2
Public Const VAR_WORM_PITCHRADIUS As Short = 3
Public Const VAR_WORM_ROOTRADIUS As Short = 4
Public Const VAR_WORM_NUMBERCOILS As Short = 5
Public Const VAR_WORM_PRESSUREANGLE As Short = 6
Public Const VAR_WORM_VERSION As Short = 20
Public Const VAR_WORM_VERSION_10 As Short = 410
Public Const VAR_WORM_VERSION_30 As Short = 420
Public Const VAR_WORM_VERSION_31 As Short = 421
Public Const VAR_WORM_VERINFO As Short = 421

''' <summary>
''' Rack indices 0 to 6 start with thickness, length and base height in place of the radii the round
''' gears use.
''' </summary>
Public Const VAR_RACK_RACKTHICKNESS As Short = 0
Public Const VAR_RACK_RACKLENGTH As Short = 1
Public Const VAR_RACK_BASEHEIGHT As Short = 2
Public Const VAR_RACK_NUMBERTEETH As Short = 3
Public Const VAR_RACK_TOOTHPROFILE As Short = 4
Public Const VAR_RACK_PRESSUREANGLE As Short = 5
Public Const VAR_RACK_FILLETTEETH As Short = 6
Public Const VAR_RACK_VERSION As Short = 20
Public Const VAR_RACK_VERSION_10 As Short = 510
Public Const VAR_RACK_VERSION_30 As Short = 520
Public Const VAR_RACK_VERSION_31 As Short = 521
Public Const VAR_RACK_VERINFO As Short = 521
#End Region 'Gear Definitions

#Region "Current Gear Data"

'Current Gear Data
Public typSpurGearData As SpurGearData
Public typHelicalGearData As HelicalGearData
Public typBevelGearData As BevelGearData
Public typWormData As WormData
Public typRackGearData As RackGearData

#End Region 'Current Gear Data

#Region "Old Data and Gear Control"

Public objOldGear As Object
Public lngOldTab As Integer

' Old Gear Data
Public typOldSpurGearData As SpurGearData
Public typOldHelicalGearData As HelicalGearData
Public typOldBevelGearData As BevelGearData
Public typOldWormData As WormData
Public typOldRackGearData As RackGearData

#End Region 'Old Data and Gear Control

#Region "Field locking"

''' <summary>
''' Field IDs run 1 to 39 without gaps or repeats across all five kinds, so one ID alone identifies
''' both gear kind and field; the expression-server handlers compare UserID against these. Unlike
''' the VAR_ indices they do not restart at zero for each kind.
''' </summary>
Public Const FIELD_SPURGEAR_THICKNESS As Short = 1
Public Const FIELD_SPURGEAR_BORERADIUS As Short = 2
Public Const FIELD_SPURGEAR_OUTSIDERADIUS As Short = 3
Public Const FIELD_SPURGEAR_PITCHRADIUS As Short = 4
Public Const FIELD_SPURGEAR_ROOTRADIUS As Short = 5
Public Const FIELD_SPURGEAR_NUMBERTEETH As Short = 6
Public Const FIELD_SPURGEAR_PRESSUREANGLE As Short = 7

Public Const FIELD_HELICALGEAR_THICKNESS As Short = 8
Public Const FIELD_HELICALGEAR_BORERADIUS As Short = 9
Public Const FIELD_HELICALGEAR_OUTSIDERADIUS As Short = 10
Public Const FIELD_HELICALGEAR_PITCHRADIUS As Short = 11
Public Const FIELD_HELICALGEAR_ROOTRADIUS As Short = 12
Public Const FIELD_HELICALGEAR_NUMBERTEETH As Short = 13
Public Const FIELD_HELICALGEAR_PRESSUREANGLE As Short = 14
Public Const FIELD_HELICALGEAR_HELIXANGLE As Short = 15
Public Const FIELD_HELICALGEAR_GROOVEWIDTH As Short = 16
Public Const FIELD_HELICALGEAR_STAGGERRATIO As Short = 17

Public Const FIELD_BEVELGEAR_THICKNESS As Short = 18
Public Const FIELD_BEVELGEAR_BORERADIUS As Short = 19
Public Const FIELD_BEVELGEAR_OUTSIDERADIUS As Short = 20
Public Const FIELD_BEVELGEAR_PITCHRADIUS As Short = 21
Public Const FIELD_BEVELGEAR_ROOTRADIUS As Short = 22
Public Const FIELD_BEVELGEAR_NUMBERTEETH As Short = 23
Public Const FIELD_BEVELGEAR_PRESSUREANGLE As Short = 24
Public Const FIELD_BEVELGEAR_PITCHANGLE As Short = 25
Public Const FIELD_BEVELGEAR_SKEWANGLE As Short = 26
Public Const FIELD_BEVELGEAR_ZEROLANGLE As Short = 27

Public Const FIELD_WORM_THREADEDLENGTH As Short = 28
Public Const FIELD_WORM_SHAFTLENGTH As Short = 29
Public Const FIELD_WORM_OUTSIDERADIUS As Short = 30
Public Const FIELD_WORM_PITCHRADIUS As Short = 31
Public Const FIELD_WORM_ROOTRADIUS As Short = 32
Public Const FIELD_WORM_NUMBERCOILS As Short = 33
Public Const FIELD_WORM_PRESSUREANGLE As Short = 34

''' <summary>
''' As in every block, tooth profile and the fillet flag get no field ID; only numeric entries have
''' one.
''' </summary>
Public Const FIELD_RACKGEAR_THICKNESS As Short = 35
Public Const FIELD_RACKGEAR_LENGTH As Short = 36
Public Const FIELD_RACKGEAR_BASEHEIGHT As Short = 37
Public Const FIELD_RACKGEAR_NUMBERTEETH As Short = 38
Public Const FIELD_RACKGEAR_PRESSUREANGLE As Short = 39
#End Region 'Field locking

#Region "Gear Data Structures"
''' <summary>
''' Each structure holds only value-type fields, so assigning one variable to another copies every
''' value and later changes to one leave the other untouched.
''' </summary>
Public Structure SpurGearData

Public bInternal As Boolean

Public dblGearThickness As Double
Public dblHoleRadius As Double
Public dblOutsideRadius As Double
Public dblPitchRadius As Double
Public dblRootRadius As Double
Public intNumberTeeth As Short
Public lngToothProfile As Integer
Public dblPressureAngle As Double
Public bFilletTeeth As Boolean
End Structure

Public Structure HelicalGearData

Public lngHelicalGearType As Integer
Public bInternal As Boolean

Public dblGearThickness As Double
Public dblHoleRadius As Double
Public dblOutsideRadius As Double
Public dblPitchRadius As Double
Public dblRootRadius As Double
Public intNumberTeeth As Short
Public lngToothProfile As Integer
Public dblPressureAngle As Double
Public bFilletTeeth As Boolean
Public dblGrooveWidth As Double
Public dblStaggerRatio As Double
Public dblHelixAngle As Double
End Structure

Public Structure BevelGearData

Public lngBevelGearType As Integer

Public dblGearThickness As Double
Public dblHoleRadius As Double
Public dblOutsideRadius As Double
Public dblPitchRadius As Double
Public dblRootRadius As Double
Public intNumberTeeth As Short
Public lngToothProfile As Integer
Public dblPressureAngle As Double
Public bFilletTeeth As Boolean
Public dblPitchAngle As Double
Public dblSkewAngle As Double
Public dblZerolAngle As Double
End Structure

Public Structure WormData

Public dblWormLength As Double
Public dblShaftLength As Double
Public dblOutsideRadius As Double
Public dblPitchRadius As Double
Public dblRootRadius As Double
Public intNumberCoils As Short
Public dblPressureAngle As Double
End Structure

Public Structure RackGearData

Public dblRackThickness As Double
Public dblRackLength As Double
Public dblBaseHeight As Double
''' <summary>
''' Declared Double, while the other structures keep tooth counts as Short; moving a count between
''' rack and another kind converts implicitly under Option Strict Off.
''' </summary>
Public intNumberTeeth As Double
Public lngToothProfile As Integer
Public dblPressureAngle As Double
Public bFilletTeeth As Boolean
End Structure
#End Region 'Gear Data Structures

End Module
