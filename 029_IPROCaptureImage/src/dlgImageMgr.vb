' Lets the user capture the host application's screen into a preview, adjust it with RGB,
' brightness and gamma sliders or switch to greyscale or sepia, crop it by dragging a rectangle,
' and copy, save or open the result in paint. All image work is delegated to the IPROCaptureScene
' object given through ImageManager. The form itself only keeps the slider values, the current
' filter mode and the crop rectangle. Both ICApplication and ImageManager must be set before the
' form loads, because Load reads the host's active document and closing calls TerminateClass
' without null checks. After every capture or export, ResetItems returns the sliders to 100 and
' the mode to RGB, and the form grows from its small startup size to show the preview.
Option Explicit On

Imports System.Drawing.Imaging

Imports System
Imports System.Threading
Imports System.Globalization
Imports Microsoft.Win32

Public Class dlgImageMgr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives keyboard focus back to the host frame window, whose handle is narrowed to Integer with
    ''' CInt at each call.
    ''' </summary>
    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" (ByVal hWnd As Integer) As Integer

#Region "Variables"
    Private m_cIZBaseApp As interop.ValvaVik.IZBaseApp
    Private m_cImageMgr As IPROCaptureScene

    Private m_bDontUpdate As Boolean
    ''' <summary>
    ''' Chooses which manager call ApplyFilter makes: 0 sends all five slider values as RGB,
    ''' brightness and gamma, 1 sends greyscale and 2 sends sepia. Modes 1 and 2 take only
    ''' brightness and gamma. ResetItems sets it to 0, and the greyscale and sepia buttons set 1 and
    ''' 2.
    ''' </summary>
    Private m_iFilter As Integer

    ''' <summary>
    ''' The crop rectangle is kept in PicBox client coordinates, and Crop receives those coordinates
    ''' unchanged. A cropWidth of 0 means there is no usable selection; resizing the form, starting
    ''' a new selection and ResetItems all set it back to 0.
    ''' </summary>
    Private cropX, cropY, cropWidth, cropHeight As Integer
    Private oCropX, oCropY As Integer
    ''' <summary>
    ''' Created on the first left mouse-down in selection mode and disposed when the form closes.
    ''' </summary>
    Public cropPen As Pen
    Public cropDashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.DashDot

    ''' <summary>
    ''' The three preview mouse handlers ignore all input until btnMakeSelection sets this flag;
    ''' ResetItems clears it again.
    ''' </summary>
    Private Makeselection As Boolean = False
#End Region

#Region "Initialize Class"
    Public Sub New()
        ' Runs before InitializeComponent, so the UI culture read from the registry is already in
        ' place when the designer code builds the controls.
        setActiveLanguage()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public WriteOnly Property ICApplication() As interop.ValvaVik.IZBaseApp
        Set(ByVal value As interop.ValvaVik.IZBaseApp)
            Me.m_cIZBaseApp = value
        End Set
    End Property

    Public WriteOnly Property ImageManager() As IPROCaptureScene
        Set(ByVal value As IPROCaptureScene)
            m_cImageMgr = value
        End Set
    End Property
