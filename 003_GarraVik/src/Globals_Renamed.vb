' Holds module-wide constants and shared state: two name strings, a late-bound object reference, a
' private counter, and Short codes grouped by prefix (DG, MB, SB, SN, TN) that run from 101 to 139
' and from 151 to 157. Option Strict Off lets members of objLangDLL be called through late
' binding, since it is typed Object, while Option Explicit On still requires every variable to be
' declared.
Option Strict Off
Option Explicit On

Module Globals_Renamed
    Public Const DLL_NAME As String = "CX_ZenvaRix"
    Public Const PROJECT_NAME As String = "ZenvaRix"
    ''' <summary>
    ''' Because this is typed Object, member calls on it are resolved at run time, and it is Nothing
    ''' until something assigns it.
    ''' </summary>
    Public objLangDLL As Object
    ''' <summary>
    ''' Dim at module level makes this counter Private to the module, and it starts at 0.
    ''' </summary>
    Dim lngNumLocks As Integer

    ''' <summary>
    ''' The codes from 101 to 116 form one unbroken block, and the numbering carries on through the
    ''' MB and SB groups below.
    ''' </summary>
    Public Const DG_WINDOW_TITLE As Short = 101
    Public Const DG_FRAME_TYPES_CAPTION As Short = 102
    Public Const DG_FRAME_PARAMETERS_CAPTION As Short = 103
    Public Const DG_OPT_CSECTION_W_LIPS_TOOLTIP As Short = 104
    Public Const DG_OPT_CSECTION_WO_LIPS_TOOLTIP As Short = 105
    Public Const DG_OPT_ZSECTION_W_LIPS_TOOLTIP As Short = 106
    Public Const DG_OPT_ZSECTION_WO_LIPS_TOOLTIP As Short = 107
    Public Const DG_OPT_ANGLES_W_LIPS_TOOLTIP As Short = 108
    Public Const DG_OPT_ANGLES_WO_LIPS_TOOLTIP As Short = 109
    Public Const DG_OPT_HATSECTION_WO_LIPS_TOOLTIP As Short = 110
    Public Const DG_OPT_BOXSECTION_TOOLTIP As Short = 111
    Public Const DG_LBL_DESIGNATION_CAPTION As Short = 112
    Public Const DG_LBL_LENGTH_CAPTION As Short = 113
    Public Const DG_LBL_NOTE_CAPTION As Short = 114
    Public Const DG_BTN_OK_CAPTION As Short = 115
    Public Const DG_BTN_CANCEL_CAPTION As Short = 116

    Public Const MB_EXPRESSION_ERROR_TITLE As Short = 117
    Public Const MB_EXPRESSION_ERROR_CIRC_DEPENDENCY As Short = 118
    Public Const MB_EXPRESSION_ERROR_LENGTH As Short = 119
    Public Const MB_ERROR_BAD_DESIGNATION As Short = 120
    ''' <summary>
    ''' 151 sits outside the 117 to 120 run of the other MB codes, directly before the TN block that
    ''' starts at 152.
    ''' </summary>
    Public Const MB_ERROR_BAD_STANDARD As Short = 151

    Public Const SB_CHANGING_LENGTH As Short = 121
    Public Const SB_DESIGNATION As Short = 122
    Public Const SB_LENGTH As Short = 123
    Public Const SB_CREATING_CSECTION_W_LIPS As Short = 124
    Public Const SB_CREATING_CSECTION_WO_LIPS As Short = 125
    Public Const SB_CREATING_ZSECTION_W_LIPS As Short = 126
    Public Const SB_CREATING_ZSECTION_WO_LIPS As Short = 127
    Public Const SB_CREATING_ANGLE_W_LIPS As Short = 128
    Public Const SB_CREATING_ANGLE_WO_LIPS As Short = 129
    Public Const SB_CREATING_HATSECTION_WO_LIPS As Short = 130
    Public Const SB_CREATING_BOXSECTION As Short = 131

    ''' <summary>
    ''' SN codes 132 to 139 follow straight on from the last SB code, 131.
    ''' </summary>
    Public Const SN_CSECTION_W_LIPS As Short = 132
    Public Const SN_CSECTION_WO_LIPS As Short = 133
    Public Const SN_ZSECTION_W_LIPS As Short = 134
    Public Const SN_ZSECTION_WO_LIPS As Short = 135
    Public Const SN_ANGLE_W_LIPS As Short = 136
    Public Const SN_ANLGE_WO_LIPS As Short = 137
    Public Const SN_HATSECTION_WO_LIPS As Short = 138
    Public Const SN_BOXSECTION As Short = 139

    Public Const TN_ATYPE As Short = 152
    Public Const TN_CTYPE As Short = 153
    Public Const TN_INCTYPE As Short = 154
    Public Const TN_OUCTYPE As Short = 155
    Public Const TN_ZTYPE As Short = 156
    Public Const TN_BTYPE As Short = 157
End Module
