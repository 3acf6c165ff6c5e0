''' <summary>
''' Folders of the library for AppUtils.
''' </summary>
Module App

    ''' <summary>
    ''' The folder this library was loaded from.
    ''' </summary>
    Public Function pubGetAppPath() As String
        Return My.Application.Info.DirectoryPath
    End Function

    ''' <summary>
    ''' The folder of the binaries the tools share: the suite's parts are installed side by side
    ''' with this library.
    ''' </summary>
    Public Function pubGetCommonBinariesPath() As String
        Return pubGetAppPath()
    End Function

End Module
