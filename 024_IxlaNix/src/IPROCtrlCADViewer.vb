Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.IO
Imports WW.Cad.Render
Imports WW.Math

''' <summary>
''' The drawing viewer control: reads the DXF file set in CADFile and draws one layout of it with GDI+
''' (entities on hidden layers left out). The view keeps a model point at its centre and a scale in
''' pixels per drawing unit; a fit is worked out when the control is next painted, so it uses the size
''' the control then has.
''' </summary>
Public Class IPROCtrlCADViewer
    Inherits UserControl

    Private strCadFile As String
    Private m_cDxfModel As New DxfModel()
    Private m_iLayout As Integer
    Private m_dCenterX, m_dCenterY As Double
    Private m_dScale As Double = 1
    Private m_bFitPending As Boolean = True
    Private m_bZoomWindow As Boolean
    Private m_bDragging As Boolean
    Private m_ptDragStart, m_ptDragEnd As Point

    Public Sub New()
        DoubleBuffered = True
        ResizeRedraw = True
    End Sub

    ''' <summary>
    ''' The drawing shown. Setting a path reads the file and shows its first layout fitted.
    ''' </summary>
    Public Property CADFile() As String
        Get
            Return strCadFile
        End Get
        Set(value As String)
            strCadFile = value
            If value = "" Then Exit Property
            m_iLayout = 0
            Try
                m_cDxfModel = DxfReader.Read(value)
            Catch ex As Exception
                m_cDxfModel = New DxfModel()
                MessageBox.Show("Error reading the drawing" & vbCrLf & ex.Message, "IxlaNix", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            FitToScreen()
        End Set
    End Property

    ''' <summary>
    ''' The drawing read from CADFile; layer visibility and colours set on it show at the next UpdateDrawing.
    ''' </summary>
    Public ReadOnly Property DxfModel() As DxfModel
        Get
            Return m_cDxfModel
        End Get
    End Property

    ''' <summary>
    ''' Fills the combo with the layout names (model first) and selects the layout shown.
    ''' </summary>
    Public Sub PopulateComboLayout(ByVal cCombo As ToolStripComboBox)
        cCombo.Items.Clear()
        For Each cLayout As DxfLayout In m_cDxfModel.Layouts
            cCombo.Items.Add(cLayout.Name)
        Next
        If cCombo.Items.Count > 0 Then cCombo.SelectedIndex = m_iLayout
    End Sub

    ''' <summary>
    ''' Shows the layout at that position of the model's layouts, fitted.
    ''' </summary>
    Public Sub UpdateLayout(ByVal iLayout As Integer)
        If iLayout < 0 OrElse iLayout >= m_cDxfModel.Layouts.Count Then Exit Sub
        m_iLayout = iLayout
        FitToScreen()
    End Sub

    Public Sub FitToScreen()
        m_bFitPending = True
        Invalidate()
    End Sub

    ''' <summary>
    ''' The next rectangle dragged with the left mouse button becomes the view.
    ''' </summary>
    Public Sub ZoomWindow()
        m_bZoomWindow = True
        Cursor = Cursors.Cross
    End Sub

    Public Sub ZoomUp()
        ApplyPendingFit()
        m_dScale *= 1.25
        Invalidate()
    End Sub

    Public Sub ZoomDown()
        ApplyPendingFit()
        m_dScale /= 1.25
        Invalidate()
    End Sub

    Public Sub UpdateDrawing()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Reads the file again, which restores its own layers and colours; the layout shown and the view stay.
    ''' </summary>
    Public Sub ReloadDrawing()
        If strCadFile = "" Then Exit Sub
        Try
            m_cDxfModel = DxfReader.Read(strCadFile)
        Catch ex As Exception
            ' The drawing read before stays shown.
        End Try
        If m_iLayout >= m_cDxfModel.Layouts.Count Then m_iLayout = 0
        Invalidate()
    End Sub

    ''' <summary>
    ''' Gives every entity of every layout the colour (their layers keep theirs).
    ''' </summary>
    Public Sub ConvertAllElementsToColor(ByVal clColor As System.Drawing.Color)
        Dim cColor As WW.Cad.Drawing.Color = WW.Cad.Drawing.Color.CreateFromRgb(clColor.ToArgb())
        For Each cLayout As DxfLayout In m_cDxfModel.Layouts
            For Each cEntity As DxfEntity In cLayout.Entities
                cEntity.Color = cColor
            Next
        Next
    End Sub

    Private Sub ApplyPendingFit()
        If Not m_bFitPending OrElse ClientSize.Width <= 0 OrElse ClientSize.Height <= 0 Then Exit Sub
        m_bFitPending = False
        Dim ptMin, ptMax As Point2D
        If Not GdiRenderer.GetExtents(m_cDxfModel.Layouts(m_iLayout), ptMin, ptMax) Then
            m_dCenterX = 0 : m_dCenterY = 0 : m_dScale = 1
            Exit Sub
        End If
        m_dCenterX = (ptMin.X + ptMax.X) / 2
        m_dCenterY = (ptMin.Y + ptMax.Y) / 2
        ' A margin of 5% on each side; a single point or a straight line still gets a finite scale.
        Dim dWidth As Double = Math.Max(ptMax.X - ptMin.X, 0.000001)
        Dim dHeight As Double = Math.Max(ptMax.Y - ptMin.Y, 0.000001)
        m_dScale = 0.9 * Math.Min(ClientSize.Width / dWidth, ClientSize.Height / dHeight)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ApplyPendingFit()
        GdiRenderer.Draw(e.Graphics, m_cDxfModel.Layouts(m_iLayout), m_dCenterX, m_dCenterY, m_dScale, ClientSize, BackColor)
        If m_bDragging Then
            Using cPen As New Pen(ForeColor) With {.DashStyle = Drawing2D.DashStyle.Dash}
                e.Graphics.DrawRectangle(cPen, Math.Min(m_ptDragStart.X, m_ptDragEnd.X), Math.Min(m_ptDragStart.Y, m_ptDragEnd.Y),
                                         Math.Abs(m_ptDragEnd.X - m_ptDragStart.X), Math.Abs(m_ptDragEnd.Y - m_ptDragStart.Y))
            End Using
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If m_bZoomWindow AndAlso e.Button = MouseButtons.Left Then
            m_bDragging = True
            m_ptDragStart = e.Location
            m_ptDragEnd = e.Location
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If m_bDragging Then
            m_ptDragEnd = e.Location
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Not m_bDragging Then Exit Sub
        m_bDragging = False
        m_bZoomWindow = False
        Cursor = Cursors.Default
        Dim rcWindow As Rectangle = Rectangle.FromLTRB(Math.Min(m_ptDragStart.X, e.X), Math.Min(m_ptDragStart.Y, e.Y),
                                                       Math.Max(m_ptDragStart.X, e.X), Math.Max(m_ptDragStart.Y, e.Y))
        ' A click without a drag leaves the view as it is.
        If rcWindow.Width > 2 AndAlso rcWindow.Height > 2 Then
            ApplyPendingFit()
            Dim dMidX As Double = (rcWindow.Left + rcWindow.Right) / 2.0, dMidY As Double = (rcWindow.Top + rcWindow.Bottom) / 2.0
            m_dCenterX += (dMidX - ClientSize.Width / 2.0) / m_dScale
            m_dCenterY -= (dMidY - ClientSize.Height / 2.0) / m_dScale
            m_dScale *= Math.Min(ClientSize.Width / rcWindow.Width, ClientSize.Height / rcWindow.Height)
        End If
        Invalidate()
    End Sub

End Class
