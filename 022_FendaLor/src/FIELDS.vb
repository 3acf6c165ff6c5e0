''' <summary>
''' User IDs of the gear dialog's bevel, worm and rack expression fields, as that dialog registers
''' them with AddField.
''' </summary>
Public Enum FIELDS
    BEVELSKEWANGLE = 26
    BEVELZEROLANGLE = 27
    WORMTHREADLENGTH = 28
    WORMSHAFTLENGTH = 29
    WORMRADIUSOUTSIDE = 30
    WORMRADIUSSELECTED = 31
    WORMRADIUS = 32
    WORMCOILS = 33
    WORMPRESSUREANGLE = 34
    RACKTHICKNESS = 35
    RACKLENGTH = 36
    RACKBASEHEIGHT = 37
    RACKNUMTEETH = 38
    RACKPRESSUREANGLE = 39
End Enum
