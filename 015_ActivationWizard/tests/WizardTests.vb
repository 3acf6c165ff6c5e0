Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The wizard (MainForm, a Friend class of the program) is shown as the program shows it, and driven
' through its own buttons and fields.
Public Class WizardTests

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        ' Searches all nested controls; a missing name throws at (0).
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal form As Form, ByVal name As String)
        CType(Find(form, name), Button).PerformClick()
    End Sub

    ' Shows the wizard; once it is up, act runs on it, and then it closes.
    Private Shared Sub ShowWizard(ByVal act As Action(Of Form))
        Dim failure As Exception = Nothing
        ' MainForm is Friend, so it is created by reflection from its assembly-qualified type
        ' name. Using disposes it after ShowDialog returns.
        Using form As Form = CType(Activator.CreateInstance(Type.GetType("ActivationWizard.MainForm, ActivationWizard")), Form)
            Dim timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       ' Stopped on the first tick, so act runs exactly once,
                                       ' inside the dialog's message loop.
                                       timer.Stop()
                                       Try
                                           act(form)
                                       Catch ex As Exception
                                           ' An exception from act is kept instead of escaping the
                                           ' Tick handler. The form is closed either way, so
                                           ' ShowDialog returns.
                                           failure = ex
                                       End Try
                                       form.Close()
                                   End Sub
            timer.Start()
            form.ShowDialog()
        End Using
        ' Rethrown after the dialog is gone, with the original as the inner exception, so the test
        ' fails with its message.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' From the welcome page, fills in the product numbers (the machine ids are the inspector's) and presses Next.
    Private Shared Sub EnterNumbers(ByVal form As Form, ByVal serial1 As String, ByVal serial2 As String, ByVal codeword1 As String)
        ' Next leaves the welcome page for the numbers page. The caller presses Next again to
        ' submit the fields filled here.
        Click(form, "btnNext")
        Find(form, "txtSerial1").Text = serial1
        Find(form, "txtSerial2").Text = serial2
        Find(form, "txtCodeword1").Text = codeword1
        Find(form, "txtCodeword2").Text = "2C3D"
        Find(form, "txtCodeword3").Text = "4E5F"
        Find(form, "txtCodeword4").Text = "6789"
        Find(form, "txtComments").Text = "test"
    End Sub

    <Fact>
    Public Sub GoodNumbersLeadToTheMethodsAndAnNLSerialForcesEmail()
        Dim internet As Boolean, internetOffered As Boolean, email As Boolean, nlInternetOffered As Boolean
        ShowWizard(Sub(form)
                       ' A lowercase "iv" prefix is accepted: the methods page shows with Internet
                       ' both enabled and selected.
                       EnterNumbers(form, "iv000012", "123456", "0A1B")
                       Click(form, "btnNext")
                       Assert.True(Find(form, "framMethod").Visible)
                       internet = CType(Find(form, "optInternet"), RadioButton).Checked
                       internetOffered = Find(form, "optInternet").Enabled
                       ' Back returns to the numbers page. With an "NL" serial, Next then selects
                       ' e-mail and disables Internet.
                       Click(form, "btnBack")
                       Find(form, "txtSerial1").Text = "NL000012"
                       Click(form, "btnNext")
                       email = CType(Find(form, "optEmail"), RadioButton).Checked
                       nlInternetOffered = Find(form, "optInternet").Enabled
                   End Sub)
        Assert.True(internet And internetOffered)
        Assert.True(email)
        Assert.False(nlInternetOffered)
    End Sub

    <Theory>
    <InlineData("XX000012", "123456", "0A1B", "Serial number is not valid.")>
    <InlineData("IV0000AB", "123456", "0A1B", "Serial number is not valid.")>
    <InlineData("IV000012", "12345X", "0A1B", "Serial number is not valid.")>
    <InlineData("IV000012", "123456", "0G1B", "Codeword is not valid.")>
    <InlineData("IV000012", "123456", "0A<B", "Codeword contains characters that are not allowed.")>
    Public Sub BadNumbersAreNamedAndKeepTheNumbersPage(ByVal serial1 As String, ByVal serial2 As String, ByVal codeword1 As String, ByVal expected As String)
        Dim shown As String = Nothing, stays As Boolean
        ShowWizard(Sub(form)
                       EnterNumbers(form, serial1, serial2, codeword1)
                       ' The refusal comes in a message box: its text is read and it is closed as a person would
                       Dim timer As New Timer With {.Interval = 200}
                       AddHandler timer.Tick, Sub()
                                                  Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                                  If box IsNot Nothing Then
                                                      timer.Stop()
                                                      shown = CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
                                                      box.Close()
                                                  End If
                                              End Sub
                       timer.Start()
                       Click(form, "btnNext")
                       ' Once the box is closed, Click returns; the numbers page must still show
                       ' and the methods page must not.
                       stays = Find(form, "framInfo1").Visible And Not Find(form, "framMethod").Visible
                   End Sub)
        ' Only the text before "These characters" is compared. For example, a bad codeword gives
        ' the heading, a line break, then "Codeword is not valid.".
        Assert.Equal("Please correct the following entries:" & vbCrLf & expected, Split(shown, vbCrLf & "These characters")(0))
        Assert.True(stays)
    End Sub

    <Fact>
    Public Sub InternetActivationShowsTheServersRefusal()
        ' The resource URL points at the activation server stand-in on 127.0.0.1:8015
        Dim server As New ActivationServer.ActivationServer(8015)
        ' The server is stopped in Finally even when the wizard fails.
        server.Start()
        Dim shown As String = Nothing, canGoBack As Boolean, canFinish As Boolean
        Try
            ShowWizard(Sub(form)
                           EnterNumbers(form, "IV000012", "123456", "0A1B")
                           Click(form, "btnNext") ' methods: Internet
                           Click(form, "btnNext") ' contact: all optional
                           Click(form, "btnNext") ' check
                           Click(form, "btnNext") ' post
                           shown = Find(form, "txtInternetInfo").Text
                           ' After the refusal, Back stays enabled and Next is disabled.
                           canGoBack = Find(form, "btnBack").Enabled
                           canFinish = Find(form, "btnNext").Enabled
                       End Sub)
        Finally
            server.Stop()
        End Try
        Assert.Equal("The activation server refuses the activation of serial 'IV000012-123456': it activates no licence.", shown)
        Assert.True(canGoBack)
        Assert.False(canFinish)
    End Sub

    <Fact>
    Public Sub FaxTextWithTheStoredHardwareKeyLeavesBothMachineIdsOut()
        Dim fax As String = Nothing
        ShowWizard(Sub(form)
                       EnterNumbers(form, "IV000012", "123456", "0A1B")
                       ' Checking chkCIDKey makes the fax use the stored hardware key, which
                       ' leaves both MachineID lines blank.
                       CType(Find(form, "chkCIDKey"), CheckBox).Checked = True
                       Click(form, "btnNext")
                       CType(Find(form, "optFAX"), RadioButton).Checked = True ' licence back by e-mail
                       Click(form, "btnNext")
                       ' The address typed on the contact page appears as the last line of the fax
                       ' text.
                       Find(form, "txtEmail").Text = "ann@example.com"
                       Click(form, "btnNext")
                       Click(form, "btnNext")
                       fax = Find(form, "txtFaxInfo").Text
                   End Sub)
        ' Header lines come first, then the numbers: serial parts joined with "-", codewords with
        ' spaces, empty MachineID lines, and the stored-key line.
        Assert.Equal("DalraRel - Product Activation FAX" & vbCrLf & vbCrLf & "TO:" & vbTab & "DalraRel, LLC" & vbCrLf &
                     "ATTN:" & vbTab & "Product Activation" & vbCrLf & "FAX:" & vbTab & "(555) 010-0100" & vbCrLf &
                     "PHONE:" & vbTab & "(555) 010-0199 (Int: +1-555-010-0142)" & vbCrLf & vbCrLf & vbCrLf &
                     "Serial Number: IV000012-123456" & vbCrLf & "Codeword: 0A1B 2C3D 4E5F 6789" & vbCrLf & "Comments: test" & vbCrLf &
                     "MachineID: " & vbCrLf & "MachineID2: " & vbCrLf & "Use stored Hardware Key ID" & vbCrLf &
                     "EMAIL: ann@example.com" & vbCrLf, fax)
    End Sub
End Class
