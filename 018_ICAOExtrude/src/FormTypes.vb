''' <summary>
''' The ids the dialogs' expression fields are registered under; the same numbers as FIELD_HEIGHT,
''' FIELD_THICKNESS and FIELD_ANGLE, which SetFieldValue and ValidateField are given.
''' </summary>
Friend Enum FieldType
    BLIND_HEIGHT = Interface_Renamed.FIELD_HEIGHT
    THICKNESS = Interface_Renamed.FIELD_THICKNESS
    TAPER_ANGLE = Interface_Renamed.FIELD_ANGLE
End Enum

''' <summary>
''' The items UIForm hands to UpdatePreview. A validated field has copied taper, wall thickness and
''' height together, so it updates them together (ITEM_BASE); the reverse box the direction.
''' </summary>
Friend Enum UpdateTypes
    UPDATE_TAPER = Interface_Renamed.ITEM_BASE
    UPDATE_REVERSE = Interface_Renamed.ITEM_DIRECTION
End Enum

''' <summary>
''' The button that closed the extrude dialog, kept in lngCommandContext.
''' </summary>
Friend Enum enumCommandContext
    CMD_CONTEXT_OK = Interface_Renamed.CMD_CONTEXT_OK
    CMD_CONTEXT_CANCEL = Interface_Renamed.CMD_CONTEXT_CANCEL
End Enum
