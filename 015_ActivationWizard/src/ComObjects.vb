''' <summary>
''' CreateObject by ProgId. Mono has no COM registry, so VB's own CreateObject finds nothing: the classes
''' come from the stand-ins beside the program (MAPI.Session, Microsoft.XMLHTTP), found by the host
''' stand-in's lookup.
''' </summary>
Module ComObjects
    Function CreateObject(ByVal ProgId As String) As Object
        Return CadHost.Hosted.CreateObject(ProgId)
    End Function
End Module
