' Entry point that gets one drawing file path, runs a license check, then opens the viewer on that
' file. The path comes from the only command-line argument; otherwise the user picks it in a file
' dialog, and cancelling the dialog ends the program. The license file is looked up in the folder
' returned by GetAppFolder. The check runs only when the library does not report the add-in
' variant. dlgCADViewer is then shown modally with the chosen file.
Imports Microsoft.Win32

Module Program

    Public Sub Main(ByVal args() As String)

        Application.EnableVisualStyles()
        Dim Document As String = Nothing
        ' Only exactly one argument is taken as the path; with zero, two or more arguments the
        ' user is asked to pick a file.
        If args.Length <> 1 Then
            Dim FileDialog As New OpenFileDialog
            FileDialog.Filter = "AutoCad files (*.dwg, *.dxf)|*.dxf;*.dwg"
            If FileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Document = FileDialog.FileName
            Else
                Exit Sub
            End If
        Else
            Document = args(0)
        End If
        Dim License As New IPROMain.IPROLic
        Dim BuildDate, Tmp As Long : Dim Blocked As Boolean = False
        If Not License.IsIronCADAddinVersion Then
            License.SilentMode = False
            BuildDate = License.verifyLicense(GetAppFolder() & "\IronPROXT.lic", "", Tmp)
            If BuildDate <> 15061985 + Tmp Then Blocked = False Else Blocked = True
        Else
            Blocked = True
        End If
        Dim dlg As New dlgCADViewer
        dlg.CADFile = Document
        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens HKCU\Software and then two nested subkeys, closing each parent after its child is
    ''' opened, and reads ApplDir from the innermost key.
    ''' </summary>
    Friend Function GetAppFolder() As String
        Dim tmpReg As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software")
        Dim AppPath As String = Nothing
        If Not (tmpReg Is Nothing) Then
            Dim prevReg As RegistryKey = tmpReg
            tmpReg = tmpReg.OpenSubKey("Prirevo")
            prevReg.Close()
            If Not (tmpReg Is Nothing) Then
                prevReg = tmpReg
                tmpReg = tmpReg.OpenSubKey("IronPROXT")
                prevReg.Close()
                If Not (tmpReg Is Nothing) Then
                    AppPath = tmpReg.GetValue("ApplDir")
                    tmpReg.Close()
                End If
            End If
        End If
        ' VB string comparison treats Nothing as equal to "", so a missing key or value also falls
        ' back to this default folder.
        If AppPath = "" Then AppPath = "C:\IronPROXT\"
        Return AppPath
    End Function

End Module
