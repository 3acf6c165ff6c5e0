' Shows a DXF/DWG drawing in IproCtrlCADViewer and exposes its zoom, layout, level and recolor
' features through toolbar buttons. On load, the form restores its saved bounds from the registry
' through GetSetting and pulls them back onto the screens. It then hands the path set through
' CADFile to the viewer, fills the layout combo, and applies the stored background and element
' colors. The bounds are saved again on closing. The color settings are re-read each time the
' settings dialog closes.
Imports WW.Cad.Model
Imports WW.Cad.IO
Imports WW.Cad.Render
Imports System.Drawing
Imports Microsoft.Win32
Imports System.IO

Public Class dlgCADViewer
    ''' <summary>
    ''' Set only through CADFile, and read once by the Load handler, so it must be assigned before
    ''' the form is shown.
    ''' </summary>
    Private strCadFile As String

    Public WriteOnly Property CADFile() As String
        Set(value As String)
            strCadFile = value
        End Set
    End Property

    Private Sub dlgCADViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Application.EnableVisualStyles()

        ' Each default is the current value, so on a first run the designer bounds stay; Val turns
        ' the stored string back into a number.
        Top = Val(GetSetting("IxlaNix", "Dialog", "Top", Top))
        Left = Val(GetSetting("IxlaNix", "Dialog", "Left", Left))
        Width = Val(GetSetting("IxlaNix", "Dialog", "Width", Width))
        Height = Val(GetSetting("IxlaNix", "Dialog", "Height", Height))

        ' Off-screen detection sums every screen's size: with two 1920-wide screens the sum is
        ' 3840, so a saved Left of 4000 is reset to half the primary width, 960.
        Dim sumLengthWidth As Integer = 0
        Dim sumLengthHeight As Integer = 0
        For c As Integer = 0 To Screen.AllScreens.Length - 1
            sumLengthWidth += Screen.AllScreens(c).Bounds.Width
            sumLengthHeight += Screen.AllScreens(c).Bounds.Height
        Next
        If Left > sumLengthWidth Then
            Left = My.Computer.Screen.Bounds.Width / 2
        End If
        If Top > sumLengthHeight Then
            Top = My.Computer.Screen.Bounds.Height / 2
        End If
        ' A position left of or above the primary screen's origin is clamped to that origin, which
        ' also pulls back a window saved on a monitor with negative coordinates.
        If Left < My.Computer.Screen.Bounds.X Then
            Left = My.Computer.Screen.Bounds.X
        End If
        If Top < My.Computer.Screen.Bounds.Y Then
            Top = My.Computer.Screen.Bounds.Y
        End If

        ' The viewer needs the file before the layout combo is filled, since the layouts come from
        ' the loaded drawing.
        IproCtrlCADViewer.CADFile = strCadFile

        tsLabel.Text = strCadFile

        ' Raised while the combo is being filled, SelectedIndexChanged returns early on this flag
        ' instead of calling UpdateLayout.
        bOnInit = True
        IproCtrlCADViewer.PopulateComboLayout(tsComboLayout)
        bOnInit = False

        ' The color is stored as four semicolon-separated parts in alpha, red, green, blue order,
        ' so "255;0;0;0" gives opaque black; an empty setting keeps the control's own background.
        Dim strValue As String = GetSetting("IxlaNix", "Settings", "BackgroundColor", "")
        If strValue <> "" Then
            Dim strA() As String = Split(strValue, ";")
            Dim a As Integer = Val(strA(0))
            Dim r As Integer = Val(strA(1))
            Dim g As Integer = Val(strA(2))
            Dim b As Integer = Val(strA(3))

            Dim color1 As Color = Color.FromArgb(a, r, g, b)
            IproCtrlCADViewer.BackColor = color1
        End If

        'load the color used to convert all elements
        VerifyIfConvertAllElementsToColor()
    End Sub

    Private Sub dlgCADViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Save Position
        Dim savedBounds As Rectangle = If(Me.WindowState = FormWindowState.Minimized, Me.RestoreBounds, Me.Bounds)
        ' While minimized, Bounds holds the minimized position, so RestoreBounds is saved instead;
        ' Load reads these four values back.
        SaveSetting("IxlaNix", "Dialog", "Top", savedBounds.Top)
        SaveSetting("IxlaNix", "Dialog", "Left", savedBounds.Left)
        SaveSetting("IxlaNix", "Dialog", "Width", savedBounds.Width)
        SaveSetting("IxlaNix", "Dialog", "Height", savedBounds.Height)
    End Sub

    Private Sub dlgCADViewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form once closed, so an instance cannot be shown again after closing.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or an empty string on cancel, which callers test for; strFileName
    ''' pre-fills the dialog.
    ''' </summary>
    Private Function SelectFileCADToOpen(Optional strFileName As String = "") As String
        Dim dlgSelectFile As System.Windows.Forms.OpenFileDialog = New OpenFileDialog()
        dlgSelectFile.Title = "Select DXF/DWG file to open"
        dlgSelectFile.Filter = "DXF/DWG file (*.dxf; *.dwg)|*.dxf; *.dwg"
        dlgSelectFile.AddExtension = True
        dlgSelectFile.Multiselect = False
        dlgSelectFile.CheckFileExists = True
        dlgSelectFile.CheckPathExists = True
        dlgSelectFile.FileName = strFileName
        If dlgSelectFile.ShowDialog() = DialogResult.OK Then
            Return dlgSelectFile.FileName
        End If
        Return ""
    End Function

    Private Sub tsBtnFileOpen_Click(sender As Object, e As EventArgs) Handles tsBtnFileOpen.Click
        Dim strNewFile As String = SelectFileCADToOpen()
        If strNewFile <> "" Then
            Cursor.Current = Cursors.WaitCursor

            ' Follows the same order as Load (file, label, layouts, colors) and adds a fit and
            ' repaint so the new drawing is shown whole.
            IproCtrlCADViewer.CADFile = strNewFile
            tsLabel.Text = strNewFile
            IproCtrlCADViewer.PopulateComboLayout(tsComboLayout)
            IproCtrlCADViewer.FitToScreen()
            IproCtrlCADViewer.Invalidate()
            VerifyIfConvertAllElementsToColor()

            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub tsZoomWin_Click(sender As Object, e As EventArgs) Handles tsZoomWin.Click
        IproCtrlCADViewer.ZoomWindow()
    End Sub

    Private Sub tsZoomFit_Click(sender As Object, e As EventArgs) Handles tsFitView.Click
        IproCtrlCADViewer.FitToScreen()
    End Sub

    Private Sub tsBtnZoomUp_Click(sender As Object, e As EventArgs) Handles tsZoomUp.Click
        IproCtrlCADViewer.ZoomUp()
    End Sub

    Private Sub tsBtnZoomDown_Click(sender As Object, e As EventArgs) Handles tsZoomDown.Click
        IproCtrlCADViewer.ZoomDown()
    End Sub

    Private Sub tsBtnInfo_Click(sender As Object, e As EventArgs) Handles tsBtnInfo.Click
        Application.EnableVisualStyles()
        Dim infoLic As New IPROMain.IPROLic()
        ' The license file is looked for in the application folder; the version text skips the
        ' Build number, giving Major.Minor.Revision.
        infoLic.showInformations(GetAppFolder() & "\IronPROXT.lic", My.Application.Info.Title, My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
        infoLic = Nothing
    End Sub

    Private Sub tsBtrRunAssociatedApp_Click(sender As Object, e As EventArgs) Handles tsBtrRunAssociatedApp.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            If IproCtrlCADViewer.CADFile <> "" Then
                Dim strThreadFile As String = ""
                Try
                    ' If the key is missing, OpenSubKey returns Nothing and the exception from
                    ' GetValue is swallowed, leaving strThreadFile empty so the shell association
                    ' is used.
                    Dim Key As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\IronCAD\\InnovationSuite\\Directories")
                    strThreadFile = Key.GetValue("ThreadFile")
                    Key.Close()
                Catch ex As Exception

                End Try

                If strThreadFile <> "" Then
                    ' The path is wrapped in quotes so a file name with spaces reaches IronCAD.exe
                    ' as one argument.
                    If File.Exists(strThreadFile & "\IronCAD.exe") Then
                        'Open project file with ironcad.exe
                        Dim proc As Process = Process.Start(strThreadFile & "\IronCAD.exe", """" & IproCtrlCADViewer.CADFile & """")
                    Else
                        'Try to open project file with associated program
                        Process.Start(IproCtrlCADViewer.CADFile)
                    End If
                Else
                    'Try to open project file with associated program
                    Process.Start(IproCtrlCADViewer.CADFile)
                End If
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Any failure from Process.Start, such as a file with no associated program, ends
            ' here.
            MessageBox.Show("Error Running Application" & vbCrLf & ex.Message, "IxlaNix", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsBtnSettings_Click(sender As Object, e As EventArgs) Handles tsBtnSettings.Click
        Dim dlgSettings As New dlgSettings()
        dlgSettings.ShowDialog()
        dlgSettings.Dispose()

        ' Selecting the first layout runs UpdateLayout(0) through SelectedIndexChanged when the
        ' index actually changes, since bOnInit is False here.
        tsComboLayout.SelectedIndex = 0

        Dim strValue As String = GetSetting("IxlaNix", "Settings", "BackgroundColor", "")
        If strValue <> "" Then
            Dim strA() As String = Split(strValue, ";")
            Dim a As Integer = Val(strA(0))
            Dim r As Integer = Val(strA(1))
            Dim g As Integer = Val(strA(2))
            Dim b As Integer = Val(strA(3))

            Dim color1 As Color = Color.FromArgb(a, r, g, b)
            IproCtrlCADViewer.BackColor = color1
        End If

        VerifyIfConvertAllElementsToColor()
    End Sub

    ''' <summary>
    ''' Verify if its have a saved color to convert all elements in the ACAD drawing
    ''' </summary>
    Private Sub VerifyIfConvertAllElementsToColor()
        'load the color used to convert all elements
        Dim bConvertElementsToColor As Boolean = GetSetting("IxlaNix", "Settings", "ConvertElementsColor", 0)
        ' The flag and the color are separate settings: with the flag on and a color stored, every
        ' element is recolored and the drawing updated; with the flag off, the drawing is
        ' reloaded; with the flag on but no color, nothing happens.
        Dim strValue As String = GetSetting("IxlaNix", "Settings", "ConvertElementsToColor", "")

        If bConvertElementsToColor Then
            If strValue <> "" Then
                Dim strA() As String = Split(strValue, ";")
                Dim a As Integer = Val(strA(0))
                Dim r As Integer = Val(strA(1))
                Dim g As Integer = Val(strA(2))
                Dim b As Integer = Val(strA(3))

                Dim color1 As Color = Color.FromArgb(a, r, g, b)
                IproCtrlCADViewer.ConvertAllElementsToColor(color1)
                IproCtrlCADViewer.UpdateDrawing()
            End If
        Else
            IproCtrlCADViewer.ReloadDrawing()
        End If
    End Sub

    ''' <summary>
    ''' True only between the two lines around PopulateComboLayout in Load.
    ''' </summary>
    Private bOnInit As Boolean
    Private Sub tsComboLayout_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboLayout.SelectedIndexChanged
        If bOnInit Then
            Exit Sub
        End If

        ' The combo index is passed straight through, so the combo entries must stay in the order
        ' PopulateComboLayout added them.
        IproCtrlCADViewer.UpdateLayout(tsComboLayout.SelectedIndex)
    End Sub

    Private Sub tsBtnLevels_Click(sender As Object, e As EventArgs) Handles tsBtnLevels.Click
        ' The levels dialog is opened only when a file is set, and it receives the viewer itself
        ' through its IxlaNix property.
        If IproCtrlCADViewer.CADFile <> "" Then
            Dim dlgLevel As New dlgLevels()
            dlgLevel.IxlaNix = IproCtrlCADViewer
            dlgLevel.ShowDialog()
            dlgLevel.Dispose()
        End If
    End Sub
End Class
