<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEasterEgg
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents imgList As System.Windows.Forms.ImageList
	Public WithEvents imgLocalization As System.Windows.Forms.PictureBox
	Public WithEvents fraLocalization As System.Windows.Forms.GroupBox
	Public WithEvents imgSnapShot As System.Windows.Forms.PictureBox
	Public WithEvents fraSnapShot As System.Windows.Forms.GroupBox
	Public WithEvents imgMelraTo As System.Windows.Forms.PictureBox
	Public WithEvents imgDraneFen As System.Windows.Forms.PictureBox
	Public WithEvents imgWelbeLia As System.Windows.Forms.PictureBox
	Public WithEvents imgValtaTec As System.Windows.Forms.PictureBox
	Public WithEvents imgCalveDor As System.Windows.Forms.PictureBox
	Public WithEvents imgTelbeNor As System.Windows.Forms.PictureBox
	Public WithEvents imgDaldaNor As System.Windows.Forms.PictureBox
	Public WithEvents imgTorvaLin As System.Windows.Forms.PictureBox
	Public WithEvents imgPririVik As System.Windows.Forms.PictureBox
	Public WithEvents imgDorteRel As System.Windows.Forms.PictureBox
	Public WithEvents imgElvaRel As System.Windows.Forms.PictureBox
	Public WithEvents imgEvroVia As System.Windows.Forms.PictureBox
	Public WithEvents imgMelviRex As System.Windows.Forms.PictureBox
	Public WithEvents imgWeldaNia As System.Windows.Forms.PictureBox
	Public WithEvents imgTelsaRel As System.Windows.Forms.PictureBox
	Public WithEvents imgAlviRa As System.Windows.Forms.PictureBox
	Public WithEvents imgZendeZo As System.Windows.Forms.PictureBox
	Public WithEvents imgCalleRia As System.Windows.Forms.PictureBox
	Public WithEvents imgRalriZo As System.Windows.Forms.PictureBox
	Public WithEvents imgVelreNix As System.Windows.Forms.PictureBox
	Public WithEvents imgCyraNix As System.Windows.Forms.PictureBox
	Public WithEvents imgAlriRa As System.Windows.Forms.PictureBox
	Public WithEvents imgElvaLin As System.Windows.Forms.PictureBox
	Public WithEvents imgMimeLix As System.Windows.Forms.PictureBox
	Public WithEvents imgDalleTro As System.Windows.Forms.PictureBox
	Public WithEvents imgObbeNex As System.Windows.Forms.PictureBox
	Public WithEvents imgLanteRel As System.Windows.Forms.PictureBox
	Public WithEvents imgSolbeLio As System.Windows.Forms.PictureBox
	Public WithEvents imgValnoRa As System.Windows.Forms.PictureBox
	Public WithEvents imgBelvaRex As System.Windows.Forms.PictureBox
	Public WithEvents imgVallaRix As System.Windows.Forms.PictureBox
	Public WithEvents imgJalbeRia As System.Windows.Forms.PictureBox
	Public WithEvents imgZenleLio As System.Windows.Forms.PictureBox
	Public WithEvents imgMivaLia As System.Windows.Forms.PictureBox
	Public WithEvents imgCyraTro As System.Windows.Forms.PictureBox
	Public WithEvents imgRaldeVo As System.Windows.Forms.PictureBox
	Public WithEvents imgBelsaRel As System.Windows.Forms.PictureBox
	Public WithEvents imgIxmeVan As System.Windows.Forms.PictureBox
	Public WithEvents imgObdaNo As System.Windows.Forms.PictureBox
	Public WithEvents imgNorvaVex As System.Windows.Forms.PictureBox
	Public WithEvents imgPicture As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEasterEgg))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.imgMelraTo = New System.Windows.Forms.PictureBox()
        Me.imgDraneFen = New System.Windows.Forms.PictureBox()
        Me.imgWelbeLia = New System.Windows.Forms.PictureBox()
        Me.imgValtaTec = New System.Windows.Forms.PictureBox()
        Me.imgCalveDor = New System.Windows.Forms.PictureBox()
        Me.imgTelbeNor = New System.Windows.Forms.PictureBox()
        Me.imgDaldaNor = New System.Windows.Forms.PictureBox()
        Me.imgTorvaLin = New System.Windows.Forms.PictureBox()
        Me.imgPririVik = New System.Windows.Forms.PictureBox()
        Me.imgDorteRel = New System.Windows.Forms.PictureBox()
        Me.imgElvaRel = New System.Windows.Forms.PictureBox()
        Me.imgEvroVia = New System.Windows.Forms.PictureBox()
        Me.imgMelviRex = New System.Windows.Forms.PictureBox()
        Me.imgWeldaNia = New System.Windows.Forms.PictureBox()
        Me.imgTelsaRel = New System.Windows.Forms.PictureBox()
        Me.imgAlviRa = New System.Windows.Forms.PictureBox()
        Me.imgZendeZo = New System.Windows.Forms.PictureBox()
        Me.imgWelbeLia = New System.Windows.Forms.PictureBox()
        Me.imgCalleRia = New System.Windows.Forms.PictureBox()
        Me.imgRalriZo = New System.Windows.Forms.PictureBox()
        Me.imgVelreNix = New System.Windows.Forms.PictureBox()
        Me.imgCyraNix = New System.Windows.Forms.PictureBox()
        Me.imgAlriRa = New System.Windows.Forms.PictureBox()
        Me.imgElvaLin = New System.Windows.Forms.PictureBox()
        Me.imgMimeLix = New System.Windows.Forms.PictureBox()
        Me.imgDalleTro = New System.Windows.Forms.PictureBox()
        Me.imgObbeNex = New System.Windows.Forms.PictureBox()
        Me.imgLanteRel = New System.Windows.Forms.PictureBox()
        Me.imgSolbeLio = New System.Windows.Forms.PictureBox()
        Me.imgValnoRa = New System.Windows.Forms.PictureBox()
        Me.imgBelvaRex = New System.Windows.Forms.PictureBox()
        Me.imgVallaRix = New System.Windows.Forms.PictureBox()
        Me.imgJalbeRia = New System.Windows.Forms.PictureBox()
        Me.imgZenleLio = New System.Windows.Forms.PictureBox()
        Me.imgMivaLia = New System.Windows.Forms.PictureBox()
        Me.imgCyraTro = New System.Windows.Forms.PictureBox()
        Me.imgRaldeVo = New System.Windows.Forms.PictureBox()
        Me.imgBelsaRel = New System.Windows.Forms.PictureBox()
        Me.imgIxmeVan = New System.Windows.Forms.PictureBox()
        Me.imgObdaNo = New System.Windows.Forms.PictureBox()
        Me.imgNorvaVex = New System.Windows.Forms.PictureBox()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.fraLocalization = New System.Windows.Forms.GroupBox()
        Me.imgLocalization = New System.Windows.Forms.PictureBox()
        Me.fraSnapShot = New System.Windows.Forms.GroupBox()
        Me.imgSnapShot = New System.Windows.Forms.PictureBox()
        Me.imgPicture = New System.Windows.Forms.PictureBox()
        CType(Me.imgMelraTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDraneFen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgWelbeLia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgValtaTec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCalveDor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTelbeNor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDaldaNor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTorvaLin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPririVik, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDorteRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgElvaRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgEvroVia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgMelviRex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgWeldaNia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTelsaRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAlviRa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgZendeZo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgWelbeLia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCalleRia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgRalriZo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVelreNix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCyraNix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAlriRa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgElvaLin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgMimeLix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDalleTro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgObbeNex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLanteRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSolbeLio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgValnoRa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBelvaRex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVallaRix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgJalbeRia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgZenleLio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgMivaLia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCyraTro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgRaldeVo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBelsaRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgIxmeVan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgObdaNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgNorvaVex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraLocalization.SuspendLayout()
        CType(Me.imgLocalization, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSnapShot.SuspendLayout()
        CType(Me.imgSnapShot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgMelraTo
        '
        Me.imgMelraTo.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgMelraTo, "imgMelraTo")
        Me.imgMelraTo.Name = "imgMelraTo"
        Me.imgMelraTo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgMelraTo, resources.GetString("imgMelraTo.ToolTip"))
        '
        'imgDraneFen
        '
        Me.imgDraneFen.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgDraneFen, "imgDraneFen")
        Me.imgDraneFen.Name = "imgDraneFen"
        Me.imgDraneFen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgDraneFen, resources.GetString("imgDraneFen.ToolTip"))
        '
        'imgWelbeLia
        '
        Me.imgWelbeLia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgWelbeLia, "imgWelbeLia")
        Me.imgWelbeLia.Name = "imgWelbeLia"
        Me.imgWelbeLia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgWelbeLia, resources.GetString("imgWelbeLia.ToolTip"))
        '
        'imgValtaTec
        '
        Me.imgValtaTec.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgValtaTec, "imgValtaTec")
        Me.imgValtaTec.Name = "imgValtaTec"
        Me.imgValtaTec.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgValtaTec, resources.GetString("imgValtaTec.ToolTip"))
        '
        'imgCalveDor
        '
        Me.imgCalveDor.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgCalveDor, "imgCalveDor")
        Me.imgCalveDor.Name = "imgCalveDor"
        Me.imgCalveDor.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgCalveDor, resources.GetString("imgCalveDor.ToolTip"))
        '
        'imgTelbeNor
        '
        Me.imgTelbeNor.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgTelbeNor, "imgTelbeNor")
        Me.imgTelbeNor.Name = "imgTelbeNor"
        Me.imgTelbeNor.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgTelbeNor, resources.GetString("imgTelbeNor.ToolTip"))
        '
        'imgDaldaNor
        '
        Me.imgDaldaNor.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgDaldaNor, "imgDaldaNor")
        Me.imgDaldaNor.Name = "imgDaldaNor"
        Me.imgDaldaNor.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgDaldaNor, resources.GetString("imgDaldaNor.ToolTip"))
        '
        'imgTorvaLin
        '
        Me.imgTorvaLin.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgTorvaLin, "imgTorvaLin")
        Me.imgTorvaLin.Name = "imgTorvaLin"
        Me.imgTorvaLin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgTorvaLin, resources.GetString("imgTorvaLin.ToolTip"))
        '
        'imgPririVik
        '
        Me.imgPririVik.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgPririVik, "imgPririVik")
        Me.imgPririVik.Name = "imgPririVik"
        Me.imgPririVik.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgPririVik, resources.GetString("imgPririVik.ToolTip"))
        '
        'imgDorteRel
        '
        Me.imgDorteRel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgDorteRel, "imgDorteRel")
        Me.imgDorteRel.Name = "imgDorteRel"
        Me.imgDorteRel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgDorteRel, resources.GetString("imgDorteRel.ToolTip"))
        '
        'imgElvaRel
        '
        Me.imgElvaRel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgElvaRel, "imgElvaRel")
        Me.imgElvaRel.Name = "imgElvaRel"
        Me.imgElvaRel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgElvaRel, resources.GetString("imgElvaRel.ToolTip"))
        '
        'imgEvroVia
        '
        Me.imgEvroVia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgEvroVia, "imgEvroVia")
        Me.imgEvroVia.Name = "imgEvroVia"
        Me.imgEvroVia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgEvroVia, resources.GetString("imgEvroVia.ToolTip"))
        '
        'imgMelviRex
        '
        Me.imgMelviRex.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgMelviRex, "imgMelviRex")
        Me.imgMelviRex.Name = "imgMelviRex"
        Me.imgMelviRex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgMelviRex, resources.GetString("imgMelviRex.ToolTip"))
        '
        'imgWeldaNia
        '
        Me.imgWeldaNia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgWeldaNia, "imgWeldaNia")
        Me.imgWeldaNia.Name = "imgWeldaNia"
        Me.imgWeldaNia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgWeldaNia, resources.GetString("imgWeldaNia.ToolTip"))
        '
        'imgTelsaRel
        '
        Me.imgTelsaRel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgTelsaRel, "imgTelsaRel")
        Me.imgTelsaRel.Name = "imgTelsaRel"
        Me.imgTelsaRel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgTelsaRel, resources.GetString("imgTelsaRel.ToolTip"))
        '
        'imgAlviRa
        '
        Me.imgAlviRa.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgAlviRa, "imgAlviRa")
        Me.imgAlviRa.Name = "imgAlviRa"
        Me.imgAlviRa.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgAlviRa, resources.GetString("imgAlviRa.ToolTip"))
        '
        'imgZendeZo
        '
        Me.imgZendeZo.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgZendeZo, "imgZendeZo")
        Me.imgZendeZo.Name = "imgZendeZo"
        Me.imgZendeZo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgZendeZo, resources.GetString("imgZendeZo.ToolTip"))
        '
        'imgWelbeLia
        '
        Me.imgWelbeLia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgWelbeLia, "imgWelbeLia")
        Me.imgWelbeLia.Name = "imgWelbeLia"
        Me.imgWelbeLia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgWelbeLia, resources.GetString("imgWelbeLia.ToolTip"))
        '
        'imgCalleRia
        '
        Me.imgCalleRia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgCalleRia, "imgCalleRia")
        Me.imgCalleRia.Name = "imgCalleRia"
        Me.imgCalleRia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgCalleRia, resources.GetString("imgCalleRia.ToolTip"))
        '
        'imgRalriZo
        '
        Me.imgRalriZo.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgRalriZo, "imgRalriZo")
        Me.imgRalriZo.Name = "imgRalriZo"
        Me.imgRalriZo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgRalriZo, resources.GetString("imgRalriZo.ToolTip"))
        '
        'imgVelreNix
        '
        Me.imgVelreNix.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgVelreNix, "imgVelreNix")
        Me.imgVelreNix.Name = "imgVelreNix"
        Me.imgVelreNix.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgVelreNix, resources.GetString("imgVelreNix.ToolTip"))
        '
        'imgCyraNix
        '
        Me.imgCyraNix.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgCyraNix, "imgCyraNix")
        Me.imgCyraNix.Name = "imgCyraNix"
        Me.imgCyraNix.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgCyraNix, resources.GetString("imgCyraNix.ToolTip"))
        '
        'imgAlriRa
        '
        Me.imgAlriRa.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgAlriRa, "imgAlriRa")
        Me.imgAlriRa.Name = "imgAlriRa"
        Me.imgAlriRa.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgAlriRa, resources.GetString("imgAlriRa.ToolTip"))
        '
        'imgElvaLin
        '
        Me.imgElvaLin.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgElvaLin, "imgElvaLin")
        Me.imgElvaLin.Name = "imgElvaLin"
        Me.imgElvaLin.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgElvaLin, resources.GetString("imgElvaLin.ToolTip"))
        '
        'imgMimeLix
        '
        Me.imgMimeLix.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgMimeLix, "imgMimeLix")
        Me.imgMimeLix.Name = "imgMimeLix"
        Me.imgMimeLix.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgMimeLix, resources.GetString("imgMimeLix.ToolTip"))
        '
        'imgDalleTro
        '
        Me.imgDalleTro.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgDalleTro, "imgDalleTro")
        Me.imgDalleTro.Name = "imgDalleTro"
        Me.imgDalleTro.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgDalleTro, resources.GetString("imgDalleTro.ToolTip"))
        '
        'imgObbeNex
        '
        Me.imgObbeNex.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgObbeNex, "imgObbeNex")
        Me.imgObbeNex.Name = "imgObbeNex"
        Me.imgObbeNex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgObbeNex, resources.GetString("imgObbeNex.ToolTip"))
        '
        'imgLanteRel
        '
        Me.imgLanteRel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgLanteRel, "imgLanteRel")
        Me.imgLanteRel.Name = "imgLanteRel"
        Me.imgLanteRel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgLanteRel, resources.GetString("imgLanteRel.ToolTip"))
        '
        'imgSolbeLio
        '
        Me.imgSolbeLio.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgSolbeLio, "imgSolbeLio")
        Me.imgSolbeLio.Name = "imgSolbeLio"
        Me.imgSolbeLio.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgSolbeLio, resources.GetString("imgSolbeLio.ToolTip"))
        '
        'imgValnoRa
        '
        Me.imgValnoRa.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgValnoRa, "imgValnoRa")
        Me.imgValnoRa.Name = "imgValnoRa"
        Me.imgValnoRa.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgValnoRa, resources.GetString("imgValnoRa.ToolTip"))
        '
        'imgBelvaRex
        '
        Me.imgBelvaRex.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgBelvaRex, "imgBelvaRex")
        Me.imgBelvaRex.Name = "imgBelvaRex"
        Me.imgBelvaRex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgBelvaRex, resources.GetString("imgBelvaRex.ToolTip"))
        '
        'imgVallaRix
        '
        Me.imgVallaRix.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgVallaRix, "imgVallaRix")
        Me.imgVallaRix.Name = "imgVallaRix"
        Me.imgVallaRix.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgVallaRix, resources.GetString("imgVallaRix.ToolTip"))
        '
        'imgJalbeRia
        '
        Me.imgJalbeRia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgJalbeRia, "imgJalbeRia")
        Me.imgJalbeRia.Name = "imgJalbeRia"
        Me.imgJalbeRia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgJalbeRia, resources.GetString("imgJalbeRia.ToolTip"))
        '
        'imgZenleLio
        '
        Me.imgZenleLio.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgZenleLio, "imgZenleLio")
        Me.imgZenleLio.Name = "imgZenleLio"
        Me.imgZenleLio.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgZenleLio, resources.GetString("imgZenleLio.ToolTip"))
        '
        'imgMivaLia
        '
        Me.imgMivaLia.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgMivaLia, "imgMivaLia")
        Me.imgMivaLia.Name = "imgMivaLia"
        Me.imgMivaLia.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgMivaLia, resources.GetString("imgMivaLia.ToolTip"))
        '
        'imgCyraTro
        '
        Me.imgCyraTro.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgCyraTro, "imgCyraTro")
        Me.imgCyraTro.Name = "imgCyraTro"
        Me.imgCyraTro.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgCyraTro, resources.GetString("imgCyraTro.ToolTip"))
        '
        'imgRaldeVo
        '
        Me.imgRaldeVo.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgRaldeVo, "imgRaldeVo")
        Me.imgRaldeVo.Name = "imgRaldeVo"
        Me.imgRaldeVo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgRaldeVo, resources.GetString("imgRaldeVo.ToolTip"))
        '
        'imgBelsaRel
        '
        Me.imgBelsaRel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgBelsaRel, "imgBelsaRel")
        Me.imgBelsaRel.Name = "imgBelsaRel"
        Me.imgBelsaRel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgBelsaRel, resources.GetString("imgBelsaRel.ToolTip"))
        '
        'imgIxmeVan
        '
        Me.imgIxmeVan.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgIxmeVan, "imgIxmeVan")
        Me.imgIxmeVan.Name = "imgIxmeVan"
        Me.imgIxmeVan.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgIxmeVan, resources.GetString("imgIxmeVan.ToolTip"))
        '
        'imgObdaNo
        '
        Me.imgObdaNo.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgObdaNo, "imgObdaNo")
        Me.imgObdaNo.Name = "imgObdaNo"
        Me.imgObdaNo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgObdaNo, resources.GetString("imgObdaNo.ToolTip"))
        '
        'imgNorvaVex
        '
        Me.imgNorvaVex.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgNorvaVex, "imgNorvaVex")
        Me.imgNorvaVex.Name = "imgNorvaVex"
        Me.imgNorvaVex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgNorvaVex, resources.GetString("imgNorvaVex.ToolTip"))
        '
        'imgList
        '
        Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.imgList, "imgList")
        Me.imgList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'fraLocalization
        '
        Me.fraLocalization.BackColor = System.Drawing.SystemColors.Control
        Me.fraLocalization.Controls.Add(Me.imgLocalization)
        resources.ApplyResources(Me.fraLocalization, "fraLocalization")
        Me.fraLocalization.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLocalization.Name = "fraLocalization"
        Me.fraLocalization.TabStop = False
        '
        'imgLocalization
        '
        Me.imgLocalization.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgLocalization, "imgLocalization")
        Me.imgLocalization.Name = "imgLocalization"
        Me.imgLocalization.TabStop = False
        '
        'fraSnapShot
        '
        Me.fraSnapShot.BackColor = System.Drawing.SystemColors.Control
        Me.fraSnapShot.Controls.Add(Me.imgSnapShot)
        resources.ApplyResources(Me.fraSnapShot, "fraSnapShot")
        Me.fraSnapShot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSnapShot.Name = "fraSnapShot"
        Me.fraSnapShot.TabStop = False
        '
        'imgSnapShot
        '
        Me.imgSnapShot.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgSnapShot, "imgSnapShot")
        Me.imgSnapShot.Name = "imgSnapShot"
        Me.imgSnapShot.TabStop = False
        '
        'imgPicture
        '
        Me.imgPicture.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgPicture, "imgPicture")
        Me.imgPicture.Name = "imgPicture"
        Me.imgPicture.TabStop = False
        '
        'frmEasterEgg
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.fraLocalization)
        Me.Controls.Add(Me.fraSnapShot)
        Me.Controls.Add(Me.imgMelraTo)
        Me.Controls.Add(Me.imgDraneFen)
        Me.Controls.Add(Me.imgWelbeLia)
        Me.Controls.Add(Me.imgValtaTec)
        Me.Controls.Add(Me.imgCalveDor)
        Me.Controls.Add(Me.imgTelbeNor)
        Me.Controls.Add(Me.imgDaldaNor)
        Me.Controls.Add(Me.imgTorvaLin)
        Me.Controls.Add(Me.imgPririVik)
        Me.Controls.Add(Me.imgDorteRel)
        Me.Controls.Add(Me.imgElvaRel)
        Me.Controls.Add(Me.imgEvroVia)
        Me.Controls.Add(Me.imgMelviRex)
        Me.Controls.Add(Me.imgWeldaNia)
        Me.Controls.Add(Me.imgTelsaRel)
        Me.Controls.Add(Me.imgAlviRa)
        Me.Controls.Add(Me.imgZendeZo)
        Me.Controls.Add(Me.imgWelbeLia)
        Me.Controls.Add(Me.imgCalleRia)
        Me.Controls.Add(Me.imgRalriZo)
        Me.Controls.Add(Me.imgVelreNix)
        Me.Controls.Add(Me.imgCyraNix)
        Me.Controls.Add(Me.imgAlriRa)
        Me.Controls.Add(Me.imgElvaLin)
        Me.Controls.Add(Me.imgMimeLix)
        Me.Controls.Add(Me.imgDalleTro)
        Me.Controls.Add(Me.imgObbeNex)
        Me.Controls.Add(Me.imgLanteRel)
        Me.Controls.Add(Me.imgSolbeLio)
        Me.Controls.Add(Me.imgValnoRa)
        Me.Controls.Add(Me.imgBelvaRex)
        Me.Controls.Add(Me.imgVallaRix)
        Me.Controls.Add(Me.imgJalbeRia)
        Me.Controls.Add(Me.imgZenleLio)
        Me.Controls.Add(Me.imgMivaLia)
        Me.Controls.Add(Me.imgCyraTro)
        Me.Controls.Add(Me.imgRaldeVo)
        Me.Controls.Add(Me.imgBelsaRel)
        Me.Controls.Add(Me.imgIxmeVan)
        Me.Controls.Add(Me.imgObdaNo)
        Me.Controls.Add(Me.imgNorvaVex)
        Me.Controls.Add(Me.imgPicture)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEasterEgg"
        Me.ShowInTaskbar = False
        CType(Me.imgMelraTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDraneFen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgWelbeLia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgValtaTec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCalveDor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTelbeNor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDaldaNor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTorvaLin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPririVik, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDorteRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgElvaRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgEvroVia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgMelviRex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgWeldaNia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTelsaRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAlviRa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgZendeZo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgWelbeLia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCalleRia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgRalriZo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVelreNix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCyraNix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAlriRa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgElvaLin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgMimeLix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDalleTro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgObbeNex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLanteRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSolbeLio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgValnoRa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBelvaRex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVallaRix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgJalbeRia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgZenleLio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgMivaLia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCyraTro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgRaldeVo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBelsaRel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgIxmeVan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgObdaNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgNorvaVex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraLocalization.ResumeLayout(False)
        CType(Me.imgLocalization, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSnapShot.ResumeLayout(False)
        CType(Me.imgSnapShot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