#End Region

    Private Sub dlgImageMgr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form starts as a small button strip with the options panel collapsed. Zoom mode
        ' keeps the image's aspect ratio inside the box.
        Me.Width = 170
        Me.Height = 100

        Me.SplitContainer.IsSplitterFixed = True
        Me.SplitContainer.Panel2Collapsed = True
        PicBox.SizeMode = PictureBoxSizeMode.Zoom

        setEnableStateOfSelectionBtn()
    End Sub

    ''' <summary>
    ''' Checked again on every activation, because the host's selection can change while this window
    ''' is inactive.
    ''' </summary>
    Private Sub dlgImageMgr_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        setEnableStateOfSelectionBtn()
    End Sub

    ''' <summary>
    ''' Releases the preview image and the pen, then lets the manager terminate, and only then
    ''' returns focus to the host. The focus call sits in a Try, so a host failure does not stop the
    ''' close.
    ''' </summary>
    Private Sub dlgImageMgr_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not PicBox.Image Is Nothing Then
            PicBox.Image.Dispose()
        End If
        If Not cropPen Is Nothing Then
            cropPen.Dispose()
        End If
        m_cImageMgr.TerminateClass()
        Try
            apiSetFocus(CInt(Me.m_cIZBaseApp.Frame.HWND))
            MyBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dlgImageMgr_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' A rectangle drawn at the old size no longer matches the zoomed image, so the selection
        ' is dropped and must be drawn again.
        cropWidth = 0
        Me.btnCrop.Enabled = False
    End Sub

#Region "Button Event"
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        m_cImageMgr.GenerateExportedImage()
        ResetItems()
        ' Grows the window to 900x500 only while it is still near its 170x100 startup size (width
        ' 200 or less, height 110 or less), so a size the user has chosen is kept.
        If Me.Width <= 200 Then
            Me.Width = 900
        End If
        If Me.Height <= 110 Then
            Me.Height = 500
        End If
    End Sub
    Private Sub btnExportSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportSelected.Click
        m_cImageMgr.GenerateSelectedExportedImage()
        ResetItems()
        If Me.Width <= 200 Then
            Me.Width = 900
        End If
        If Me.Height <= 110 Then
            Me.Height = 500
        End If
    End Sub

    Private Sub btnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCapture.Click
        ' Hides the form, gives focus to the host, pumps pending messages and waits 200 ms before
        ' capturing. This lets the window leave the screen and the host repaint, so the capture
        ' does not include this dialog.
        Me.Visible = False
        Try
            apiSetFocus(CInt(Me.m_cIZBaseApp.Frame.HWND))
        Catch ex As Exception
        End Try
        System.Windows.Forms.Application.DoEvents()
        Thread.Sleep(200)
        m_cImageMgr.CaptureICScreen()
        Me.Visible = True
        ResetItems()
        If Me.Width <= 200 Then
            Me.Width = 900
        End If
        If Me.Height <= 110 Then
            Me.Height = 500
        End If
    End Sub

    Private Sub btnStartPaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartPaint.Click
        ' StartPaint, CopyToClipboard and SaveToFile do their work inside the manager; the form
        ' changes none of its own state on either result.
        If m_cImageMgr.StartPaint Then
            'new instance of paint
        End If
    End Sub

    Private Sub btnCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClipboard.Click
        If m_cImageMgr.CopyToClipboard Then
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If m_cImageMgr.SaveToFile Then
            'saved to file
        End If
    End Sub


    ''' <summary>
    ''' One handler serves all five bars. It copies every value into its text box and then applies
    ''' the filter once. The TextChanged handlers that fire from these writes return early, because
    ''' their bar already holds the written value.
    ''' </summary>
    Private Sub HScrollBars_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBarR.Scroll, HScrollBarGamma.Scroll, HScrollBarG.Scroll, HScrollBarBr.Scroll, HScrollBarB.Scroll
        Me.txtR.Text = CStr(HScrollBarR.Value)
        Me.txtG.Text = CStr(HScrollBarG.Value)
        Me.txtB.Text = CStr(HScrollBarB.Value)
        Me.txtBr.Text = CStr(HScrollBarBr.Value)
        Me.txtGamma.Text = CStr(HScrollBarGamma.Value)
        ApplyFilter()
    End Sub

    Private Sub ApplyFilter()
        ' ResetItems sets this flag while it rewrites every value, so no filter call goes out
        ' during a reset. The scroll handler's text boxes are still updated while the flag is set.
        If m_bDontUpdate = True Then
            Exit Sub
        End If
        If Not m_cImageMgr Is Nothing Then
            ' For example, with m_iFilter = 1, moving brightness to 120 calls setGreyScale(120,
            ' gamma), and the R, G and B values are not sent.
            Select Case m_iFilter
                Case 0
                    m_cImageMgr.setRGBBrightness(HScrollBarR.Value, HScrollBarG.Value, HScrollBarB.Value, HScrollBarBr.Value, HScrollBarGamma.Value)
                Case 1
                    m_cImageMgr.setGreyScale(HScrollBarBr.Value, HScrollBarGamma.Value)
                Case 2
                    m_cImageMgr.setSepia(HScrollBarBr.Value, HScrollBarGamma.Value)
            End Select
        End If
    End Sub


    Private Sub txtR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtR.TextChanged
        ' Handles a typed value. A value outside the bar's range is left as typed, without
        ' clamping. CInt rounds the value, so "120.6" becomes 121 and "120.5" becomes 120. The
        ' equality check stops a repeat filter call when the text was written by the scroll
        ' handler or by ResetItems. Setting Value from code does not raise Scroll, so the filter
        ' is applied here directly.
        If Not IsNumeric(txtR.Text) Then Exit Sub
        Try
            Dim i As Single = Single.Parse(txtR.Text)

            If i < HScrollBarR.Minimum Or i > HScrollBarR.Maximum Then
                Exit Sub
            End If
            If HScrollBarR.Value = CInt(i) Then Exit Sub
            HScrollBarR.Value = CInt(i)
            ApplyFilter()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtG.TextChanged
        If Not IsNumeric(txtG.Text) Then Exit Sub
        Try
            Dim i As Single = Single.Parse(txtG.Text)

            If i < HScrollBarG.Minimum Or i > HScrollBarG.Maximum Then
                Exit Sub
            End If
            If HScrollBarG.Value = CInt(i) Then Exit Sub
            HScrollBarG.Value = CInt(i)
            ApplyFilter()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtB.TextChanged
        If Not IsNumeric(txtB.Text) Then Exit Sub
        Try
            Dim i As Single = Single.Parse(txtB.Text)

            If i < HScrollBarB.Minimum Or i > HScrollBarB.Maximum Then
                Exit Sub
            End If
            If HScrollBarB.Value = CInt(i) Then Exit Sub
            HScrollBarB.Value = CInt(i)
            ApplyFilter()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Brightness is passed to all three filter modes, so this box and its bar stay enabled in
    ''' greyscale and sepia.
    ''' </summary>
    Private Sub txtBr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBr.TextChanged
        If Not IsNumeric(txtBr.Text) Then Exit Sub
        Try
            Dim i As Single = Single.Parse(txtBr.Text)

            If i < HScrollBarBr.Minimum Or i > HScrollBarBr.Maximum Then
                Exit Sub
            End If
            If HScrollBarBr.Value = CInt(i) Then Exit Sub
            HScrollBarBr.Value = CInt(i)
            ApplyFilter()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtGamma_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGamma.TextChanged
        If Not IsNumeric(txtGamma.Text) Then Exit Sub
        Try
            Dim i As Single = Single.Parse(txtGamma.Text)

            If i < HScrollBarGamma.Minimum Or i > HScrollBarGamma.Maximum Then
                Exit Sub
            End If
            If HScrollBarGamma.Value = CInt(i) Then Exit Sub
            HScrollBarGamma.Value = CInt(i)
            ApplyFilter()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ResetItems()
    End Sub

    Private Sub BtnGrayscale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGrayscale.Click
        ' Applies greyscale at once with the current brightness and gamma, and disables the
        ' channel controls that this mode does not use. Only ResetItems turns them back on and
        ' returns the form to mode 0, which happens on reset, capture or export.
        m_iFilter = 1
        If Not m_cImageMgr Is Nothing Then
            m_cImageMgr.setGreyScale(HScrollBarBr.Value, HScrollBarGamma.Value)
            HScrollBarR.Enabled = False
            HScrollBarG.Enabled = False
            HScrollBarB.Enabled = False
            txtG.Enabled = False
            txtR.Enabled = False
            txtB.Enabled = False
        End If
    End Sub

    Private Sub btnSepia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSepia.Click
        m_iFilter = 2
        If Not m_cImageMgr Is Nothing Then
            m_cImageMgr.setSepia(HScrollBarBr.Value, HScrollBarGamma.Value)
            HScrollBarR.Enabled = False
            HScrollBarG.Enabled = False
            HScrollBarB.Enabled = False
            txtG.Enabled = False
            txtR.Enabled = False
            txtB.Enabled = False
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox.MouseDown
        ' Records the anchor corner of the drag and creates the pen that MouseMove needs. The
        ' Refresh erases any rectangle drawn earlier.
        If Makeselection Then
            Try
                If (e.Button = MouseButtons.Left) Then
                    Me.Cursor = Cursors.Cross
                    cropX = e.X
                    cropY = e.Y
                    If cropPen Is Nothing Then
                        cropPen = New Pen(Color.Black, 1.0F)
                        cropPen.DashStyle = Drawing2D.DashStyle.DashDotDot
                    End If
                End If
                PicBox.Refresh()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox.MouseUp
        If Makeselection Then
            Me.Cursor = Cursors.Default
            ' Normalizes the rectangle so that cropX and cropY are its top-left corner. For
            ' example, a drag from (200,150) to (50,40) gives width 150 and height 110 in
            ' MouseMove. Here the corner becomes (50,40), so Crop later receives (50,40,150,110).
            ' A drag with no area disables Crop.
            If cropWidth > 0 And cropHeight > 0 Then
                Me.btnCrop.Enabled = True
                If cropX > e.X Then
                    cropX = e.X
                End If
                If cropY > e.Y Then
                    cropY = e.Y
                End If
            Else
                btnCrop.Enabled = False
            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox.MouseMove
        If Makeselection Then
            Try
                If Not PicBox.Image Is Nothing Then
                    If (e.Button = MouseButtons.Left) Then
                        ' Refresh repaints the image, which erases the previous frame's rectangle.
                        ' The four lines are then drawn straight onto the control surface and
                        ' vanish at the next repaint. Absolute distances let the drag go up or
                        ' left from the anchor.
                        PicBox.Refresh()
                        cropWidth = Math.Abs(e.X - cropX)
                        cropHeight = Math.Abs(e.Y - cropY)
                        Using g As Graphics = PicBox.CreateGraphics()
                            g.DrawLine(cropPen, cropX, cropY, cropX, e.Y)
                            g.DrawLine(cropPen, cropX, cropY, e.X, cropY)
                            g.DrawLine(cropPen, cropX, e.Y, e.X, e.Y)
                            g.DrawLine(cropPen, e.X, cropY, e.X, e.Y)
                        End Using
                    End If
                End If
            Catch ex As Exception
                If Err.Number = 5 Then
                    Exit Sub
                End If
            End Try
        End If
    End Sub

    Private Sub btnCrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCrop.Click
        Try
            Me.Cursor = Cursors.Default
            Try

                ' A width below 1 means no drag was finished. Height is not checked here, but the
                ' button is only enabled when both sides are positive. Any exception from Crop is
                ' caught and ignored.
                If cropWidth < 1 Then
                    Exit Sub
                End If
                m_cImageMgr.Crop(cropX, cropY, cropWidth, cropHeight)
            Catch
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnMakeSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeSelection.Click
        ' Enters selection mode. Crop stays disabled until a drag with positive width and height
        ' ends.
        Makeselection = True
        cropWidth = 0
        Me.btnCrop.Enabled = False
        PicBox.Refresh()

    End Sub


    Private Sub PictureBoxLocation()


    End Sub

    Private Sub ToggleOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleOptions.CheckedChanged
        ' The options panel is shown only while the toggle is checked.
        SplitContainer.Panel2Collapsed = (Me.ToggleOptions.Checked = False)
    End Sub
