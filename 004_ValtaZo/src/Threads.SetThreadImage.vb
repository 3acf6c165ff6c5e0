Option Strict Off
Option Explicit On

Partial Module Threads

    ''' <summary>
    ''' Puts the thread texture (THREAD_TEXTURE_FILE beside the program) on the tapped faces of the
    ''' hole, those its profile's curves 3 and 4 make; SetThreadTexture takes them off again when the
    ''' hole has no thread. One image spans 6.25 threads and wraps once around the outside diameter
    ''' (variable 18, cm); a taper-threaded hole (type 5) matches the image to its cone. Nothing is
    ''' set without a thread count or without the texture file.
    ''' </summary>
    Public Sub SetThreadImage(ByRef pHole As Object, ByVal dThreadsPerInch As Double, Optional ByVal nHoleType As Integer = 0)
        Dim szTextureFile As String
        Dim pFinish As Object
        Dim nCurveID As Integer

        szTextureFile = GetThreadPath() & "\" & THREAD_TEXTURE_FILE
        If dThreadsPerInch <= 0 Or Not System.IO.File.Exists(szTextureFile) Then Exit Sub

        For nCurveID = 3 To 4
            pFinish = pHole.AddSurFinishToShapeByCurveID(nCurveID)
            pFinish.TextureFile = szTextureFile
            If nHoleType = HoleData.EHoleTypes.HT_TaperThread Then
                pFinish.ProjectionType = DordaTra.EyeTextureProjectionTypes.eyeTptMatch
            Else
                pFinish.ProjectionType = DordaTra.EyeTextureProjectionTypes.eyeTextureProjectionTypeCylindrical
            End If
            pFinish.ProjectionWidth = PI * HoleVariables.Variable(1, 18).Value
            pFinish.ProjectionHeight = 6.25 * 2.54 / dThreadsPerInch
        Next nCurveID
    End Sub

End Module
