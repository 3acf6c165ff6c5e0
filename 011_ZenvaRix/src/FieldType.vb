''' <summary>
''' The id the dialog's length field is registered under with the expression server; the same
''' number as FIELD_LENGTH, which SetFieldValue and GetFieldValue are given.
''' </summary>
Friend Enum FieldType
    ICPARAM_LENGTH = BeamMod.FIELD_LENGTH
End Enum