#End Region

#Region "Support Routines"
    Private Sub ResetItems()
        ' The flag is raised before the bars and boxes are rewritten, so those writes send no
        ' filter calls. Then a single setRGBBrightness call sends the default value of 100 for all
        ' five settings. The method also re-enables the channel controls, leaves selection mode
        ' and clears the crop rectangle. Finally it lowers the flag and re-evaluates the
        ' export-selected button.
        m_iFilter = 0
        m_bDontUpdate = True
        HScrollBarR.Value = 100
        HScrollBarG.Value = 100
        HScrollBarB.Value = 100
        HScrollBarBr.Value = 100
        HScrollBarGamma.Value = 100
        txtG.Text = CStr(100)
        txtR.Text = CStr(100)
        txtB.Text = CStr(100)
        txtBr.Text = CStr(100)
        txtGamma.Text = CStr(100)
        If Not m_cImageMgr Is Nothing Then
            m_cImageMgr.setRGBBrightness(100, 100, 100, 100, 100)
        End If
        HScrollBarR.Enabled = True
        HScrollBarG.Enabled = True
        HScrollBarB.Enabled = True
        txtG.Enabled = True
        txtR.Enabled = True
        txtB.Enabled = True
        ToggleOptions.Visible = True
        Makeselection = False
        cropWidth = 0
        Me.btnCrop.Enabled = False
        m_bDontUpdate = False
        setEnableStateOfSelectionBtn()
    End Sub

    Private Sub setEnableStateOfSelectionBtn()
        ' Enabled only when the host's active document is a scene whose selection manager reports
        ' at least one selected element; any other document type leaves it disabled. The untyped
        ' variable makes the length lookup late-bound at run time.
        Me.btnExportSelected.Enabled = False
        If m_cIZBaseApp.ActiveDoc.Type = interop.ValvaVik.eZDocType.Z_SCENE Then
            Dim activeScene As interop.ValvaVik.IZSceneDoc = CType(m_cIZBaseApp.ActiveDoc, interop.ValvaVik.IZSceneDoc)
            Dim sceneSelectionMgr As interop.ValvaVik.IZSelectionMgr = activeScene.SelectionMgr

            If sceneSelectionMgr.SelectionsAvailable = True Then
                'Get Existing selected items
                Dim oSelectedElements
                oSelectedElements = sceneSelectionMgr.GetSelectedElements
                If Not (oSelectedElements Is Nothing) Then
                    If oSelectedElements.length > 0 Then
                        Me.btnExportSelected.Enabled = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub setActiveLanguage()
        ' Reads a Language value from a key under the current user's registry hive. If the value
        ' is non-empty, it is used as a culture name for this thread's UI culture. A missing key,
        ' a missing value or an unknown culture name (whose exception is caught) leaves the
        ' culture unchanged.
        Dim language As String = ""

        'get language from registry
        Try
            Dim LanguageRegistryKey As RegistryKey
            LanguageRegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\\Prirevo\\IronPROXT\\")
            If Not LanguageRegistryKey Is Nothing Then
                language = CStr(LanguageRegistryKey.GetValue("Language"))
            End If

            'change current thread culture
            If language <> "" Then
                Thread.CurrentThread.CurrentUICulture = New CultureInfo(language)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
   
End Class
