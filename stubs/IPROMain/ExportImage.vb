' Stand-in for IPROMain's preview image of an element (the library is not available here, nor a
' renderer): draws the body boxes of the parts under the element, in its own frame, as an isometric
' wire frame, writes the picture into a folder and shows it. Written from the calls of the parts.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports interop.ValvaVik

Public Class ExportImage

    Private ReadOnly m_cIZBaseApp As IZBaseApp

    Public Sub New(ByVal cIZBaseApp As IZBaseApp)
        m_cIZBaseApp = cIZBaseApp
    End Sub

    ''' <summary>
    ''' Writes the preview of the element as "Id.png" into strFolder and shows it in cPicture;
    ''' returns the file.
    ''' </summary>
    Public Function DisplayPreviewImageOfElement(ByVal cIZElement As IZElement, ByVal strFolder As String, ByVal cPicture As PictureBox) As String
        Dim iWidth As Integer = If(cPicture.Width > 0, cPicture.Width, 200)
        Dim iHeight As Integer = If(cPicture.Height > 0, cPicture.Height, 200)
        Dim strFile As String = Path.Combine(strFolder.Replace("\"c, Path.DirectorySeparatorChar), cIZElement.Id & ".png")

        ' Isometric view: x to the lower right, y to the lower left, z up.
        Dim cSegments As New List(Of PointF())
        For Each dCorners As Double(,) In New IPROElementBoundingBox(cIZElement).GetPartBoxes(False)
            Dim pts(7) As PointF
            For i As Integer = 0 To 7
                pts(i) = New PointF(CSng((dCorners(i, 0) - dCorners(i, 1)) * 0.866), CSng(-dCorners(i, 2) + (dCorners(i, 0) + dCorners(i, 1)) * 0.5))
            Next
            For i As Integer = 0 To 7
                For Each iBit As Integer In {1, 2, 4}
                    If (i And iBit) = 0 Then cSegments.Add({pts(i), pts(i Or iBit)})
                Next
            Next
        Next

        Using cBitmap As New Bitmap(iWidth, iHeight)
            Using g As Graphics = Graphics.FromImage(cBitmap)
                g.Clear(Color.White)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                If cSegments.Count > 0 Then
                    Dim all = cSegments.SelectMany(Function(s) s)
                    Dim minX As Single = all.Min(Function(p) p.X), maxX As Single = all.Max(Function(p) p.X)
                    Dim minY As Single = all.Min(Function(p) p.Y), maxY As Single = all.Max(Function(p) p.Y)
                    Dim scale As Single = Math.Min((iWidth - 20) / Math.Max(maxX - minX, 1.0E-9F), (iHeight - 20) / Math.Max(maxY - minY, 1.0E-9F))
                    For Each s As PointF() In cSegments
                        g.DrawLine(Pens.DimGray, 10 + (s(0).X - minX) * scale, 10 + (s(0).Y - minY) * scale, 10 + (s(1).X - minX) * scale, 10 + (s(1).Y - minY) * scale)
                    Next
                End If
                g.DrawString(cIZElement.Name, SystemFonts.DefaultFont, Brushes.Black, 2, iHeight - 16)
            End Using
            cBitmap.Save(strFile, Imaging.ImageFormat.Png)
        End Using

        ' Read through a copy, so the file stays free and the image keeps its PNG format.
        cPicture.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strFile)))
        cPicture.SizeMode = PictureBoxSizeMode.Zoom
        Return strFile
    End Function

End Class
