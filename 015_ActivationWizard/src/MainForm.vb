Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Friend Class MainForm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Wizard page identifiers kept in currentFrame. Both btnNext_Click and btnBack_Click branch on
    ''' this value to decide which panel to hide, which to show and how to set the buttons. The
    ''' numbers have gaps between them and are used only as distinct tags; nothing here does
    ''' arithmetic on them.
    ''' </summary>
    Public Enum Frames
		WELCOME = 1
		Numbers = 2
		Address = 4
		Login = 6
		DoubleCheck = 7
		InterMethod = 8
		EMAIL = 10
		Internet = 11
		Fax = 13
	End Enum
	
	''' <summary>
	''' Current wizard page. It is set to WELCOME on load and changed only by the two navigation
	''' handlers. Each case that changes it also changes panel visibility, so the value and the
	''' visible panel must stay in step.
	''' </summary>
	Dim currentFrame As Frames
	''' <summary>
	''' XML registration payload. ConstructXML rebuilds it on every Next from the review page.
	''' PostRegistrationInfo sends it over HTTP, and PostEmailInfo uses it as the message body.
	''' </summary>
	Dim strXMLData As String
	''' <summary>
	''' Source of the two machine IDs shown by GetID. It is created on load and released when the
	''' form closes.
	''' </summary>
	Dim Inspect As ICLULib.Inspector
	''' <summary>
	''' Becomes True after a successful HTTP response. While it is set, both posting routines show
	''' an already-posted message instead of sending again, and Quit exits without asking.
	''' </summary>
	Dim InfoPosted As Boolean
	''' <summary>
	''' Used only to test whether the XMLHTTP COM object can be created; the HTTP post itself goes
	''' through HttpWebRequest.
	''' </summary>
	Dim xmlObj As Object
	''' <summary>
	''' Bold italic version of the default font, used to mark the labels of required fields.
	''' </summary>
	Dim fontRequired As System.Drawing.Font
    ''' <summary>
    ''' Plain 10-point system font given to every input and label on load, and given back to labels
    ''' that stop being required.
    ''' </summary>
    Dim fontDefault As System.Drawing.Font
	'Math constants (used for calculation of fonts by pixels)
	Const DEFAULT_GUI_FONT As Short = 17
	Const LOGPIXELSY As Short = 90
	Const MAX_COMPUTERNAME_LENGTH As Integer = 15
	''' <summary>
	''' Creation flag passed to CreateProcessA when the program associated with the downloaded file
	''' is started.
	''' </summary>
	Const NORMAL_PRIORITY_CLASS As Integer = &H20
	''' <summary>
	''' The Short literal &amp;HFFFF is -1. Widened to the Integer parameter of WaitForSingleObject
	''' it becomes -1, all bits set, which that API reads as "wait with no timeout". The same -1 is
	''' also the API's failure return, which PostRegistrationInfo tests for.
	''' </summary>
	Const INFINITE As Short = &HFFFFS
	
    ''' <summary>
    ''' While True, every CheckedChanged and TextChanged handler below returns at once, so setting
    ''' controls does not trigger validation or button toggling.
    ''' </summary>
    Dim m_bIsInitializing As Boolean = True

    ''' <summary>
    ''' Shell call that looks up the program registered to open a file. The result path is written
    ''' into the supplied StringBuilder.
    ''' </summary>
    Private Declare Auto Function FindExecutable Lib "shell32.dll" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As System.Text.StringBuilder) As IntPtr
	
	''' <summary>
	''' Sequential layout matching the Win32 STARTUPINFO record. Only cb is filled in before
	''' CreateProcessA, and it must hold the structure size.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
	Private Structure STARTUPINFO
		Dim cb As Integer
		<MarshalAs(UnmanagedType.LPWStr)> Dim lpReserved As String
		<MarshalAs(UnmanagedType.LPWStr)> Dim lpDesktop As String
		<MarshalAs(UnmanagedType.LPWStr)> Dim lpTitle As String
		Dim dwX As Integer
		Dim dwY As Integer
		Dim dwXSize As Integer
		Dim dwYSize As Integer
		Dim dwXCountChars As Integer
		Dim dwYCountChars As Integer
		Dim dwFillAttribute As Integer
		Dim dwFlags As Integer
		Dim wShowWindow As Short
		Dim cbReserved2 As Short
		Dim lpReserved2 As Integer
		Dim hStdInput As Integer
		Dim hStdOutput As Integer
		Dim hStdError As Integer
	End Structure
	
	''' <summary>
	''' Filled by CreateProcessA. hProcess is later waited on and closed.
	''' </summary>
	Private Structure PROCESS_INFORMATION
		Dim hProcess As IntPtr
		Dim hThread As IntPtr
		Dim dwProcessID As Integer
		Dim dwThreadID As Integer
	End Structure
	
	Private Declare Function WaitForSingleObject Lib "kernel32.dll" (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Integer) As Integer
	''' <summary>
	''' Takes most pointer arguments as Integer so that 0 can be passed for null application name,
	''' security attributes, environment and current directory. The command line carries both the
	''' program and its argument.
	''' </summary>
	Private Declare Function CreateProcessA Lib "kernel32.dll" (ByVal lpApplicationName As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
	Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Integer
	
	''' <summary>
	''' Host name from DNS, used by LoadStrings as the default comment text.
	''' </summary>
	Private Function GetComputerName() As String
		GetComputerName = System.Net.Dns.GetHostName
	End Function
	
	''' <summary>
	''' Returns the full path of the program associated with strFileName, or an empty string when
	''' the lookup fails. The caller treats an empty result as "cannot open the file".
	''' </summary>
	Private Function GetExecuteble(ByVal strFileName As String) As String
        Dim sExe As New System.Text.StringBuilder(256)
        Dim lRetVal As IntPtr
        ' The shell returns an instance-style value; values of 32 or less signal an error, so only
        ' values above 32 mean the buffer holds a path.
        lRetVal = FindExecutable(strFileName, String.Empty, sExe)

        'If the return is greater than 32 then the call was successful
        If lRetVal.ToInt64 > 32 Then
            Return sExe.ToString
        Else
            Return String.Empty
        End If
	End Function
	
	''' <summary>
	''' Path.GetTempFileName creates an empty file on disk and returns its name. The file therefore
	''' already exists when PostRegistrationInfo reopens it for output and renames it.
	''' </summary>
	Private Function GetTempFileName() As String
        GetTempFileName = System.IO.Path.GetTempFileName
	End Function
	
	''' <summary>
	''' Clones the control default font so that resizing does not change the shared instance, then
	''' sets it to 10 points.
	''' </summary>
	Private Function DefaultSystemFont() As System.Drawing.Font
        Dim rv As System.Drawing.Font
        rv = CType(System.Windows.Forms.Control.DefaultFont.Clone(), Font)

        rv = Compatibility.VB6.FontChangeSize(rv, 10)

        Return rv
	End Function
	
    ''' <summary>
    ''' Copies the inspector's primary and secondary IDs into the two machine-ID boxes.
    ''' CheckNumbersFilled requires both boxes to be non-empty.
    ''' </summary>
    Private Sub GetID()
		txtMachineid.Text = Inspect.PrimaryID.ToString()
		txtMachineid2.Text = Inspect.SecondaryID.ToString()
	End Sub
	
	''' <summary>
	''' When the stored-key option is checked, the machine-ID boxes are locked. ConstructXML and
	''' GenerateReadableApplication also blank them, so the IDs are not sent.
	''' </summary>
	Private Sub chkCIDKey_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCIDKey.CheckStateChanged
        If m_bIsInitializing Then Exit Sub

		If chkCIDKey.CheckState = System.Windows.Forms.CheckState.Checked Then
			txtMachineid.Enabled = False
			txtMachineid2.Enabled = False
		Else
			txtMachineid.Enabled = True
			txtMachineid2.Enabled = True
		End If
	End Sub
	
	''' <summary>
	''' Prints the fax text through m_printDoc after the user confirms the print dialog. Cancelling
	''' the dialog changes nothing, and any exception is swallowed.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Try
            cmndlg1Print.Document = Me.m_printDoc

            If cmndlg1Print.ShowDialog() = DialogResult.OK Then
                m_printDoc.Print()

                ' After printing, the user can only move forward. On the Fax page Next is the
                ' Finish button, and pressing it ends the program.
                Command1.Enabled = False
                btnQuit.Enabled = False
                btnBack.Enabled = False
                btnNext.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the wizard to its first page, loads UI text, checks whether HTTP posting is possible
    ''' and applies fonts. Panels other than Welcome are expected to start hidden.
    ''' </summary>
    Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		InfoPosted = False
        Inspect = New ICLULib.InspectorClass
		
		framWelcome.Visible = True
		framWelcome.BringToFront()
		currentFrame = Frames.WELCOME
		btnBack.Enabled = False
        LoadStrings()

        '-- Prepare XML Parser if exists
        On Error Resume Next

        ' Under On Error Resume Next a failed CreateObject leaves xmlObj as Nothing instead of
        ' raising an error. The fallback then switches the default sending method from Internet to
        ' fax.
        xmlObj = CreateObject("Microsoft.XMLHTTP")
        If xmlObj Is Nothing Then
            optInternet.Enabled = False
            optInternet.Checked = False
            optFAX.Checked = True
        End If

        ' Restores normal error raising so later failures in this handler are not hidden.
        On Error GoTo 0

        '-- Get the default system font
        fontDefault = DefaultSystemFont()
        ' A second independent font is built so that making it bold and italic does not affect
        ' fontDefault.
        fontRequired = DefaultSystemFont()
        fontRequired = Compatibility.VB6.FontChangeItalic(fontRequired, True)
        fontRequired = Compatibility.VB6.FontChangeBold(fontRequired, True)

        '-- Set all controls to the default system font
        txtSerial1.Font = fontDefault
        txtSerial2.Font = fontDefault
        txtCodeword1.Font = fontDefault
        txtCodeword2.Font = fontDefault
        txtCodeword3.Font = fontDefault
        txtCodeword4.Font = fontDefault
        txtEmail.Font = fontDefault
        txtFirstName.Font = fontDefault
        txtLastName.Font = fontDefault
        txtCompany.Font = fontDefault
        txtStreet.Font = fontDefault
        txtStreet2.Font = fontDefault
        txtCity.Font = fontDefault
        txtState.Font = fontDefault
        txtCountry.Font = fontDefault
        txtZip.Font = fontDefault
        txtVoice.Font = fontDefault
        txtFAX.Font = fontDefault
        txtFaxInfo.Font = fontDefault
        txtCheck.Font = fontDefault

        labelEmail.Font = fontDefault
        labelVoice.Font = fontDefault
        labelFAX.Font = fontDefault
        labelCompany.Font = fontDefault
        labelStreet.Font = fontDefault
        labelCity.Font = fontDefault
        labelState.Font = fontDefault
        labelRegion.Font = fontDefault
        labelCountry.Font = fontDefault
        labelZip.Font = fontDefault
        labelFirstName.Font = fontDefault
        labelLastName.Font = fontDefault
        labelSerial.Font = fontDefault
        labelMachineid.Font = fontDefault
        labelCodeword.Font = fontDefault
        labelComments.Font = fontDefault

        txtCheckLabel.Font = fontDefault
        txtEmailInfo.Font = fontDefault
    End Sub
	
	''' <summary>
	''' Sets every visible caption and explanation from resources, so the UI text can be changed
	''' without changing code.
	''' </summary>
	Private Sub LoadStrings()
		'----- Set UI Strings ------------
		'-- Get the strings from the resource file because it is '
		'-- of universal spports.  All strings that appear on the '
		'-- forms need to be set here. -
		
		txtExplanationLogin.Text = My.Resources.IDS_EXPL_LOGIN
		
		optFAX.Text = My.Resources.IDS_TAG_FAXOPT
		optInternet.Text = My.Resources.IDS_TAG_INTERNET
		framLogin.Text = My.Resources.IDS_TAG_LOGIN
		
		labelEmail.Text = My.Resources.IDS_LABEL_EMAIL
		labelVoice.Text = My.Resources.IDS_TAG_VOICE
		labelFAX.Text = My.Resources.IDS_TAG_FAX
		framAddress.Text = My.Resources.IDS_TAG_ADDRESS
		labelCompany.Text = My.Resources.IDS_LABEL_COMPANY
		' The street label covers both street boxes, so its two captions are joined with a line
		' break.
		labelStreet.Text = My.Resources.IDS_TAG_STREET & vbNewLine & My.Resources.IDS_TAG_STREET2
		labelCity.Text = My.Resources.IDS_TAG_CITY
		labelState.Text = My.Resources.IDS_TAG_STATE
		labelRegion.Text = My.Resources.IDS_TAG_REGION
		labelCountry.Text = My.Resources.IDS_TAG_COUNTRY
		labelZip.Text = My.Resources.IDS_TAG_ZIP
		labelFirstName.Text = My.Resources.IDS_TAG_FIRST
		labelLastName.Text = My.Resources.IDS_TAG_LAST
		
		framNumbers.Text = My.Resources.IDS_TAG_BASICINFO
		labelSerial.Text = My.Resources.IDS_TAG_SERIAL
		labelMachineid.Text = My.Resources.IDS_TAG_MACHINEID
		labelCodeword.Text = My.Resources.IDS_LABEL_CODEWORD
		
		chkRegistered.Text = My.Resources.IDS_TAG_REGISTERED
        btnBack.Text = My.Resources.IDS_TAG_BACK
        btnQuit.Text = My.Resources.IDS_TAG_QUIT
        btnNext.Text = My.Resources.IDS_TAG_NEXT

        W.Text = My.Resources.IDS_WELCOME_MSG
		
		txtExplainationEmail.Text = My.Resources.IDS_EXPL_EMAIL
        txtExplanationWelcome.Text = My.Resources.IDS_EXPL_WELCOME
		txtExplanationFax.Text = My.Resources.IDS_EXPL_FAX
		txtExplanationContact.Text = My.Resources.IDS_EXPL_CONTACT
        txtExplanationNumbers.Text = My.Resources.IDS_EXPL_NUMBERS
		
		labelMethod.Text = My.Resources.IDS_EXPL_METHOD_SEND
		
		frameFaxOptions.Text = My.Resources.IDS_FRAME_FAXOPTIONS
		optFaxEmail.Text = My.Resources.IDS_OPTION_FAXEMAIL
		optFaxFloppy.Text = My.Resources.IDS_OPTION_FAXFLOPPY
		
		labelRequiredFields.Text = My.Resources.IDS_LABEL_REQUIREDFIELDS
		labelComments.Text = My.Resources.IDS_TAG_COMMENTS
		
        'Set default comments to computer name
        Dim sComputerName As String = Space(16)
        Dim lBuff As Integer
        lBuff = Len(sComputerName)
        ' Prefills the comments box with the host name. The comments are included in the XML and
        ' in the readable application text.
        txtComments.Text = GetComputerName
	End Sub
	
	''' <summary>
	''' Forward navigation. Pages run Welcome, Numbers, method choice (InterMethod), Address,
	''' DoubleCheck, then Email, Internet or Fax. Pages that collect input advance only when their
	''' validator returns True, and a validator that fails shows its own message box.
	''' </summary>
	Private Sub btnNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNext.Click
		
		Select Case currentFrame
            ' Leaving the welcome page. CheckNumbersFilled sets Next from whatever is already in
            ' the serial and codeword boxes, so Next stays disabled until every field has its full
            ' length.
            Case Frames.WELCOME
                framWelcome.Visible = False
                labelRegion.Visible = False

                framInfo1.Visible = True
                btnQuit.Enabled = True
                btnBack.Enabled = True

                CheckNumbersFilled()

                btnNext.Text = My.Resources.IDS_TAG_NEXT

                ' The machine IDs are read each time the numbers page is entered, which also
                ' overwrites any edits made there.
                GetID()

                currentFrame = Frames.Numbers

                txtSerial1.Focus()
            Case Frames.Numbers
                If NumbersValid() Then
                    framInfo1.Visible = False
				    framMethod.Visible = True

                    ' A serial beginning with NL turns off the Internet option and selects email.
                    ' For any other serial, Internet is enabled and selected.
                    optInternet.Enabled = Not IsLicManagerReg
                    optInternet.Checked = Not IsLicManagerReg
                    optEmail.Checked = IsLicManagerReg

                    currentFrame = Frames.InterMethod
				    btnQuit.Enabled = True
				    btnBack.Enabled = True
				    btnNext.Enabled = True

                    btnNext.Text = My.Resources.IDS_TAG_NEXT
                End If

            ' After the contact data passes ContactValid, the summary text is rebuilt before the
            ' review page is shown.
            Case Frames.Address
                If ContactValid() Then
                    LoadCheckInfo()

                    framInfo3.Visible = False
                    framCheck.Visible = True

                    currentFrame = Frames.DoubleCheck
                    btnQuit.Enabled = True
                    btnBack.Enabled = True
                    btnNext.Enabled = True

                    btnNext.Text = My.Resources.IDS_TAG_NEXT
                End If
            ' Login page. An unchecked Registered box leads to the address form; a checked one
            ' skips straight to review.
            Case Frames.Login
                If LoginValid() Then
                    framInfo5.Visible = False

                    If chkRegistered.CheckState = CheckState.Unchecked Then
                        framInfo3.Visible = True
                        currentFrame = Frames.Address
                        CheckInfoFilled()
                    Else
                        LoadCheckInfo()

                        framCheck.Visible = True
                        currentFrame = Frames.DoubleCheck
                        btnNext.Enabled = True
                    End If

                    btnQuit.Enabled = True
                    btnBack.Enabled = True

                    btnNext.Text = My.Resources.IDS_TAG_NEXT
                End If


            ' Rebuilding the XML here, before branching, means every sending path uses the values
            ' as they stand at this moment, including edits made after going back.
            Case Frames.DoubleCheck
                ConstructXML()
                framCheck.Visible = False
                ' Email path. Next stays disabled on this page; PostEmailInfo reports its result
                ' in txtEmailInfo.
                If optEmail.Checked Then
                    framEmail.Visible = True
                    currentFrame = Frames.EMAIL
				    btnNext.Enabled = False
                    PostEmailInfo()
                ElseIf optInternet.Checked Then
                    ' Internet path. All buttons are disabled while posting. On success only Next
                    ' (Finish) is enabled. On failure Quit and Back come back so the user can
                    ' retry or pick another method.
                    framInternet.Visible = True
                    currentFrame = Frames.Internet
                    btnNext.Text = "Finish"
                    btnNext.Enabled = False
                    btnQuit.Enabled = False
                    btnBack.Enabled = False
				    PostRegistrationInfo()
                    If InfoPosted Then
                        btnNext.Enabled = True
                    Else
                        btnQuit.Enabled = True
                        btnBack.Enabled = True
                    End If
                Else
                    ' Fax path. ProcessFAX fills the printable text, and Finish stays disabled
                    ' until Command1_Click has printed it.
                    framFax.Visible = True
                    currentFrame = Frames.Fax
				    ProcessFAX()
				    btnNext.Text = "Finish"
                    btnNext.Enabled = False
                End If

            ' Leaving the method page. The selected method decides which address labels are marked
            ' required (red, bold italic) before the address form appears. CheckInfoFilled then
            ' applies the same rule to the Next button.
            Case Frames.InterMethod
                framMethod.Visible = False

                '-- Check if the method is a fax. Faxing has it's own flags
                '-- The fax flags are changed in the click event of the
                '-- option controls.


                If optEmail.Checked Then
                    ' FromOle reads a BGR integer, so &HFF is pure red and 0 is black. Here only
                    ' the email label is required.
                    labelEmail.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                    labelEmail.Font = fontRequired
                    labelFirstName.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelFirstName.Font = fontDefault
                    labelLastName.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelLastName.Font = fontDefault
                    labelCompany.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelCompany.Font = fontDefault
                    labelStreet.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelStreet.Font = fontDefault
                    labelCity.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelCity.Font = fontDefault
                    labelState.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelState.Font = fontDefault
                    labelRegion.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelRegion.Font = fontDefault
                    labelCountry.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelCountry.Font = fontDefault
                    labelZip.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                    labelZip.Font = fontDefault

                    labelRequiredFields.ForeColor = System.Drawing.ColorTranslator.FromOle(255)
                    labelRequiredFields.Text = My.Resources.IDS_LABEL_REQUIREDFIELDS
                Else
                    ' Internet: every contact field is optional, and the legend switches to the
                    ' optional-fields text in black.
                    If optInternet.Checked Then
                        labelEmail.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelEmail.Font = fontDefault

                        labelFirstName.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelFirstName.Font = fontDefault
                        labelLastName.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelLastName.Font = fontDefault
                        labelCompany.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelCompany.Font = fontDefault
                        labelStreet.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelStreet.Font = fontDefault
                        labelCity.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelCity.Font = fontDefault
                        labelState.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelState.Font = fontDefault
                        labelRegion.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelRegion.Font = fontDefault
                        labelCountry.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelCountry.Font = fontDefault
                        labelZip.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelZip.Font = fontDefault

                        labelRequiredFields.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                        labelRequiredFields.Text = My.Resources.IDS_FIELDS_OPTIONAL
                    Else 'Fax
                        ' Fax by email needs only an email address. Otherwise (fax by floppy)
                        ' every name and address label is marked required, matching the blank
                        ' checks in ContactValid.
                        If optFaxEmail.Checked Then
                            labelEmail.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelEmail.Font = fontRequired

                            labelFirstName.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelFirstName.Font = fontDefault
                            labelLastName.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelLastName.Font = fontDefault
                            labelCompany.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelCompany.Font = fontDefault
                            labelStreet.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelStreet.Font = fontDefault
                            labelCity.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelCity.Font = fontDefault
                            labelState.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelState.Font = fontDefault
                            labelRegion.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelRegion.Font = fontDefault
                            labelCountry.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelCountry.Font = fontDefault
                            labelZip.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelZip.Font = fontDefault
                        Else
                            labelEmail.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
                            labelEmail.Font = fontDefault
                            labelFirstName.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelFirstName.Font = fontRequired
                            labelLastName.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelLastName.Font = fontRequired
                            labelCompany.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelCompany.Font = fontRequired
                            labelStreet.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelStreet.Font = fontRequired
                            labelCity.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelCity.Font = fontRequired
                            labelState.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelState.Font = fontRequired
                            labelRegion.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelRegion.Font = fontRequired
                            labelCountry.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelCountry.Font = fontRequired
                            labelZip.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            labelZip.Font = fontRequired
                        End If
                        labelRequiredFields.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        labelRequiredFields.Text = My.Resources.IDS_LABEL_REQUIREDFIELDS
                    End If
                End If

                framInfo3.Visible = True
                currentFrame = Frames.Address
                CheckInfoFilled()

                btnQuit.Enabled = True
                btnBack.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT
            ' Fax and Internet are final pages. The End statement stops the whole program at once.
            Case Frames.Fax
                '-- Quit the application
                End 'post has already occured
            Case Frames.Internet
                '-- Quit the application
                End 'post has already occured
        End Select
    End Sub

    ''' <summary>
    ''' Builds the plain-text summary on the review page. In VB a string compared with Nothing
    ''' counts as an empty string, so each "&lt;&gt; Nothing" test means "not empty". Name and
    ''' address blocks appear only when one of their fields has text. Serial, codeword and comments
    ''' are always listed, and the email line is added when it is filled in.
    ''' </summary>
    Private Sub LoadCheckInfo()
        txtCheckLabel.Text = My.Resources.IDS_CONFIRM_INFO & vbCrLf & vbCrLf
        txtCheck.Text = Nothing

        If (txtFirstName.Text <> Nothing) Or (txtLastName.Text <> Nothing) Then
            txtCheck.Text = My.Resources.IDS_LABEL_NAME & vbTab & vbTab & txtFirstName.Text & " " & txtLastName.Text & vbCrLf & vbCrLf
        End If

        ' The address block appears if any of company, street, city, state or zip is filled.
        ' Country alone does not trigger it.
        If (txtCompany.Text <> Nothing) Or (txtStreet.Text <> Nothing) Or (txtCity.Text <> Nothing) Or (txtState.Text <> Nothing) Or (txtZip.Text <> Nothing) Then
            txtCheck.Text = txtCheck.Text & My.Resources.IDS_LABEL_ADDRESS
            If txtCompany.Text <> Nothing Then txtCheck.Text = txtCheck.Text & vbTab & vbTab & txtCompany.Text & vbCrLf
            If txtStreet.Text <> Nothing Then txtCheck.Text = txtCheck.Text & vbTab & vbTab & txtStreet.Text & vbCrLf
            If txtStreet2.Text <> Nothing Then txtCheck.Text = txtCheck.Text & vbTab & vbTab & txtStreet2.Text & vbCrLf
            If (txtCity.Text <> Nothing) Or (txtState.Text <> Nothing) Or (txtZip.Text <> Nothing) Then
                ' With city "Springfield", state "IL", country "US" and zip "62701" this line
                ' becomes two tabs, then "Springfield, IL(US) 62701".
                txtCheck.Text = txtCheck.Text & vbTab & vbTab & txtCity.Text & ", " & txtState.Text
                If txtCountry.Text <> Nothing Then txtCheck.Text = txtCheck.Text & "(" & txtCountry.Text & ")"
                txtCheck.Text = txtCheck.Text & " " & txtZip.Text & vbCrLf
            End If
            txtCheck.Text = txtCheck.Text & " " & vbCrLf
        End If

        ' Serial halves are joined with a hyphen and the four codeword groups with spaces, the
        ' same format ConstructXML uses.
        txtCheck.Text = txtCheck.Text & My.Resources.IDS_LABEL_SERIAL & vbTab & txtSerial1.Text & "-" & txtSerial2.Text & vbCrLf & My.Resources.IDS_LABEL_CODEWORD & vbTab & txtCodeword1.Text & " " & txtCodeword2.Text & " " & txtCodeword3.Text & " " & txtCodeword4.Text & vbCrLf & My.Resources.IDS_TAG_COMMENTS & vbTab & txtComments.Text & vbCrLf
        If txtEmail.Text <> Nothing Then txtCheck.Text = txtCheck.Text & vbCrLf & My.Resources.IDS_LABEL_EMAIL & vbTab & vbTab & txtEmail.Text
    End Sub
	
	''' <summary>
	''' Backward navigation, the reverse of btnNext_Click. Each case hides the current panel, shows
	''' the previous one, sets currentFrame and restores the button states that page expects. Pages
	''' not listed, such as Welcome, do nothing.
	''' </summary>
	Private Sub btnBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBack.Click
		Select Case currentFrame
            Case Frames.EMAIL
                framEmail.Visible = False
                framCheck.Visible = True
                btnNext.Visible = True
                currentFrame = Frames.DoubleCheck

            Case Frames.Fax
                framFax.Visible = False
                framCheck.Visible = True
                btnQuit.Enabled = True
                btnBack.Enabled = True
                btnNext.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT
                currentFrame = Frames.DoubleCheck

            Case Frames.Internet
                framInternet.Visible = False
                framCheck.Visible = True
                btnNext.Visible = True
                btnQuit.Enabled = True
                btnBack.Enabled = True
                btnNext.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT
                currentFrame = Frames.DoubleCheck

            ' From the method choice back to numbers. Next is forced on here because those fields
            ' already passed NumbersValid.
            Case Frames.InterMethod
                framMethod.Visible = False
                framInfo1.Visible = True
                btnQuit.Enabled = True
                btnBack.Enabled = True
                btnNext.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT
                currentFrame = Frames.Numbers

            ' Back from review to the address form. CheckInfoFilled sets Next again, because the
            ' chosen method may have changed what is required.
            Case Frames.DoubleCheck
                framCheck.Visible = False
                framInfo3.Visible = True
                currentFrame = Frames.Address
                CheckInfoFilled()
                btnQuit.Enabled = True
                btnBack.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT

            ' Login returns to the numbers page, not to the method choice.
            Case Frames.Login
                framInfo5.Visible = False
                framInfo1.Visible = True
                currentFrame = Frames.Numbers
                btnQuit.Enabled = True
                btnBack.Enabled = True
                CheckNumbersFilled()
                btnNext.Text = My.Resources.IDS_TAG_NEXT


            Case Frames.Address
                framInfo3.Visible = False
                framMethod.Visible = True
                currentFrame = Frames.InterMethod
                btnQuit.Enabled = True
                btnBack.Enabled = True
                btnNext.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT

            ' Back to the first page, where Back itself is disabled.
            Case Frames.Numbers
                framInfo1.Visible = False
                framWelcome.Visible = True
                currentFrame = Frames.WELCOME
                btnQuit.Enabled = True
                btnBack.Enabled = False
                btnNext.Enabled = True
                btnNext.Text = My.Resources.IDS_TAG_NEXT
        End Select
    End Sub

    ''' <summary>
    ''' Checks the serial, codeword and machine-ID groups. Each group reports at most one problem:
    ''' the first failing test in its If/ElseIf chain. All problems are collected into one message
    ''' box. For example, an empty second serial half plus a three-character codeword gives two
    ''' lines: serial blank and codeword invalid.
    ''' </summary>
    Private Function NumbersValid() As Boolean
        Dim bReturnStatus As Boolean = False
        Dim bSpecChars As Boolean = False
        Dim sMessage As String = vbNullString

        ' Order matters: blank is tested first, then forbidden characters, then format. A serial
        ' with "<" is reported for its characters and its format is not checked.
        If (txtSerial1.Text = vbNullString) Or (txtSerial2.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_SERIAL & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtSerial1.Text)) Or (HasNastyChars(txtSerial2.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_SERIAL & " " & My.Resources.IDS_HAS_INVALID_CHARS
        ElseIf (Not IsValidSerialNumber1(txtSerial1.Text)) Or (Not IsValidSerialNumber2(txtSerial2.Text)) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_SERIAL & " " & My.Resources.IDS_INVALID_CODEWORD
        End If

        ' Each codeword group must be exactly 4 characters and must then parse as hexadecimal in
        ' IsValidCodeword.
        If (Len(txtCodeword1.Text) <> 4) Or (Len(txtCodeword2.Text) <> 4) Or (Len(txtCodeword3.Text) <> 4) Or (Len(txtCodeword4.Text) <> 4) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CODEWORD & " " & My.Resources.IDS_INVALID_CODEWORD
        ElseIf (HasNastyChars(txtCodeword1.Text)) Or (HasNastyChars(txtCodeword2.Text)) Or (HasNastyChars(txtCodeword3.Text)) Or (HasNastyChars(txtCodeword4.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CODEWORD & " " & My.Resources.IDS_HAS_INVALID_CHARS
        ElseIf (Not IsValidCodeword(txtCodeword1.Text)) Or (Not IsValidCodeword(txtCodeword2.Text)) Or (Not IsValidCodeword(txtCodeword3.Text)) Or (Not IsValidCodeword(txtCodeword4.Text)) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CODEWORD & " " & My.Resources.IDS_INVALID_CODEWORD
        End If

        ' Only the first machine ID is checked here; CheckNumbersFilled already requires both to
        ' be non-empty before Next is enabled.
        If (txtMachineid.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_MACHINEID & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtMachineid.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_MACHINEID & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        If sMessage = vbNullString Then
            bReturnStatus = True
        Else
            ' When any group failed on characters, the message ends with a line listing the
            ' forbidden ones, the same three that HasNastyChars tests.
            If bSpecChars Then sMessage = sMessage & vbCrLf & My.Resources.IDS_CHARACTERS_NOT_ALLOWED & vbNewLine & "> < \"
            MsgBox(My.Resources.IDS_FORM_INVALID & sMessage, MsgBoxStyle.Information, My.Resources.IDS_FORM_INVALID_TITLE)
            bReturnStatus = False
        End If

        Return bReturnStatus

    End Function

    ''' <summary>
    ''' Validates the contact form. A field counts as blank-and-required only when fax by floppy is
    ''' chosen. In every other case a blank field passes, because HasNastyChars returns False for an
    ''' empty string, and only forbidden characters are reported.
    ''' </summary>
    Private Function ContactValid() As Boolean
        Dim bReturnStatus As Boolean = False
        Dim bSpecChars As Boolean = False
        Dim sMessage As String = vbNullString


        ' Example: with email chosen and an empty first name, the first test fails because the fax
        ' options are off. The ElseIf then checks characters in "" and finds none, so nothing is
        ' added.
        If (txtFirstName.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_FIRSTNAME & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtFirstName.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_FIRSTNAME & " " & My.Resources.IDS_HAS_INVALID_CHARS

            '-- for internet it is optional
        End If

        If (txtLastName.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_LASTNAME & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtLastName.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_LASTNAME & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        If (txtCompany.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COMPANY & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtCompany.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COMPANY & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        If (txtStreet.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STREET & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtStreet.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STREET & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        If (txtCity.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CITY & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtCity.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CITY & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        If (txtState.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STATEREG & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtState.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STATEREG & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        If (txtCountry.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COUNTRY & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtCountry.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COUNTRY & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        If (txtZip.Text = vbNullString) And (optFAX.Checked = True) And (optFaxFloppy.Checked = True) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_ZIP & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtZip.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_ZIP & " " & My.Resources.IDS_HAS_INVALID_CHARS
            '-- for internet it is optional
        End If

        ' Phone and fax numbers are never required here; they are only checked for forbidden
        ' characters.
        If (HasNastyChars(txtVoice.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_PHONE & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        If (HasNastyChars(txtFAX.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_FAX & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        ' An empty message means every check passed; otherwise the user sees the collected list
        ' and the wizard stays on the page.
        If sMessage = vbNullString Then
            bReturnStatus = True
        Else
            If bSpecChars Then sMessage = sMessage & vbCrLf & My.Resources.IDS_CHARACTERS_NOT_ALLOWED & vbNewLine & "> < \"
            MsgBox(My.Resources.IDS_FORM_INVALID & sMessage, MsgBoxStyle.Information, My.Resources.IDS_FORM_INVALID_TITLE)
            bReturnStatus = False
        End If

        Return bReturnStatus

    End Function

    ''' <summary>
    ''' Stricter variant of ContactValid that requires every address field regardless of method and
    ''' reports forbidden characters in the same way. The function returns True only when nothing
    ''' was collected.
    ''' </summary>
    Private Function AddressValid() As Boolean
        Dim bReturnStatus As Boolean
        Dim bSpecChars As Boolean = False
        Dim sMessage As String = vbNullString

        '-- for internet it is optional
        If (txtCompany.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COMPANY & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtCompany.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COMPANY & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        '-- for internet it is optional
        If (txtStreet.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STREET & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtStreet.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STREET & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        '-- for internet it is optional
        If (txtCity.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CITY & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtCity.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_CITY & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        '-- for internet it is optional
        If (txtState.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STATEREG & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtState.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_STATEREG & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        '-- for internet it is optional!
        If (txtCountry.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COUNTRY & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtCountry.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_COUNTRY & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        '-- for internet it is optional
        If (txtZip.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_ZIP & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtZip.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_ZIP & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        If sMessage = vbNullString Then
            bReturnStatus = True
        Else
            If bSpecChars Then sMessage = sMessage & vbCrLf & My.Resources.IDS_CHARACTERS_NOT_ALLOWED & vbNewLine & "> < \"
            MsgBox(My.Resources.IDS_FORM_INVALID & sMessage, MsgBoxStyle.Information, My.Resources.IDS_FORM_INVALID_TITLE)
            bReturnStatus = False
        End If

        Return bReturnStatus

    End Function

    ''' <summary>
    ''' Requires a voice number free of forbidden characters; the fax number may be blank but is
    ''' still checked for characters.
    ''' </summary>
    Private Function TelephoneValid() As Boolean
        Dim sMessage As String = vbNullString
        Dim bReturnStatus As Boolean
        Dim bSpecChars As Boolean = False

        If (txtVoice.Text = vbNullString) Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_PHONE & " " & My.Resources.IDS_IS_BLANK
        ElseIf (HasNastyChars(txtVoice.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_PHONE & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        If (HasNastyChars(txtFAX.Text)) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_FAX & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        If sMessage = vbNullString Then
            bReturnStatus = True
        Else
            If bSpecChars Then sMessage = sMessage & vbCrLf & My.Resources.IDS_CHARACTERS_NOT_ALLOWED & vbNewLine & "> < \"
            MsgBox(My.Resources.IDS_FORM_INVALID & sMessage, MsgBoxStyle.Information, My.Resources.IDS_FORM_INVALID_TITLE)
            bReturnStatus = False
        End If

        Return bReturnStatus

    End Function

    ''' <summary>
    ''' Requires a non-empty email without forbidden characters. The Login case of btnNext_Click
    ''' calls it before leaving that page.
    ''' </summary>
    Private Function LoginValid() As Boolean
        Dim sMessage As String = vbNullString
        Dim bReturnStatus As Boolean
        Dim bSpecChars As Boolean = False

        If txtEmail.Text = vbNullString Then
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_EMAIL & " " & My.Resources.IDS_IS_BLANK
        ElseIf HasNastyChars(txtEmail.Text) Then
            bSpecChars = True
            sMessage = sMessage & vbCrLf & My.Resources.IDS_NAME_EMAIL & " " & My.Resources.IDS_HAS_INVALID_CHARS
        End If

        If sMessage = vbNullString Then
            bReturnStatus = True
        Else
            If bSpecChars Then sMessage = sMessage & vbCrLf & My.Resources.IDS_CHARACTERS_NOT_ALLOWED & vbNewLine & "> < \"
            MsgBox(My.Resources.IDS_FORM_INVALID & sMessage, MsgBoxStyle.Information, My.Resources.IDS_FORM_INVALID_TITLE)
            bReturnStatus = False
        End If

        Return bReturnStatus

    End Function

    ''' <summary>
    ''' Once the data has been posted, Quit exits without confirmation; otherwise a Yes/No prompt
    ''' decides. End terminates the program directly rather than closing the form.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnQuit.Click
        Dim response As MsgBoxResult

        '-- If they confirmed earlier, exit
        If InfoPosted Then End

        response = MsgBox(My.Resources.IDS_EXIT_QUERY, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.IDS_EXIT_TITLE)

        If (response = MsgBoxResult.Yes) Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Releases the form's reference to the inspector object.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Inspect = Nothing
    End Sub

	''' <summary>
	''' Choosing email (or Internet, below) turns off and clears both fax sub-options.
	''' CheckInfoFilled reads those sub-options, so they must not stay checked. Next is re-enabled
	''' so the method page can be left.
	''' </summary>
	Private Sub optEmail_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEmail.CheckedChanged
        If m_bIsInitializing Then Exit Sub

		If eventSender.Checked Then
			frameFaxOptions.Enabled = False
			optFaxEmail.Enabled = False
			optFaxFloppy.Enabled = False
			optFaxEmail.Checked = False
			optFaxFloppy.Checked = False
			If Not btnNext.Enabled Then
				btnNext.Enabled = True
			End If
		End If
	End Sub
	
	Private Sub optInternet_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optInternet.CheckedChanged
        If m_bIsInitializing Then Exit Sub

		If eventSender.Checked Then
			frameFaxOptions.Enabled = False
			optFaxEmail.Enabled = False
			optFaxFloppy.Enabled = False
			optFaxEmail.Checked = False
			optFaxFloppy.Checked = False
			If Not btnNext.Enabled Then
				btnNext.Enabled = True
			End If
		End If
	End Sub
	
	''' <summary>
	''' Choosing fax enables its sub-options and selects fax by email as the default, so a
	''' sub-option is checked whenever fax is.
	''' </summary>
	Private Sub optFax_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFAX.CheckedChanged
        If m_bIsInitializing Then Exit Sub

		If eventSender.Checked Then
			frameFaxOptions.Enabled = True
			optFaxEmail.Enabled = True
			optFaxFloppy.Enabled = True
			optFaxEmail.Checked = True
			If Not btnNext.Enabled Then
				btnNext.Enabled = True
			End If
		End If
	End Sub
	
	''' <summary>
	''' Each contact field change recomputes whether Next may be enabled under the current method's
	''' rules.
	''' </summary>
	Private Sub txtCity_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCity.TextChanged
        If m_bIsInitializing Then Exit Sub

        CheckInfoFilled()
	End Sub
	
	''' <summary>
	''' Once a codeword group reaches 4 characters, focus jumps to the next group, so the code can
	''' be typed without tabbing.
	''' </summary>
	Private Sub txtCodeword1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodeword1.TextChanged
        If m_bIsInitializing Then Exit Sub

        CheckNumbersFilled()
		If txtCodeword1.Text.Length = 4 Then
			txtCodeword2.Focus()
		End If
	End Sub
	
	''' <summary>
	''' KeyPress handlers convert the key to its ASCII code. A key code set to 0 would be marked
	''' handled and dropped. Otherwise the character is written back unchanged.
	''' </summary>
	Private Sub txtCodeword1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodeword1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Typing a space in a full group also moves to the next group, for users who separate
        ' groups with spaces.
        If KeyAscii = System.Windows.Forms.Keys.Space And Len(txtCodeword1.Text) = 4 Then
            txtCodeword2.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCodeword2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodeword2.TextChanged
        If m_bIsInitializing Then Exit Sub

        CheckNumbersFilled()
		If txtCodeword2.Text.Length = 4 Then
			txtCodeword3.Focus()
		End If
	End Sub
	
	Private Sub txtCodeword2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodeword2.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Space And Len(txtCodeword2.Text) = 4 Then
            txtCodeword3.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCodeword3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodeword3.TextChanged
        If m_bIsInitializing Then Exit Sub

        CheckNumbersFilled()
		If txtCodeword3.Text.Length = 4 Then
			txtCodeword4.Focus()
		End If
	End Sub
	
	Private Sub txtCodeword3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodeword3.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Space And Len(txtCodeword3.Text) = 4 Then
            txtCodeword4.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCodeword4_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodeword4.TextChanged
        If m_bIsInitializing Then Exit Sub

        CheckNumbersFilled()
	End Sub
	
	Private Sub txtCompany_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCompany.TextChanged
        If m_bIsInitializing Then Exit Sub

        CheckInfoFilled()
	End Sub
	
	Private Sub txtCountry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCountry.TextChanged
        If m_bIsInitializing Then Exit Sub

		' The "US" comparison is exact and case-sensitive. It shows the State caption for "US" and
		' the Region caption for anything else, and swaps only when the other caption is the one
		' showing.
		If txtCountry.Text = "US" Then
			If Not labelState.Visible Or labelRegion.Visible Then
				labelRegion.Visible = False
				labelState.Visible = True
			End If
		Else
			If Not labelRegion.Visible Or labelState.Visible Then
				labelState.Visible = False
				labelRegion.Visible = True
			End If
		End If
        CheckInfoFilled()
	End Sub
	
	''' <summary>
	''' Builds strXMLData by plain string concatenation. Opening and closing fragments come from
	''' resources, with serial, codeword, comments and IDs as elements, followed by name, address,
	''' telephone and login as attributes. Field values are inserted with no escaping. Any exception
	''' shows a generic message box, and strXMLData keeps whatever it last held.
	''' </summary>
	Private Sub ConstructXML()
        Try
		    ' Stored-key mode blanks both machine IDs before they are written, so the machineid
		    ' elements are sent empty.
		    If chkCIDKey.CheckState = System.Windows.Forms.CheckState.Checked Then
			    txtMachineid.Text = ""
			    txtMachineid2.Text = ""
		    End If

            strXMLData = My.Resources.IDS_XML_BEGIN & "<serial>" & txtSerial1.Text & "-" & txtSerial2.Text & "</serial>" & "<codeword>" & txtCodeword1.Text & " " & txtCodeword2.Text & " " & txtCodeword3.Text & " " & txtCodeword4.Text & "</codeword>" & "<comments>" & txtComments.Text & "</comments>" & "<machineid>" & txtMachineid.Text & "</machineid>" & "<machineid2>" & txtMachineid2.Text & "</machineid2>"
		
		    strXMLData = strXMLData & "<name first=""" & txtFirstName.Text & """ last=""" & txtLastName.Text & """/>" & "<address company=""" & txtCompany.Text & """ street=""" & txtStreet.Text & """"
		    ' The street2 attribute is written only when the second street line has text. The
		    ' other attributes are always present, even when empty.
		    If txtStreet2.Text <> Nothing Then strXMLData = strXMLData & " street2=""" & txtStreet2.Text & """"
            strXMLData = strXMLData & " city=""" & txtCity.Text & """ state=""" & txtState.Text & """ country=""" & txtCountry.Text & """ zip=""" & txtZip.Text & """/>" & "<telephone voice=""" & txtVoice.Text & """ fax=""" & txtFAX.Text & """/>" & "<login email=""" & txtEmail.Text & """/>" & My.Resources.IDS_XML_END
        Catch ex As Exception
            MsgBox(My.Resources.IDS_MSG_WITH_ERROR, MsgBoxStyle.Exclamation, My.Resources.IDS_EXIT_TITLE)
        End Try
    End Sub
	
    ''' <summary>
    ''' Sends strXMLData by HTTP POST. A usable response is saved as a temporary .icl file, opened
    ''' with its associated program, waited on, and then the file is deleted. Status and errors go
    ''' to txtInternetInfo. Runtime errors jump to Error_Handler, which shows the error text.
    ''' </summary>
    Private Sub PostRegistrationInfo()
        On Error GoTo Error_Handler

        If InfoPosted Then
            txtInternetInfo.Text = My.Resources.IDS_ALREADY_POSTED
            Exit Sub
        End If

        ' The text boxes are repainted explicitly because the network calls below block the UI
        ' thread and would otherwise keep the posting message from appearing.
        txtInternetInfo.Text = My.Resources.IDS_POSTING
        Me.Refresh()
        txtInternetInfo.Refresh()

        Dim bSuccess As Boolean
        Dim outHandle As Short
        Dim sTempFile As String
        Dim startInfo As STARTUPINFO
        Dim procInfo As PROCESS_INFORMATION

        Dim sXMLString As String
        sXMLString = strXMLData

        Dim returnValue As Integer

        Dim sActivationURL As String
        Dim keytype As Integer
        Dim webRequest As System.Net.HttpWebRequest
        Dim webResponse As System.Net.WebResponse
        Dim sr As System.IO.StreamReader
        Dim ostream, istream As System.IO.Stream

        Dim sBufferString As String

        On Error Resume Next
        sActivationURL = ReadRegValue(&H80000002, "Software\DalraRel\InnovationSuite", "ActivationURL", keytype)
        If Len(sActivationURL) = 0 Then
            sActivationURL = "http://" & My.Resources.IDS_POST_URL
        End If

        On Error GoTo Error_Handler

        ' Create returns the general WebRequest type; the cast is needed to use it as an HTTP
        ' request with the POST method.
        webRequest = CType(System.Net.HttpWebRequest.Create(sActivationURL), System.Net.HttpWebRequest)
        webRequest.Method = "POST"
        ostream = webRequest.GetRequestStream()

        Dim byteSend As Byte()
        ' The payload is encoded as ASCII, so any non-ASCII character in the user's input becomes
        ' "?" in the bytes sent.
        byteSend = System.Text.Encoding.ASCII.GetBytes(sXMLString)

        ostream.Write(byteSend, 0, byteSend.Length)
        ostream.Close()

        'Get response
        webResponse = webRequest.GetResponse()
        'Get the response stream into a reader
        istream = webResponse.GetResponseStream()
        ' The response is decoded as ASCII too, and the whole body is read into one string before
        ' the connection is closed.
        sr = New System.IO.StreamReader(istream, System.Text.Encoding.ASCII)
        'Read the entire stream content
        sBufferString = sr.ReadToEnd()
        webResponse.Close()

        ' A response counts as usable when it is non-empty, does not start with E_FAIL, and no
        ' error is pending.
        If Len(sBufferString) > 0 And Strings.Left(sBufferString, 6) <> "E_FAIL" And Err.Number = 0 Then
            sTempFile = GetTempFileName()
            If (sTempFile.Length > 0) Then
                outHandle = FreeFile()
                FileOpen(outHandle, sTempFile, OpenMode.Output)
                PrintLine(outHandle, sBufferString)
                FileClose(outHandle)

                Dim sNewName As String
                ' The extension is swapped by keeping everything up to the last dot. For example,
                ' "C:\Temp\tmpA1.tmp" becomes "C:\Temp\tmpA1.icl". The .icl extension is what
                ' FindExecutable uses to find the handler.
                sNewName = Strings.Left(sTempFile, InStrRev(sTempFile, ".")) & "icl"
                Rename(sTempFile, sNewName)
                sTempFile = sNewName

                Dim sExeName As String
                ' If no program is registered for .icl, the launch is skipped and the failure text
                ' is shown, but the file is still deleted.
                sExeName = GetExecuteble(sTempFile)

                If (sExeName.Length > 0) Then
                    'We have to do starter info first
                    '---------------------------------
                    startInfo = New STARTUPINFO
                    ' Len on the structure gives its marshalled size, which CreateProcess reads
                    ' from cb.
                    startInfo.cb = Len(startInfo)

                    Dim command As String
                    ' Both paths are wrapped in double quotes so spaces survive, giving for
                    ' example "C:\Tools\app.exe" "C:\Temp\tmpA1.icl".
                    command = """" & sExeName & """ """ & sTempFile & """"
                    returnValue = CreateProcessA(0, command, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, startInfo, procInfo)
                    ' Blocks the UI thread until the launched program exits. The file must not be
                    ' deleted while that program may still be reading it.
                    returnValue = WaitForSingleObject(procInfo.hProcess, INFINITE)
                    ' WaitForSingleObject returns -1 on failure, the same bit pattern as INFINITE,
                    ' so any other result is counted as success.
                    If returnValue <> INFINITE Then
                        bSuccess = True
                    Else
                        bSuccess = False
                    End If

                    ' Clean up the process handle
                    returnValue = CloseHandle(procInfo.hProcess)
                Else
                    bSuccess = False
                End If
                Kill(sTempFile)

                If bSuccess Then
                    txtInternetInfo.Text = My.Resources.IDS_INTERNET_SUCCESS
                Else
                    txtInternetInfo.Text = My.Resources.IDS_INTERNET_ACTIVATION_FAILED
                End If
            End If
            ' Set once a usable response has arrived, even if launching the handler failed, so
            ' later attempts report that the data was already posted.
            InfoPosted = True
        Else 'We have some kind of an error
            ' Mid is 1-based, so text from the eighth character on is shown. For "E_FAIL|Bad
            ' serial" this skips the six-letter code and one separator and displays "Bad serial".
            txtInternetInfo.Text = Mid(sBufferString, 8)
        End If

        Err.Clear()
        Exit Sub

Error_Handler:
        ' The error description is shown. For the two listed error numbers, a resource hint about
        ' the Internet connection is added.
        If Err.Number() Then
            txtInternetInfo.Text = Err.Description
            If Err.Number() = -2147012889 Or Err.Number() = -2147012867 Then
                txtInternetInfo.Text = txtInternetInfo.Text & vbCrLf & My.Resources.IDS_CONNECT_TO_INTERNET
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Percent-encodes a fixed set of characters. "%" is replaced first so the "%" signs added by
    ''' later replacements are not encoded again; "a b%" becomes "a%20b%25". Other characters,
    ''' including non-ASCII ones, are left unchanged.
    ''' </summary>
    Public Function URLEncode(ByVal strValue As String) As String
        strValue = strValue.Replace("%", "%25")
        strValue = strValue.Replace(" ", "%20")
        strValue = strValue.Replace("""", "%22")
        strValue = strValue.Replace("#", "%23")
        strValue = strValue.Replace("&", "%26")
        strValue = strValue.Replace("+", "%2B")
        strValue = strValue.Replace("/", "%2F")
        strValue = strValue.Replace("=", "%3D")
        strValue = strValue.Replace("?", "%3F")
        strValue = strValue.Replace("\", "%5C")

        URLEncode = strValue
    End Function
	

    ''' <summary>
    ''' Sends strXMLData as an email through a MAPI session. The message is added to the outbox, its
    ''' subject, body, message class and resource-defined recipient are set, and then it is sent. On
    ''' any failure the user instead gets the error and a readable copy of the application in
    ''' txtEmailInfo.
    ''' </summary>
    Private Sub PostEmailInfo()
        Dim email As MAPI.Message
        Dim Session As MAPI.Session
        Dim recipient As MAPI.Recipient
		
		On Error GoTo ErrorHandle
		
		If InfoPosted Then
            txtEmailInfo.Text = My.Resources.IDS_ALREADY_POSTED
            Exit Sub
        End If

        txtEmailInfo.Text = My.Resources.IDS_EMAIL_PREPARE

        ' Late-bound creation: if MAPI is not installed, the error jumps to ErrorHandle.
        Session = CreateObject("MAPI.Session")
        Session.Logon()
        email = Session.Outbox.Messages.Add()

        email.Subject = My.Resources.IDS_EMAIL_SUBJECT
        email.Text = strXMLData
        email.Type = "IPM.NOTE.REGISTRATION"
        recipient = email.Recipients.Add()
        recipient.Address = My.Resources.IDS_EMAIL_ADDRESS
        ' Resolve matches the address against the address book before sending; a failed match
        ' raises an error and leads to the fallback.
        recipient.Resolve()
        email.Send(, False)
        Session.Logoff()
		
		txtEmailInfo.Text = txtEmailInfo.Text & My.Resources.IDS_EMAIL_SUCCESS
		
		
		Exit Sub
		
ErrorHandle: 
        ' The failure line and the error description are appended to the preparing text already
        ' shown.
        txtEmailInfo.Text = txtEmailInfo.Text & vbCrLf & My.Resources.IDS_EMAIL_FAILURE & vbCrLf & Err.Description
        ' Putting the caret at the end with an empty selection makes the SelectedText assignment
        ' append text; the same move is repeated before the second insert.
        txtEmailInfo.SelectionStart = Len(txtEmailInfo.Text)
        txtEmailInfo.SelectionLength = 0
        txtEmailInfo.SelectedText = vbCrLf & vbCrLf & My.Resources.IDS_EMAIL_FALLBACK_EXPL & vbCrLf
        txtEmailInfo.SelectionStart = Len(txtEmailInfo.Text)
        txtEmailInfo.SelectionLength = 0
        txtEmailInfo.SelectedText = GenerateReadableApplication()
    End Sub
	
	''' <summary>
	''' Reports whether a value contains "&lt;", "&gt;" or "\", the characters every validator
	''' rejects. An empty string returns False, so blank fields pass this test and are judged only
	''' by the blank checks.
	''' </summary>
	Private Function HasNastyChars(ByVal strToCheck As String) As Boolean
		If strToCheck = String.Empty Then Return False
		Dim pos As Integer = strToCheck.IndexOf("<")
        If pos > -1 Then Return True
        pos = strToCheck.IndexOf(">")
        If pos > -1 Then Return True
        pos = strToCheck.IndexOf("\")
        If pos > -1 Then Return True
        Return False
	End Function
	
	''' <summary>
	''' Fixed heading placed above the fax text, giving the recipient, attention line, fax and phone
	''' numbers on tab-separated lines.
	''' </summary>
	Private Function GenerateFaxHeader() As String
        Dim HEADER As String = "DalraRel - Product Activation FAX" & vbCrLf & vbCrLf & "TO:" & vbTab & "DalraRel, LLC" & vbCrLf & "ATTN:" & vbTab & "Product Activation" & vbCrLf & "FAX:" & vbTab & "(555) 010-0100" & vbCrLf & "PHONE:" & vbTab & "(555) 010-0199 (Int: +1-555-010-0142)" & vbCrLf & vbCrLf
        Return HEADER
    End Function
	
	''' <summary>
	''' Plain-text "Label: value" version of the same data as ConstructXML, used for the fax and as
	''' the email fallback. If an error occurs, a message box is shown and the function returns
	''' Nothing, the default of a String function.
	''' </summary>
	Private Function GenerateReadableApplication() As String
		On Error GoTo ErrorHandle
        Dim PostFields As String
		'Application
        If chkCIDKey.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' Stored-key mode clears the machine IDs and adds a line saying the stored key should
            ' be used.
            txtMachineid.Text = ""
            txtMachineid2.Text = ""
            PostFields = vbCrLf & "Serial Number: " & txtSerial1.Text & "-" & txtSerial2.Text & vbCrLf & "Codeword: " & txtCodeword1.Text & " " & txtCodeword2.Text & " " & txtCodeword3.Text & " " & txtCodeword4.Text & vbCrLf & "Comments: " & txtComments.Text & vbCrLf & "MachineID: " & txtMachineid.Text & vbCrLf & "MachineID2: " & txtMachineid2.Text & vbCrLf & "Use stored Hardware Key ID" & vbCrLf
        Else
            PostFields = vbCrLf & "Serial Number: " & txtSerial1.Text & "-" & txtSerial2.Text & vbCrLf & "Codeword: " & txtCodeword1.Text & " " & txtCodeword2.Text & " " & txtCodeword3.Text & " " & txtCodeword4.Text & vbCrLf & "Comments: " & txtComments.Text & vbCrLf & "MachineID: " & txtMachineid.Text & vbCrLf & "MachineID2: " & txtMachineid2.Text & vbCrLf
        End If

        'Contact

        If txtFirstName.Text <> Nothing Then
            ' The whole contact block, phone and fax included, is written only when a first name
            ' was entered. The email line below is written in every case.
            PostFields = PostFields & "Name First: " & txtFirstName.Text & vbCrLf & "Name Last: " & txtLastName.Text & vbCrLf & "Company: " & txtCompany.Text & vbCrLf & "Address1: " & txtStreet.Text & vbCrLf
            If txtStreet2.Text <> Nothing Then PostFields = PostFields & "Address2: " & txtStreet2.Text & vbCrLf
            PostFields = PostFields & "City: " & txtCity.Text & vbCrLf & "Region/State: " & txtState.Text & vbCrLf & "Country: " & txtCountry.Text & vbCrLf & "Postal/Zip Code: " & txtZip.Text & vbCrLf & "Phone: " & txtVoice.Text & vbCrLf & "FAX: " & txtFAX.Text & vbCrLf
        End If

        'Login
        PostFields = PostFields & "EMAIL: " & txtEmail.Text & vbCrLf

        GenerateReadableApplication = PostFields

        Exit Function

ErrorHandle:
        MsgBox(My.Resources.IDS_MSG_WITH_ERROR, MsgBoxStyle.Exclamation, My.Resources.IDS_EXIT_TITLE)
    End Function
	
	''' <summary>
	''' Puts the readable application into the email information box without sending anything.
	''' </summary>
	Private Sub ProcessEmail()
        txtEmailInfo.Text = GenerateReadableApplication()
	End Sub
	
    ''' <summary>
    ''' txtFaxInfo is what m_printDoc_PrintPage draws, so this has to run before Command1_Click
    ''' prints.
    ''' </summary>
    Private Sub ProcessFAX()
        txtFaxInfo.Text = GenerateFaxHeader() & GenerateReadableApplication()
    End Sub
	
	''' <summary>
	''' Fills the phone box with a literal header text followed by the readable application.
	''' </summary>
	Private Sub ProcessPHONE()
        txtPhoneInfo.Text = "GeneratePhoneHeader()" & GenerateReadableApplication()
	End Sub
	
	Private Sub txtEmail_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEmail.TextChanged
        If m_bIsInitializing Then Exit Sub
        ' Next on the login page is enabled exactly when an email address has been typed.
        CheckLoginFilled()
    End Sub
	
	Private Sub txtFAX_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFAX.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtFirstName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFirstName.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtLastName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLastName.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtSerial1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerial1.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckNumbersFilled()
		' A first serial part of 8 characters moves focus to the second part, which in turn moves
		' on to the first codeword at 6 characters.
		If txtSerial1.Text.Length = 8 Then
			txtSerial2.Focus()
		End If
	End Sub
	
	Private Sub txtSerial1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSerial1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' ASCII 45 is the hyphen: typing "-" after a complete first part moves focus to the second
		' part.
		If KeyAscii = 45 And Len(txtSerial1.Text) = 8 Then
			txtSerial2.Focus()
		End If
        eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtSerial2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerial2.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckNumbersFilled()
		If txtSerial2.Text.Length = 6 Then
			txtCodeword1.Focus()
		End If
    End Sub
	
	Private Sub txtMachineid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMachineid.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckNumbersFilled()
    End Sub
	
	Private Sub txtMachineid2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMachineid2.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckNumbersFilled()
    End Sub
	
	''' <summary>
	''' Next on the login page depends only on whether the email box is empty.
	''' </summary>
	Private Sub CheckLoginFilled()
		If txtEmail.Text = Nothing Then
			btnNext.Enabled = False
		Else
			btnNext.Enabled = True
		End If
    End Sub
	
    ''' <summary>
    ''' Enables Next when both serial parts and all four codeword groups have exactly their full
    ''' lengths (8, 6, 4, 4, 4, 4) and both machine IDs are non-empty. For example, "IVAB1234" and
    ''' "123456" satisfy the serial part. Content is checked later by NumbersValid.
    ''' </summary>
    Private Sub CheckNumbersFilled()
        If (Len(txtSerial1.Text) = 8) And (Len(txtSerial2.Text) = 6) And (Len(txtCodeword1.Text) = 4) And (Len(txtCodeword2.Text) = 4) And (Len(txtCodeword3.Text) = 4) And (Len(txtCodeword4.Text) = 4) And (txtMachineid.Text <> Nothing) And (txtMachineid2.Text <> Nothing) Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub
	
    ''' <summary>
    ''' Enables Next on the address page by method, tested in this order. Email needs an email
    ''' address; Internet needs nothing; fax by email needs an email address. Fax by floppy needs
    ''' all eight name and address fields. It mirrors the required-label marking done in the
    ''' InterMethod case.
    ''' </summary>
    Private Sub CheckInfoFilled()
        If optEmail.Checked Then
            If txtEmail.Text = Nothing Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If
        ElseIf optInternet.Checked Then
            btnNext.Enabled = True
        ElseIf optFaxEmail.Checked Then
            If txtEmail.Text = Nothing Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If
        ElseIf (txtFirstName.Text <> Nothing) And (txtLastName.Text <> Nothing) And (txtCompany.Text <> Nothing) And (txtStreet.Text <> Nothing) And (txtCity.Text <> Nothing) And (txtState.Text <> Nothing) And (txtCountry.Text <> Nothing) And (txtZip.Text <> Nothing) Then
            btnNext.Enabled = True
        Else
            btnNext.Enabled = False
        End If
    End Sub
	
	Private Sub txtState_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtState.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtStreet_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStreet.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtStreet2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStreet2.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtVoice_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVoice.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
    End Sub
	
	Private Sub txtZip_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZip.TextChanged
        If m_bIsInitializing Then Exit Sub
        CheckInfoFilled()
	End Sub
	
    ''' <summary>
    ''' A group is valid when "&amp;H" plus the text converts to an unsigned 16-bit value. "1A2F"
    ''' gives 6703 and passes. "G123" is not hexadecimal, so the conversion raises an error, which
    ''' On Error Resume Next leaves in Err.Number.
    ''' </summary>
    Private Function IsValidCodeword(ByVal sCodeword As String) As Boolean


        Dim bIsValidCodeword As Boolean

        bIsValidCodeword = True

        On Error Resume Next
        Dim t As Integer
        ' With four characters the largest hexadecimal value is FFFF, which still fits in a
        ' UShort.
        t = CUShort("&H" & sCodeword)

        If Err.Number Then
            bIsValidCodeword = False
        End If
        On Error GoTo 0

        If t > &HFFFF Then
            bIsValidCodeword = False
        End If

        Return bIsValidCodeword

    End Function


    ''' <summary>
    ''' First serial part: exactly 8 characters, a two-letter prefix from the accepted list
    ''' (compared in upper case), and a numeric last two characters. The middle four characters are
    ''' not checked. "ivAB1234" passes: the prefix becomes IV and "34" is numeric.
    ''' </summary>
    Private Function IsValidSerialNumber1(ByVal sSerialNumber As String) As Boolean

        '-- make sure that is is eight digits (characters)
        If Len(sSerialNumber) <> 8 Then
            Return False
        End If

        ' The listed prefixes fall through with no action; only Case Else rejects.
        Select Case UCase(Strings.Left(sSerialNumber, 2))
            Case "IV"
            Case "IC"
            Case "TV"
            Case "NL"
            Case "LT"
            Case Else
                Return False
        End Select

        On Error Resume Next


        '-- make sure that it is a valid numeric field
        If Not (IsNumeric(Strings.Right(sSerialNumber, 2))) Then
            Return False
        End If

        If Err.Number Then
            Return False
        End If

        On Error GoTo 0

        Return True

    End Function

    ''' <summary>
    ''' Second serial part: exactly 6 characters that IsNumeric accepts, for example "123456".
    ''' </summary>
    Private Function IsValidSerialNumber2(ByVal sSerialNumber As String) As Boolean

        If Len(sSerialNumber) <> 6 Then
            Return False
        End If

        If Not (IsNumeric(sSerialNumber)) Then
            Return False
        End If

        Return True

    End Function


    ''' <summary>
    ''' True when the serial starts with NL, in any letter case. btnNext_Click uses it to force the
    ''' email method and disable the Internet option.
    ''' </summary>
    Private ReadOnly Property IsLicManagerReg() As Boolean
        Get
            IsLicManagerReg = Strings.Left(UCase(txtSerial1.Text), 2) = "NL"
        End Get
    End Property


    ''' <summary>
    ''' Draws the whole fax text from the top-left corner in 12-point Arial onto one page.
    ''' </summary>
    Private Sub m_printDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_printDoc.PrintPage
        Dim txtDraw As System.Drawing.Font

        txtDraw = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        e.Graphics.DrawString(txtFaxInfo.Text, txtDraw, System.Drawing.Brushes.Black, 0, 0)

        ' No further pages are requested, so one page is printed per print job.
        e.HasMorePages = False
    End Sub
End Class
