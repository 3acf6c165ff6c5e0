''' <summary>
''' GetObject with no path attaches to a running object by its class. Mono has no table of running
''' objects, so VB's own GetObject finds nothing: the running application comes from the host
''' stand-in.
''' </summary>
Module RunningObjects
    Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Return CadHost.RunningObjects.GetObject(PathName, [Class])
    End Function
End Module
