' The picture type of OLE automation, as the tree icons field names it: the host's IPictureDisp.
Namespace stdole
    Public Interface Picture
        Inherits Global.stdole.IPictureDisp
    End Interface
End Namespace
