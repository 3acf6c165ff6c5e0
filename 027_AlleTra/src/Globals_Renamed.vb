''' <summary>
''' A Module's members are shared and need no qualifier inside the namespace, so every form and
''' class of the add-on reads the same constants and the same objLangDLL.
''' </summary>
Module Globals_Renamed

    ' Object to hold DLL for language file interaction
    Public objLangDLL As Object

    ' Constant for ICADLL name
    Public Const DLL_NAME As String = "CX_AlleTra.dll"

    ' Constant for project class name
    Public Const PROJECT_NAME As String = "AlleTra"

    ' ICADLL number of UI locks by COM Servers
    Private lngNumLocks As Integer

    ''' <summary>
    ''' Each constant is a key that selects a text from the language file, and only the number is
    ''' used for the lookup. Changing a value changes which string appears, unless the language file
    ''' entry moves with it. As Short, a value must stay within -32768 to 32767.
    ''' </summary>
    Public Const DG_WINDOW_TITLE As Short = 101                  '// Dialog window title
    Public Const DG_FRAME_TYPES_CAPTION As Short = 102                      ' // the Types frame lavel
    Public Const DG_FRAME_PARAMETERS_CAPTION As Short = 103                  ' // the Parameters frame lavel
    Public Const DG_OPT_WMSHAPES_TOOLTIP As Short = 104                      ' // the WMShapes choice tooltip
    Public Const DG_OPT_SSHAPES_TOOLTIP As Short = 105               ' // the ssShapes choice tooltip
    Public Const DG_OPT_HPSHAPES_TOOLTIP As Short = 106                      ' // the HPShapes choice tooltip
    Public Const DG_OPT_CHANNELS_TOOLTIP As Short = 107                      ' // the Channels choice tooltip
    Public Const DG_OPT_COMBOWSHAPES_TOOLTIP As Short = 108                  ' // the ComboWShapes choice tooltip
    Public Const DG_OPT_COMBOSSHAPES_TOOLTIP As Short = 109                  ' // the ComboSShapes choice tooltip
    Public Const DG_OPT_COMBOTWOCHANNELS_TOOLTIP As Short = 110          '// the ComboTwoChannels choice tooltip
    ''' <summary>
    ''' IDs 111 and 112 keep the tooltip run contiguous from 104 to 121, one per shape choice in the
    ''' Types frame.
    ''' </summary>
    Public Const DG_OPT_COMBOANGLECHANNELLONG_TOOLTIP As Short = 111
    Public Const DG_OPT_COMBOANGLECHANNELSHORT_TOOLTIP As Short = 112
    Public Const DG_OPT_WMTEES_TOOLTIP As Short = 113            ' // the WMTees choice tooltip
    Public Const DG_OPT_STEES_TOOLTIP As Short = 114             ' // the STees choice tooltip
    Public Const DG_OPT_ANGLES_TOOLTIP As Short = 115                       ' // the Angles choice tooltip
    Public Const DG_OPT_DOUBLEANLGESEQUAL_TOOLTIP As Short = 116   ' // the Double-Equal Angle choice tooltip
    Public Const DG_OPT_DOUBLEANGLESLONG_TOOLTIP As Short = 117    ' // the Y Angles choice tooltip
    Public Const DG_OPT_DOUBLEANLGESSHORT_TOOLTIP As Short = 118   ' //the X Angles choice tooltip
    Public Const DG_OPT_PIPE_TOOLTIP As Short = 119                      ' // the Pipe choice tooltip
    Public Const DG_OPT_SQUARETUBING_TOOLTIP As Short = 120             ' // the Square tubing choice tooltip
    Public Const DG_OPT_RECTANGULARTUBING_TOOLTIP As Short = 121               ' // the Rectangular tubing choice tooltip

    ''' <summary>
    ''' Subframe captions use 122 to 130. The WShapes and MShapes captions appear twice, at 122/123
    ''' and 126/127, so the shapes frame and the tees frame can each carry their own text.
    ''' </summary>
    Public Const DG_OPT_WMSHAPES_WSHAPES_CAPTION As Short = 122          ' // the WShapes subframe choice
    Public Const DG_OPT_WMSHAPES_MSHAPES_CAPTION As Short = 123          ' // the MShapes subframe choice
    Public Const DG_OPT_CHANNELS_AMERICAN_CAPTION As Short = 124         ' // the American subframe choice
    Public Const DG_OPT_CHANNELS_MISC_CAPTION As Short = 125             ' // the Miscellaneous subframe choice
    Public Const DG_OPT_WMTEES_WSHAPES_CAPTION As Short = 126            ' // the WShapes subframe choice
    Public Const DG_OPT_WMTEES_MSHAPES_CAPTION As Short = 127            ' // the MShapes subframe choice
    Public Const DG_OPT_PIPE_STANDARD_CAPTION As Short = 128             ' // the Standard subframe choice
    Public Const DG_OPT_PIPE_DOUBLE_CAPTION As Short = 129               ' // the Double subframe choice
    Public Const DG_OPT_PIPE_DOUBLEEXTRA_CAPTION As Short = 130             ' // the Double Extra subframe choice
    ''' <summary>
    ''' Dialog labels, buttons and status bar prompts use 131 to 139.
    ''' </summary>
    Public Const DG_LBL_DESIGNATION_CAPTION As Short = 131    ' // the designation label
    Public Const DG_LBL_NOMINALDIAMETER_CAPTION As Short = 132     ' // the nominal diameter label
    Public Const DB_LBL_NOMINALSIZE_CAPTION As Short = 133      '//the nominal size label
    Public Const DG_LBL_LENGTH_CAPTION As Short = 134              ' // the length label
    Public Const DG_LBL_NOTE As Short = 135                       ' // the note label text
    Public Const DG_BTN_OK_CAPTION As Short = 136          ' // OK button
    Public Const DG_BTN_CANCEL_CAPTION As Short = 137      ' // Cancel button
    Public Const DG_CBO_DESIGNATION_STATUSBAR As Short = 138     ' // Statusbar text for Designation combo box
    Public Const DG_TXT_LENGTH_STATUSBAR As Short = 139         ' // Statusbar text for Length text box

    ''' <summary>
    ''' Message box texts use 140 to 143, plus 188 further down.
    ''' </summary>
    Public Const MB_EXPRESSION_ERROR_TITLE As Short = 140          '// the title of the expression error message
    Public Const MB_EXPRESSION_ERROR_CIRC_DEPENDENCY As Short = 141          '// the error message when a circular dependency is found
    Public Const MB_EXPRESSION_ERROR_LENGTH As Short = 142         ' // the error message when the input length has been changed
    Public Const MB_ERROR_BAD_DESIGNATION As Short = 143                '// the error message when input designation from dialog is incorrect
    ''' <summary>
    ''' This ID stands out of the ascending run (it sits among 140–143 but holds 188). No other
    ''' constant in this module uses 182 to 187. A new ID must not repeat any number from 101 to
    ''' 192, or both names will load the same text.
    ''' </summary>
    Public Const MB_ERROR_BAD_STANDARD As Short = 188                  ' // the error message when there is bad standard
    ''' <summary>
    ''' Status bar texts use 144 to 164, one for each shape kind. The three double-angle variants
    ''' (159–161) have separate IDs even though their trailing comments read alike.
    ''' </summary>
    Public Const SB_CHANGING_LENGTH As Short = 144                  ' // the statusbar text while the part length is changed
    Public Const SB_CREATING_WSHAPE As Short = 145                ' // the statusbar text while the WShape is made
    Public Const SB_CREATING_MSHAPE As Short = 146                ' // the statusbar text while the MShape is made
    Public Const SB_CREATING_SSHAPE As Short = 147                ' // the statusbar text while the SShape is made
    Public Const SB_CREATING_CHANNEL As Short = 148               ' // the statusbar text while the channel is made
    Public Const SB_CREATING_HPSHAPE As Short = 149               ' //the statusbat text while the HPshape is made
    Public Const SB_CREATING_COMBOWSHAPE As Short = 150            '// the statusbar text while the Double WShape is made
    Public Const SB_CREATING_COMBOSSHAPE As Short = 151            '// the statusbar text while the Double SShape is made
    Public Const SB_CREATING_COMBOTWOCHANNELS As Short = 152             ' // the statusbar text while the combo two channels are made
    ''' <summary>
    ''' The long and short angle-channel combinations have separate status texts, matching the
    ''' tooltip pair at 111 and 112.
    ''' </summary>
    Public Const SB_CREATING_COMBOCHANNELANGLELONG As Short = 153
    Public Const SB_CREATING_COMBOCHANNELANGLESHORT As Short = 154
    Public Const SB_CREATING_WTEE As Short = 155                  ' //the statusbar text while the Wtee is made
    Public Const SB_CREATING_MTEE As Short = 156                  ' //the statusbar text while the Mtee is made
    Public Const SB_CREATING_STEE As Short = 157                  ' //the statusbar text while the STee is made
    Public Const SB_CREATING_ANGLE As Short = 158                  ' //the statusbar text while the Angle is made
    Public Const SB_CREATING_DOUBLEANLEEQUAL As Short = 159                  ' //the statusbar text while the Double Angle is made
    Public Const SB_CREATING_DOUBLEANGLELONG As Short = 160                  ' //the statusbar text while the Double Angle is made
    Public Const SB_CREATING_DOUBLEANGLESHORT As Short = 161                  ' //the statusbar text while the Double Angle is made
    Public Const SB_CREATING_PIPE As Short = 162                   ' //the statusbar text while thePipe is made
    Public Const SB_CREATING_SQUARETUBING As Short = 163                  ' //the statusbar text while the SquareTubing is made
    Public Const SB_CREATING_RECTANGULARTUBING As Short = 164                   ' //the statusbar text while the RectangularTubing is made

    ''' <summary>
    ''' IDs 165 to 178 load the pieces used to build a part number for each shape kind. The three
    ''' pipe weights (174–176) have their own pieces.
    ''' </summary>
    Public Const SN_WSHAPE As Short = 165                   ' //the part number component for W shape part number
    Public Const SN_MSHAPE As Short = 166                   ' //the part number component for M part number
    Public Const SN_HPSHAPE As Short = 167                   ' //the part number component for HP part number
    Public Const SN_SSHAPE As Short = 168                   ' //the part number component for S part number
    Public Const SN_CHANNEL As Short = 169                   ' //the part number component for Channel part number
    Public Const SN_WTEE As Short = 170                   ' //the part number component for WTee part number
    Public Const SN_MTEE As Short = 171                   ' //the part number component for MTee part number
    Public Const SN_STEE As Short = 172                   ' //the part number component for STee part number
    Public Const SN_ANGLE As Short = 173                   ' //the part number component for Angle part number
    Public Const SN_PIPE_STANDARD As Short = 174                   ' //the part number component for Standard Pipe part number
    Public Const SN_PIPE_DOUBLE As Short = 175                   ' //the part number component for Double Pipe part number
    Public Const SN_PIPE_DOUBLEEXTRA As Short = 176                   ' //the part number component for Double Extra Pipe part number
    Public Const SN_SQUARETUBING As Short = 177                   ' //the part number component for Square Tubing part number
    Public Const SN_RECTTUBING As Short = 178                   ' //the part number component for Rectangular Tubing part number
    ''' <summary>
    ''' IDs 179 to 181 load description pieces rather than part-number pieces.
    ''' </summary>
    Public Const SN_PART_PIPE As Short = 179                   ' //the description component for piperack
    Public Const SN_PART_SQUARETUBING As Short = 180                   ' //the description component for square tubing
    Public Const SN_PART_RECTTUBING As Short = 181
    ''' <summary>
    ''' Type names continue at 189 to 192, directly after the 188 assigned above.
    ''' </summary>
    Public Const TN_STHTYPE As Short = 189                   ' //the sth type
    Public Const TN_STYPE As Short = 190                   ' //the s type
    Public Const TN_CTYPE As Short = 191                   ' //the c type
    Public Const TN_ATYPE As Short = 192                   ' //the a type

End Module
