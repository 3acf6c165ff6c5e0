Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>The image manager as the host starts it: the catalog item's drag-drop hook opens the
''' dialog on the scene data/plate.scene (a plate with a block on it); the tests press its buttons.
''' The host's picture of the scene is the stand-in's plain top view of the shapes' boxes.</summary>
Public Class CaptureJobTests
    Implements IDisposable

    Private ReadOnly m_app As New CadHost.Application()
    Private m_dialog As Form

    Public Sub New()
        CadHost.SceneFile.Load(m_app, Path.Combine(CadHost.Hosted.Folder, "data", "plate.scene"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_dialog IsNot Nothing Then m_dialog.Close()
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        Return DirectCast(m_dialog.Controls.Find(name, True)(0), T)
    End Function

    Private Sub Click(name As String)
        Find(Of Button)(name).PerformClick()
    End Sub

    Private ReadOnly Property Picture As Bitmap
        Get
            Return DirectCast(Find(Of PictureBox)("PicBox").Image, Bitmap)
        End Get
    End Property

    ''' <summary>The hook called as the host calls it; the dialog it opens.</summary>
    Private Sub Start()
        Dim ctx As New CadHost.EventContext(m_app) With {.ProgId = "IPROCaptureImage.IPROCaptureScene"}
        CadHost.Hosted.Call(CadHost.Hosted.CreateObject(ctx.ProgId), "OnDragDropStartApplication", ctx)
        m_dialog = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "dlgImageMgr")
    End Sub

    Private Shared Sub AssertColor(expected As Integer(), actual As Color)
        Assert.InRange(actual.R, expected(0) - 1, expected(0) + 1)
        Assert.InRange(actual.G, expected(1) - 1, expected(1) + 1)
        Assert.InRange(actual.B, expected(2) - 1, expected(2) + 1)
    End Sub

    <Fact>
    Public Sub PictureOfTheScene_InGreyAndSepia()
        Start()
        Click("btnExport")
        Dim screenSize = Screen.PrimaryScreen.Bounds.Size
        Assert.Equal(screenSize, Picture.Size)
        Dim c = Picture.GetPixel(screenSize.Width \ 2, screenSize.Height \ 2)     ' the plate
        Assert.NotEqual(Color.White.ToArgb(), c.ToArgb())

        Find(Of CheckBox)("ToggleOptions").Checked = True            ' the options panel
        Assert.False(Find(Of SplitContainer)("SplitContainer").Panel2Collapsed)
        Click("BtnGrayscale")
        Dim grey = CInt(0.299 * c.R + 0.587 * c.G + 0.114 * c.B)
        AssertColor({grey, grey, grey}, Picture.GetPixel(screenSize.Width \ 2, screenSize.Height \ 2))
        Assert.False(Find(Of HScrollBar)("HScrollBarR").Enabled)

        Click("btnSepia")
        AssertColor({Math.Min(255, CInt(0.393 * c.R + 0.769 * c.G + 0.189 * c.B)),
                     Math.Min(255, CInt(0.349 * c.R + 0.686 * c.G + 0.168 * c.B)),
                     Math.Min(255, CInt(0.272 * c.R + 0.534 * c.G + 0.131 * c.B))}, Picture.GetPixel(screenSize.Width \ 2, screenSize.Height \ 2))

        ' Brightness on the sepia picture: 150 adds half of white.
        Find(Of TextBox)("txtBr").Text = "150"
        Dim scroll = GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance)
        scroll.Invoke(Find(Of HScrollBar)("HScrollBarBr"), {New ScrollEventArgs(ScrollEventType.EndScroll, 150)})
        Assert.Equal(Color.White.ToArgb(), Picture.GetPixel(screenSize.Width \ 2, screenSize.Height \ 2).ToArgb())

        Click("btnReset")
        AssertColor({c.R, c.G, c.B}, Picture.GetPixel(screenSize.Width \ 2, screenSize.Height \ 2))
        Assert.True(Find(Of HScrollBar)("HScrollBarR").Enabled)
    End Sub

    <Fact>
    Public Sub CapturedScreen_OpensTheDialogWideAndATypedValueAdjustsIt()
        Start()
        Click("btnCapture")
        Assert.Equal(900, m_dialog.Width)
        Dim c = Picture.GetPixel(10, 10)
        Find(Of TextBox)("txtBr").Text = "150"
        AssertColor({Math.Min(255, c.R + 128), Math.Min(255, c.G + 128), Math.Min(255, c.B + 128)}, Picture.GetPixel(10, 10))
    End Sub

    <Fact>
    Public Sub PictureOfTheSelection_EnabledOnlyWithOne()
        Start()
        Assert.False(Find(Of Button)("btnExportSelected").Enabled)
        m_app.ActivePage.SelectItem(m_app.ActivePage.FindShape("Block"))
        Click("btnExport")                   ' the buttons are set again after each picture
        Assert.True(Find(Of Button)("btnExportSelected").Enabled)
    End Sub

    <Fact>
    Public Sub Crop_TakesTheDraggedRectangleOfTheZoomedPicture()
        Start()
        Click("btnExport")
        Click("btnMakeSelection")
        Dim box = Find(Of PictureBox)("PicBox")
        Dim scale = Math.Min(box.ClientSize.Width / Picture.Width, box.ClientSize.Height / Picture.Height)
        Dim centre As New Point(box.ClientSize.Width \ 2, box.ClientSize.Height \ 2)

        ' Dragged up and to the left, 60 x 40 points of the box.
        Dim mouse = Function(name As String) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        mouse("OnMouseDown").Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, centre.X + 30, centre.Y + 20, 0)})
        mouse("OnMouseMove").Invoke(box, {New MouseEventArgs(MouseButtons.Left, 0, centre.X - 30, centre.Y - 20, 0)})
        mouse("OnMouseUp").Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, centre.X - 30, centre.Y - 20, 0)})
        Assert.True(Find(Of Button)("btnCrop").Enabled)
        Click("btnCrop")

        Assert.InRange(Picture.Width, CInt(60 / scale) - 1, CInt(60 / scale) + 1)
        Assert.InRange(Picture.Height, CInt(40 / scale) - 1, CInt(40 / scale) + 1)
    End Sub

    <Fact>
    Public Sub Save_WritesThePictureToTheChosenFile()
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        Start()
        Click("btnExport")
        ' The Save As dialog: the file name typed in and Save pressed.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim saveAs = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Controls.OfType(Of ComboBox)().Any())
                               If saveAs Is Nothing Then Return
                               t.Stop()
                               saveAs.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                               saveAs.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                           End Sub
        t.Start()
        Click("btnSave")
        t.Dispose()

        Using saved = Image.FromFile(file)
            Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
            Assert.Equal(Picture.Size, saved.Size)
        End Using
        IO.File.Delete(file)
    End Sub
End Class
