' Shows a snapshot image, and in one case a quote in the title bar, as the mouse moves over the
' image controls on the form. Each MouseMove handler passes a fixed snapshot constant to
' SetSnapshot, which takes that image from imgList and puts it in imgSnapShot. Several controls
' share a constant and so show the same image. Only SetQuote and the imgPicture handler change the
' caption, so a quote stays until the pointer crosses imgPicture, which also clears the snapshot.
Option Strict Off
Option Explicit On
Friend Class frmEasterEgg
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Each constant is an index into imgList's zero-based Images collection, so values up to 17
    ''' need at least 18 images in the list. 0 is left out because SetSnapshot treats it as "no
    ''' snapshot".
    ''' </summary>
    Const SNAPSHOT_ARVIND_JANE As Short = 1
    Const SNAPSHOT_ELVALIN As Short = 2
    Const SNAPSHOT_BOND As Short = 3
    Const SNAPSHOT_BRANDON As Short = 4
    Const SNAPSHOT_COOPS As Short = 5
    Const SNAPSHOT_MIVALIA As Short = 6
    Const SNAPSHOT_ED As Short = 7
    Const SNAPSHOT_JASON_ET_AL As Short = 8
    Const SNAPSHOT_JOHN_O As Short = 9
    Const SNAPSHOT_JOHN_K As Short = 10
    Const SNAPSHOT_MAURICIO As Short = 11
    Const SNAPSHOT_LORVATOR As Short = 12
    Const SNAPSHOT_NING As Short = 13
    Const SNAPSHOT_RAMESH_DAVE As Short = 14
    Const SNAPSHOT_PRAKASH_ET_AL As Short = 15
    Const SNAPSHOT_REBECCA As Short = 16
    Const SNAPSHOT_SHAUN As Short = 17
    ''' <summary>
    ''' Only the imgPicture handler uses this. SetQuote builds its caption from a separate literal
    ''' with the same leading text, so editing one does not change the other.
    ''' </summary>
    Const DEFAULT_CAPTION As String = "Revolutionary!"
	
	''' <summary>
	''' Replaces the whole caption rather than appending, so repeated calls never stack quotes.
	''' Quote is only read, despite ByRef.
	''' </summary>
	Private Sub SetQuote(ByRef Quote As String)
		Text = "Revolutionary! - " & Quote
	End Sub
	
	''' <summary>
	''' The ID is tested as a Boolean, which Option Strict Off permits. Any nonzero value, negative
	''' included, is used as an index, and only 0 clears the picture. So the image at index 0 of
	''' imgList can never be shown here, and an ID outside the list's range throws from the
	''' collection.
	''' </summary>
	Private Sub SetSnapshot(ByRef ID As Integer)
        If ID Then
            imgSnapShot.Image = imgList.Images(ID)
        Else
            imgSnapShot.Image = Nothing
        End If
	End Sub
	
	''' <summary>
	''' MouseMove fires on every pointer movement, so the same image is reassigned many times while
	''' the pointer stays on the control. The caption is left as it was.
	''' </summary>
	Private Sub imgIxmeVan_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgIxmeVan.MouseMove
		SetSnapshot(SNAPSHOT_ARVIND_JANE)
	End Sub
	
	
	Private Sub imgVelreNix_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgVelreNix.MouseMove
		SetSnapshot(SNAPSHOT_PRAKASH_ET_AL)
	End Sub
	
	
	Private Sub imgElvaLin_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgElvaLin.MouseMove
		SetSnapshot(SNAPSHOT_ELVALIN)
	End Sub
	
	
	Private Sub imgZenleLio_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgZenleLio.MouseMove
		' This is the only handler that sets a quote. The two calls touch different properties, so
		' their order does not matter.
		Dim Quote As String = "The weak ones are there to justify the strong!"
		Call SetQuote(Quote)
		Call SetSnapshot(SNAPSHOT_BRANDON)
	End Sub
	
	
	''' <summary>
	''' imgBelvaRex, imgLanteRel, imgDalleTro and imgCalleRia pass this same constant, so all five
	''' show one image. Changing the constant's value changes them together.
	''' </summary>
	Private Sub imgVallaRix_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgVallaRix.MouseMove
		SetSnapshot(SNAPSHOT_COOPS)
	End Sub
	
	
	Private Sub imgBelvaRex_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgBelvaRex.MouseMove
		SetSnapshot(SNAPSHOT_COOPS)
	End Sub
	
	
	Private Sub imgDaldaNor_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgDaldaNor.MouseMove
		SetSnapshot(SNAPSHOT_NING)
	End Sub
	
	
	Private Sub imgValnoRa_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgValnoRa.MouseMove
		SetSnapshot(SNAPSHOT_RAMESH_DAVE)
	End Sub
	
	
	Private Sub imgMivaLia_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgMivaLia.MouseMove
		SetSnapshot(SNAPSHOT_MIVALIA)
	End Sub
	
	
	Private Sub imgLanteRel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgLanteRel.MouseMove
		SetSnapshot(SNAPSHOT_COOPS)
	End Sub
	
	
	Private Sub imgTelbeNor_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgTelbeNor.MouseMove
		SetSnapshot(SNAPSHOT_ED)
	End Sub
	
	
	Private Sub imgDalleTro_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgDalleTro.MouseMove
		SetSnapshot(SNAPSHOT_COOPS)
	End Sub
	
	
	Private Sub imgCalveDor_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgCalveDor.MouseMove
		SetSnapshot(SNAPSHOT_JASON_ET_AL)
	End Sub
	
	
	Private Sub imgNorvaVex_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgNorvaVex.MouseMove
		SetSnapshot(SNAPSHOT_ARVIND_JANE)
	End Sub
	
	
	Private Sub imgWelbeLia_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgWelbeLia.MouseMove
		SetSnapshot(SNAPSHOT_JASON_ET_AL)
	End Sub
	
	
	Private Sub imgAlriRa_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgAlriRa.MouseMove
		SetSnapshot(SNAPSHOT_ELVALIN)
	End Sub
	
	
	Private Sub imgTelsaRel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgTelsaRel.MouseMove
		SetSnapshot(SNAPSHOT_JOHN_O)
	End Sub
	
	
	Private Sub imgWeldaNia_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgWeldaNia.MouseMove
		SetSnapshot(SNAPSHOT_LORVATOR)
	End Sub
	
	
	Private Sub imgCalleRia_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgCalleRia.MouseMove
		SetSnapshot(SNAPSHOT_COOPS)
	End Sub
	
	
	Private Sub imgCyraNix_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgCyraNix.MouseMove
		SetSnapshot(SNAPSHOT_MAURICIO)
	End Sub
	
	
	Private Sub imgRalriZo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgRalriZo.MouseMove
		SetSnapshot(SNAPSHOT_LORVATOR)
	End Sub
	
	
	Private Sub imgMelraTo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgMelraTo.MouseMove
		SetSnapshot(SNAPSHOT_NING)
	End Sub
	
	
	''' <summary>
	''' For example, after the pointer passes imgZenleLio the title shows that quote and keeps it
	''' across any other image control. Only this control restores DEFAULT_CAPTION, and passing 0
	''' makes SetSnapshot empty imgSnapShot.
	''' </summary>
	Private Sub imgPicture_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgPicture.MouseMove
		Text = DEFAULT_CAPTION
		SetSnapshot(0)
	End Sub
	
	
	Private Sub imgPririVik_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgPririVik.MouseMove
		SetSnapshot(SNAPSHOT_PRAKASH_ET_AL)
	End Sub
	
	
	Private Sub imgEvroVia_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgEvroVia.MouseMove
		SetSnapshot(SNAPSHOT_RAMESH_DAVE)
	End Sub
	
	
	Private Sub imgMelviRex_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgMelviRex.MouseMove
		SetSnapshot(SNAPSHOT_REBECCA)
	End Sub
	
	
	Private Sub imgSolbeLio_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgSolbeLio.MouseMove
		SetSnapshot(SNAPSHOT_BOND)
	End Sub
	
	
	Private Sub imgElvaRel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgElvaRel.MouseMove
		SetSnapshot(SNAPSHOT_SHAUN)
	End Sub
	
	
	Private Sub imgZendeZo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgZendeZo.MouseMove
		SetSnapshot(SNAPSHOT_PRAKASH_ET_AL)
	End Sub
	
	
	''' <summary>
	''' Shares its constant with imgCalveDor and imgWelbeLia. Like every handler here, it ignores
	''' the event arguments, so the pointer's position within the control makes no difference.
	''' </summary>
	Private Sub imgObbeNex_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgObbeNex.MouseMove
		SetSnapshot(SNAPSHOT_JASON_ET_AL)
	End Sub
End Class
