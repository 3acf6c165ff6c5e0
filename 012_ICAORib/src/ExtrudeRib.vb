''' <summary>
''' Handles a shape drop: resets the arrow-created flag, runs OnDrop on the dropped shape, then
''' releases the shared module-level objects so the next drop starts fresh.
''' </summary>
<System.Runtime.InteropServices.Guid("1A21B441-CA64-4746-8BCC-8AA21685D585")> _
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.ProgId("ICAORib.ExtrudeRib")> _
Public Class ExtrudeRib

    Public Sub Drop(ByRef objShape As Object, ByRef X As Integer, ByRef Y As Integer)

        'UI Arrow
        g_bUIArrowCreated = False

        ' The flag reset above makes UpdateDirectionArrow build a new arrow rather than rotate one
        ' left from an earlier drop.
        OnDrop(objShape)

        '**************
        'Cleanup object
        '**************

        CleanupObjects()

    End Sub

    ''' <summary>
    ''' Runs only after OnDrop returns, because the rib helpers read these shared objects during the
    ''' drop.
    ''' </summary>
    Private Sub CleanupObjects()

        objApplication = Nothing
        objPage = Nothing

        'Structures
        tRibPosition = Nothing
        cTransformedPosition = Nothing

        'Classes
        cUnitUtils = Nothing

        'UI Arrow
        cDirectionArrow = Nothing

        'Call the garbage collector
        System.GC.Collect()

    End Sub

End Class
