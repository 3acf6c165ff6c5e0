Imports IxlaNix
Imports Xunit

''' <summary>The viewer as the program opens it, on two-layers.dxf: layer OUTLINE (red) with a
''' plate outline, a line, an arc and a text; layer HOLES (blue) with two circles.</summary>
Public Class ViewerTests
    Implements IDisposable

    Private Shared ReadOnly Drawing As String = IO.Path.Combine(AppContext.BaseDirectory, "two-layers.dxf")

    Public Sub New()
        Dispose()
    End Sub

    ''' <summary>The program's settings ("IxlaNix" in the user's settings) are cleared before and after each test.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            DeleteSetting("IxlaNix")
        Catch ex As ArgumentException
        End Try
    End Sub

    ''' <summary>Shows the form modally; a timer runs the steps in turn, a step again on the next
    ''' tick while it returns False. A step that opens a modal dialog returns when that closes;
    ''' the next steps run inside the dialog's loop meanwhile.</summary>
    Private Shared Sub ShowAndRun(dlg As Form, ParamArray steps() As Func(Of Boolean))
        Dim iStep As Integer = 0
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   If iStep >= steps.Length Then Exit Sub
                                   Dim iMine As Integer = iStep
                                   iStep += 1
                                   ' Run after the tick: under Mono a timer does not tick again inside its own handler.
                                   dlg.BeginInvoke(Sub() If Not steps(iMine)() Then iStep = iMine)
                               End Sub
        timer.Start()
        dlg.ShowDialog()
        timer.Stop()
        Assert.Equal(steps.Length, iStep)
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    Private Shared Function ToolButton(dlg As Form, name As String) As ToolStripItem
        Return DirectCast(dlg.Controls("ToolMain"), ToolStrip).Items(name)
    End Function

    ''' <summary>Counts the pixels of the viewer whose colour is close to the given one.</summary>
    Private Shared Function Pixels(viewer As Control, colour As Color) As Integer
        Using bmp As New Bitmap(viewer.Width, viewer.Height)
            viewer.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Dim n As Integer = 0
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    Dim p As Color = bmp.GetPixel(x, y)
                    If Math.Abs(CInt(p.R) - colour.R) + Math.Abs(CInt(p.G) - colour.G) + Math.Abs(CInt(p.B) - colour.B) < 60 Then n += 1
                Next
            Next
            Return n
        End Using
    End Function

    <Fact>
    Public Sub Levels_HideALayerAndConvertAllElements_RedrawsWithoutTheLayerInOneColour()
        Dim viewer As New dlgCADViewer With {.CADFile = Drawing}
        Dim ctrl As IPROCtrlCADViewer = Nothing
        Dim before, after As (Red As Integer, Blue As Integer, Green As Integer)

        ShowAndRun(viewer,
            Function()
                ctrl = DirectCast(viewer.Controls("IproCtrlCADViewer"), IPROCtrlCADViewer)
                before = (Pixels(ctrl, Color.Red), Pixels(ctrl, Color.Blue), Pixels(ctrl, Color.Green))
                ToolButton(viewer, "tsBtnLevels").PerformClick()
                after = (Pixels(ctrl, Color.Red), Pixels(ctrl, Color.Blue), Pixels(ctrl, Color.Green))
                viewer.Close()
                Return True
            End Function,
            Function()
                Dim levels As dlgLevels = OpenForm(Of dlgLevels)()
                If levels Is Nothing Then Return False
                Dim grid = DirectCast(levels.Controls("GridLevels"), DataGridView)
                Dim iHoles As Integer = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "HOLES").Index
                ' A click on the check box: its cell turns off, then the grid reports the click.
                grid.Rows(iHoles).Cells(1).Value = False
                GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Invoke(grid, {New DataGridViewCellEventArgs(1, iHoles)})
                DirectCast(levels.Controls("ColorPickerElms"), Infragistics.Win.UltraWinEditors.UltraColorPicker).Color = Color.Green
                DirectCast(levels.Controls("ToggleColorElms"), CheckBox).Checked = True
                levels.Close()
                Return True
            End Function)

        Assert.True(before.Red > 0 AndAlso before.Blue > 0 AndAlso before.Green = 0)
        Assert.False(ctrl.DxfModel.Layers.First(Function(l) l.Name = "HOLES").Enabled)
        Assert.True(ctrl.DxfModel.Layers.First(Function(l) l.Name = "OUTLINE").Enabled)
        Assert.Equal(0, after.Red)
        Assert.Equal(0, after.Blue)
        Assert.True(after.Green > 0)
        Assert.Equal("255;0;128;0;Green", GetSetting("IxlaNix", "Settings", "ConvertElementsToColor", ""))
    End Sub

    ''' <summary>A click on a layer's colour cell only shows the picker over it: the layer keeps
    ''' its colour index until a colour is chosen.</summary>
    <Fact>
    Public Sub Levels_AClickOnAColourCell_LeavesTheLayerColour()
        Dim viewer As New dlgCADViewer With {.CADFile = Drawing}
        Dim ctrl As IPROCtrlCADViewer = Nothing

        ShowAndRun(viewer,
            Function()
                ctrl = DirectCast(viewer.Controls("IproCtrlCADViewer"), IPROCtrlCADViewer)
                ToolButton(viewer, "tsBtnLevels").PerformClick()
                viewer.Close()
                Return True
            End Function,
            Function()
                Dim levels As dlgLevels = OpenForm(Of dlgLevels)()
                If levels Is Nothing Then Return False
                Dim grid = DirectCast(levels.Controls("GridLevels"), DataGridView)
                Dim iHoles As Integer = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "HOLES").Index
                GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Invoke(grid, {New DataGridViewCellEventArgs(2, iHoles)})
                levels.Close()
                Return True
            End Function)

        Assert.Equal("Index 5", ctrl.DxfModel.Layers.First(Function(l) l.Name = "HOLES").Color.ToString())
    End Sub

    <Fact>
    Public Sub Settings_OkStoresTheColours_TheViewerAndTheDialogReadThemBack()
        Dim viewer As New dlgCADViewer With {.CADFile = Drawing}
        Dim ctrl As IPROCtrlCADViewer = Nothing
        Dim yellow As Integer

        ShowAndRun(viewer,
            Function()
                ctrl = DirectCast(viewer.Controls("IproCtrlCADViewer"), IPROCtrlCADViewer)
                ToolButton(viewer, "tsBtnSettings").PerformClick()
                yellow = Pixels(ctrl, Color.Yellow)
                viewer.Close()
                Return True
            End Function,
            Function()
                Dim settings As dlgSettings = OpenForm(Of dlgSettings)()
                If settings Is Nothing Then Return False
                DirectCast(settings.Controls("ColorPickerBackground"), Infragistics.Win.UltraWinEditors.UltraColorPicker).Color = Color.Navy
                DirectCast(settings.Controls("ColorPickerElms"), Infragistics.Win.UltraWinEditors.UltraColorPicker).Color = Color.Yellow
                DirectCast(settings.Controls("ToggleColorElms"), CheckBox).Checked = True
                DirectCast(settings.Controls("btnOk"), Button).PerformClick()
                Return True
            End Function)

        Assert.Equal(Color.Navy.ToArgb(), ctrl.BackColor.ToArgb())
        Assert.True(yellow > 0)
        Assert.Equal("255;0;0;128;Navy", GetSetting("IxlaNix", "Settings", "BackgroundColor", ""))

        ' Opened again, the dialog shows what was stored.
        Dim again As New dlgSettings()
        Dim background, elements As Color, convert As Boolean
        ShowAndRun(again,
            Function()
                background = DirectCast(again.Controls("ColorPickerBackground"), Infragistics.Win.UltraWinEditors.UltraColorPicker).Color
                elements = DirectCast(again.Controls("ColorPickerElms"), Infragistics.Win.UltraWinEditors.UltraColorPicker).Color
                convert = DirectCast(again.Controls("ToggleColorElms"), CheckBox).Checked
                DirectCast(again.Controls("btnCancel"), Button).PerformClick()
                Return True
            End Function)
        Assert.Equal(Color.Navy.ToArgb(), background.ToArgb())
        Assert.Equal(Color.Yellow.ToArgb(), elements.ToArgb())
        Assert.True(convert)
    End Sub

End Class
