' Saves and restores named sets of form choices in a text file in the user's application data
' folder. GetDDSettings copies the form's current combo, check and option values into one row of
' the shared SettingsArray. SetPriorSettings turns every row into a marker-delimited line, and
' SaveSettings and ClearSettings rewrite the whole file as a count line followed by those lines.
' ReadSettings reads the file back line by line, and SettingRead splits each line at its markers
' into the same row and column positions, adding each name to cboSettingsSaved. Row numbers follow
' the order of cboSettingsSaved, so item N-1 there owns row N of the array.
Imports System.IO
Module Settings

    ''' <summary>
    ''' Rows 0 to 64 and columns 0 to 21; the shown code fills rows from 1 upward and never uses
    ''' column 0. Columns 1-10 and 16-19 hold combo values, 11, 12, 20 and 21 hold check states, 13
    ''' the option state, 14 the units flag and 15 the frame caption.
    ''' </summary>
    Public SettingsArray(64, 21) As String
    ''' <summary>
    ''' Holds the text last built by SetPriorSettings.
    ''' </summary>
    Public PriorSettings As String
    ''' <summary>
    ''' DD1 to DD14 keep the values last captured by GetDDSettings before they are copied into the
    ''' array; Double and String fields are mixed, so assignments between them convert implicitly.
    ''' </summary>
    Public DD1 As Double
    Public DD2 As String
    Public DD3 As Double
    Public DD4 As Double
    Public DD5 As Double
    Public DD6 As Double
    Public DD7 As Double
    Public DD8 As String
    Public DD9 As Double
    Public DD10 As String
    Public DD11 As Double
    Public DD12 As String
    Public DD13 As String
    Public DD14 As String

    ''' <summary>
    ''' Rows are numbered in file order starting at 1, so the X-th //SETTINGARRAY line fills row X
    ''' and its name becomes item X-1 of cboSettingsSaved. Lines with any other beginning, including
    ''' blank ones, are skipped. An error before the read loop jumps to CantOpen and leaves the form
    ''' as it was.
    ''' </summary>
    Sub ReadSettings(ByRef objForm As ValtaZo.UIForm)

        'Reads last Settings from disk file in AppData of the user.

        On Error GoTo CantOpen

        Dim AppUtils As New ICAOCommon.AppUtils
        Dim ICSystemUtils As New ICAOCommon.ICSystemUtils

        Dim LastSaved As String
        Dim CurrentString As String
        Dim BitString As String
        Dim X As Integer

        Call SetBoxData(objForm.cboThreadType)

        LastSaved = AppUtils.UserAppDataPath & "Choles.chf"


        If ICSystemUtils.DoesFileExist(LastSaved) Then

            ' Inside the read, errors are ignored statement by statement, so a malformed line can
            ' leave its row partly filled while reading carries on.
            On Error Resume Next
            Dim objReader As StreamReader = New StreamReader(LastSaved)

            If IsNothing(objReader) = False Then

                While objReader.Peek <> -1

                    CurrentString = objReader.ReadLine()

                    ' Both markers are exactly 14 characters long, so the first 14 characters are
                    ' enough to tell them apart.
                    BitString = Left$(CurrentString, 14)

                    If BitString = "//SETTINGCOUNT" Then

                        SettingCount(CurrentString)

                    ElseIf BitString = "//SETTINGARRAY" Then

                        ' X starts at 0, so the first setting line gets row 1.
                        X = X + 1
                        SettingRead(objForm, CurrentString, X)

                    End If

                End While

                objReader.Close()

            Else

                objForm.cboUnits.SelectedIndex = 0
                objForm.cboTaperMethod.SelectedIndex = 0
                Call SetPictures(HoleData.EHoleTypes.HT_Simple, objForm)

            End If

            On Error GoTo 0


        End If

        AppUtils = Nothing
        ICSystemUtils = Nothing

CantOpen:

    End Sub

    ''' <summary>
    ''' Parses a space-separated list: the first token is ignored, the second is the count Q, and
    ''' the next Q tokens are converted and added to DropBox through AddToBox. Each number,
    ''' including the last, must be followed by a space, because its end is found by searching for
    ''' the next space. Example: "X 3 1.5 2 4 " gives Q = 3 and adds 1.5, 2 and 4.
    ''' </summary>
    Sub RestoreBox(ByVal CurrentString As String, ByRef DropBox As Object, ByRef pDlg As UIForm)

        'Invoked from SettingRead to take the string of data and load up the combo boxes
        'from definitions in Sub SetBoxData.

        Dim X As Double
        Dim Y As Integer
        Dim BitString As String
        Dim Index As Integer
        Dim Q As Integer
        Dim Counter As Integer

        ' Y points at the first character of the count and Index at the space after it.
        Y = InStr(CurrentString, " ") + 1
        Index = InStr(Y, CurrentString, " ")

        Q = Mid(CurrentString, Y, Index - Y)

        For Counter = 1 To Q

            ' Y lands on the space that ends the previous token, so BitString keeps that leading
            ' space before conversion.
            Y = InStr(Index, CurrentString, " ")
            Index = InStr(Y + 1, CurrentString, " ")

            BitString = Mid(CurrentString, Y, Index - Y)

            X = AfxCDbl(BitString)

            Call AddToBox(DropBox, X, pDlg)

        Next

    End Sub

    ''' <summary>
    ''' X is set to the space just before the next marker and Y to the space just after the previous
    ''' one, so each value is the text strictly between them. Example: in "//SETTINGARRAY Deep DD1 5
    ''' DD2 0 ..." the name runs from after the first space to the space before DD1, giving "Deep",
    ''' and "5" goes to column 1. Names may contain spaces but not the text DD1, and no value may
    ''' contain the next marker's text.
    ''' </summary>
    Sub SettingRead(ByRef objForm As ValtaZo.UIForm, ByVal CurrentString As String, ByVal Index As Integer)

        'Reads from disk the prior settings which are held in memory in array SettingsArray() defined in
        'Settings.

        Dim X As Integer
        Dim Y As Integer
        Dim BitString As String

        ' A line beyond row 64 is ignored entirely, including its name.
        If Index <= UBound(SettingsArray) Then

            'Set Name of Setting

            Y = InStr(CurrentString, " ") + 1
            X = InStr(Y, CurrentString, "DD1") - 1
            BitString = Mid(CurrentString, Y, X - Y)
            ' Names are added in file order, which keeps item positions aligned with row numbers.
            objForm.cboSettingsSaved.Items.Add(BitString)

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD2") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 1) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD3") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 2) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD4") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 3) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD5") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 4) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD6") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 5) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD7") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 6) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD8") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 7) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD9") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 8) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD10") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 9) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD11") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 10) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD12") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            ' From DD11 on, values go to columns 16 to 19, matching the order in which
            ' SetPriorSettings writes them.
            SettingsArray(Index, 16) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD13") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 17) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "DD14") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 18) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "CK1") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            ' The DD14 value is passed through AfxCDbl and back to a string instead of being
            ' stored as read.
            SettingsArray(Index, 19) = CStr(AfxCDbl(BitString))

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "CK2") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            ' The CK1 and CK2 values fill columns 11 and 12, and the OP1 value column 13.
            SettingsArray(Index, 11) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "OP1") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 12) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "OP2") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 13) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            X = InStr(Y, CurrentString, "OP3") - 1
            ' InStr returns 0 when OP3 is absent, making X -1. Y then still sits after the OP2
            ' marker, so the value following OP2 is stored in column 14 by the SHAPE step, and
            ' columns 20 and 21 keep what they held.
            If X >= 0 Then
                BitString = Mid(CurrentString, Y + 1, X - Y - 1)
                SettingsArray(Index, 20) = BitString

                Y = InStr(X + 1, CurrentString, " ")
                X = InStr(Y, CurrentString, "OP4") - 1
                BitString = Mid(CurrentString, Y + 1, X - Y - 1)
                SettingsArray(Index, 21) = BitString

                Y = InStr(X + 1, CurrentString, " ")
            End If

            X = InStr(Y, CurrentString, "SHAPE") - 1
            BitString = Mid(CurrentString, Y + 1, X - Y - 1)
            SettingsArray(Index, 14) = BitString

            Y = InStr(X + 1, CurrentString, " ")
            ' The SHAPE value runs to the end of the line, so it may contain spaces.
            X = Len(CurrentString)
            BitString = Mid(CurrentString, Y + 1, X - Y)
            SettingsArray(Index, 15) = BitString


        End If

    End Sub

    ''' <summary>
    ''' Returns the second space-separated token as an Integer. The token needs a trailing space,
    ''' which both writers add. Example: "//SETTINGCOUNT 3 " returns 3. CInt raises an error for a
    ''' non-numeric token.
    ''' </summary>
    Function SettingCount(ByRef CurrentString As String) As Integer

        Dim BitString As String
        'Retrieves the number of saved settings user has
        'Used when the form is opened and their settings are restored.

        Dim X As Integer
        Dim Y As Integer

        Y = InStr(CurrentString, " ") + 1
        X = InStr(Y, CurrentString, " ")

        BitString = Mid$(CurrentString, Y, X - Y)

        SettingCount = CInt(BitString)

    End Function

    Sub SaveSettings(ByRef objForm As ValtaZo.UIForm)

        'This saves the user's Settings created by them.

        Dim NewString As String
        Dim AppUtils As New ICAOCommon.AppUtils

        ' Rows 1 to 64 are available, so a new entry is refused once 64 names exist; with 63
        ' names, 64 > 64 is false and the 64th is accepted.
        If objForm.cboSettingsSaved.Items.Count + 1 > UBound(SettingsArray) Then

            MessageBox.Show(My.Resources.IDS_MAXIMUM_SETTINGS, My.Resources.IDS_MB_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        ' The dialog fills CurrentSettingName by reference. A False result or an empty name ends
        ' the save with nothing added or written.
        Dim CurrentSettingName As String = String.Empty
        'This frm2SettingsForm used to be called the CommentsForm, but has been useful in a number of other places
        If Initialize.m_settingForm.Display(CurrentSettingName, objForm) = False Or CurrentSettingName = String.Empty Then

            Exit Sub

        End If

        ' The name is added before GetDDSettings runs, so the new item count equals the row that
        ' receives the current form values.
        objForm.cboSettingsSaved.Items.Add(CurrentSettingName)

        objForm.cboSettingsSaved.SelectedIndex = objForm.cboSettingsSaved.Items.Count - 1

        'Set prior settings

        'Open file and write to it

        Dim FileName As String = AppUtils.UserAppDataPath & "Choles.chf"

        ' Passing False overwrites the file, so every entry is rewritten from the combo and the
        ' array on each save.
        Dim objWriter As StreamWriter = New StreamWriter(FileName, False)

        If IsNothing(objWriter) = False Then

            ' The trailing space lets SettingCount find the end of the number.
            NewString = "//SETTINGCOUNT " & CStr(objForm.cboSettingsSaved.Items.Count) & " "
            objWriter.WriteLine(NewString)

            Call GetDDSettings(objForm)
            NewString = SetPriorSettings(objForm)
            objWriter.WriteLine(NewString)

            objWriter.Close()

        End If

    End Sub

    ''' <summary>
    ''' Builds one line per entry of cboSettingsSaved, pairing item X-1 with row X. DD1 to DD10
    ''' carry columns 1 to 10, DD11 to DD14 columns 16 to 19, CK1 and CK2 columns 11 and 12, OP1
    ''' column 13, OP2 and OP3 columns 20 and 21, OP4 column 14 and SHAPE column 15. Each line ends
    ''' in a newline, so the caller's WriteLine leaves a blank last line, which ReadSettings skips.
    ''' With no entries the result is an empty string.
    ''' </summary>
    Function SetPriorSettings(ByRef objForm As ValtaZo.UIForm) As String

        Dim X As Short

        'Sets settings

        PriorSettings = ""

        For X = 1 To objForm.cboSettingsSaved.Items.Count ' only write out number of saved settings
            PriorSettings = PriorSettings & "//SETTINGARRAY " & objForm.cboSettingsSaved.Items.Item(X - 1).ToString() & " DD1 " & SettingsArray(X, 1) & " DD2 " & SettingsArray(X, 2) & " DD3 " & SettingsArray(X, 3) & " DD4 " & SettingsArray(X, 4) & " DD5 " & SettingsArray(X, 5) & " DD6 " & SettingsArray(X, 6) & " DD7 " & SettingsArray(X, 7) & " DD8 " & SettingsArray(X, 8) & " DD9 " & SettingsArray(X, 9) & " DD10 " & SettingsArray(X, 10) & " DD11 " & SettingsArray(X, 16) & " DD12 " & SettingsArray(X, 17) & " DD13 " & SettingsArray(X, 18) & " DD14 " & SettingsArray(X, 19) & " CK1 " & SettingsArray(X, 11) & " CK2 " & SettingsArray(X, 12) & " OP1 " & SettingsArray(X, 13) & " OP2 " & SettingsArray(X, 20) & " OP3 " & SettingsArray(X, 21) & " OP4 " & SettingsArray(X, 14) & " SHAPE " & SettingsArray(X, 15) & Environment.NewLine()
        Next

        SetPriorSettings = PriorSettings

    End Function

    ''' <summary>
    ''' Fills the row numbered by the current item count, which is the row of the most recently
    ''' added entry. Each combo gives -1 when nothing is selected; otherwise it gives either its
    ''' text converted to a number or its selected index, as each branch shows.
    ''' </summary>
    Sub GetDDSettings(ByRef objForm As ValtaZo.UIForm)

        Dim BitString As String
        Dim MM As Short

        MM = objForm.cboSettingsSaved.Items.Count

        ' A count above 64 has no row, so nothing is captured.
        If MM > UBound(SettingsArray) Then
            Exit Sub
        End If


        If objForm.cboHDiameter.SelectedIndex = -1 Then

            DD1 = -1

        Else

            BitString = objForm.cboHDiameter.Text
            DD1 = AfxCDbl(BitString)

        End If

        ' The Double goes into the string array by implicit conversion, so an empty selection is
        ' stored as "-1".
        SettingsArray(MM, 1) = DD1

        If objForm.cboHExtent.SelectedIndex = -1 Then

            DD2 = "-1"

        Else

            DD2 = CStr(objForm.cboHExtent.SelectedIndex)

        End If

        SettingsArray(MM, 2) = DD2


        If objForm.cboHDepth.SelectedIndex = -1 Then

            DD3 = -1

        Else

            BitString = objForm.cboHDepth.Text
            DD3 = AfxCDbl(BitString)

        End If

        SettingsArray(MM, 3) = DD3


        If objForm.cboCBDepth.SelectedIndex = -1 Then

            DD4 = -1

        Else

            BitString = objForm.cboCBDepth.Text
            DD4 = AfxCDbl(BitString)

        End If

        SettingsArray(MM, 4) = DD4


        If objForm.cboCBDiameter.SelectedIndex = -1 Then

            DD5 = -1

        Else

            BitString = objForm.cboCBDiameter.Text
            DD5 = AfxCDbl(BitString)

        End If

        SettingsArray(MM, 5) = DD5

        If objForm.cboCSAngle.SelectedIndex = -1 Then

            DD6 = -1

        Else

            BitString = objForm.cboCSAngle.Text
            DD6 = AfxCDbl(BitString)

        End If

        SettingsArray(MM, 6) = DD6

        If objForm.cboBottomAngle.SelectedIndex = -1 Then

            DD7 = "-1"

        Else

            ' Unlike the other numeric boxes, this text goes through CDbl instead of AfxCDbl.
            DD7 = CDbl(objForm.cboBottomAngle.Text)

        End If

        SettingsArray(MM, 7) = DD7

        If objForm.cboThreadType.SelectedIndex = -1 Then

            DD8 = "-1"

        Else

            DD8 = objForm.cboThreadType.Text

        End If

        SettingsArray(MM, 8) = DD8

        If objForm.cboTaperTaper.SelectedIndex = -1 Then
            DD9 = -1
        Else
            BitString = objForm.cboTaperTaper.Text
            DD9 = AfxCDbl(BitString)
        End If

        SettingsArray(MM, 9) = DD9

        If objForm.cboTaperMethod.SelectedIndex = -1 Then

            DD10 = "-1"

        Else

            ' DD10 is stored further down, alongside the check states.
            DD10 = CStr(objForm.cboTaperMethod.SelectedIndex)

        End If


        If objForm.cboThreadDepth.SelectedIndex = -1 Then

            DD11 = -1

        Else

            BitString = objForm.cboThreadDepth.Text
            DD11 = AfxCDbl(BitString)

        End If

        SettingsArray(MM, 16) = DD11

        If objForm.cboFitObjectName.SelectedIndex = -1 Then

            DD12 = "-1"

        Else

            DD12 = CStr(objForm.cboFitObjectName.SelectedIndex)

        End If

        SettingsArray(MM, 17) = DD12

        If objForm.cboFitObjectSize.SelectedIndex = -1 Then

            DD13 = "-1"

        Else

            DD13 = CStr(objForm.cboFitObjectSize.SelectedIndex)

        End If

        SettingsArray(MM, 18) = DD13

        If objForm.cboFitTypes.SelectedIndex = -1 Then

            DD14 = "-1"

        Else

            DD14 = CStr(objForm.cboFitTypes.SelectedIndex)

        End If

        SettingsArray(MM, 19) = DD14


        SettingsArray(MM, 10) = DD10
        SettingsArray(MM, 11) = CStr(objForm.chkTaper.CheckState)
        SettingsArray(MM, 12) = CStr(objForm.chkThread.CheckState)
        SettingsArray(MM, 20) = CStr(objForm.chkTransferThread.CheckState)
        SettingsArray(MM, 21) = CStr(objForm.chkTransferCallout.CheckState)
        SettingsArray(MM, 13) = CStr(objForm.optBottomVShape.Checked)

        ' Column 14 holds "True" only when the first units entry is selected; any other index,
        ' including -1, gives "False".
        If objForm.cboUnits.SelectedIndex = 0 Then
            SettingsArray(MM, 14) = CStr(True)
        Else
            SettingsArray(MM, 14) = CStr(False)
        End If


        ' The caption is written last, after the SHAPE marker, and is read back up to the end of
        ' the line.
        SettingsArray(MM, 15) = objForm.frameMain.Text


    End Sub

    ''' <summary>
    ''' Rewrites the file from whatever is currently in cboSettingsSaved and SettingsArray, with the
    ''' same count line and setting lines as SaveSettings but without capturing the form first. With
    ''' an empty combo the file holds only a count of 0.
    ''' </summary>
    Sub ClearSettings(ByRef objForm As ValtaZo.UIForm)

        'Clears all saved settings and resets the File.

        Dim AppUtils As New ICAOCommon.AppUtils

        Dim iFileNumber As Short
        iFileNumber = FreeFile()

        Dim FileName As String = AppUtils.UserAppDataPath & "Choles.chf"

        Dim NewString As String

        Dim objWriter As StreamWriter = New StreamWriter(FileName, False)

        If IsNothing(objWriter) = False Then

            NewString = "//SETTINGCOUNT " & CStr(objForm.cboSettingsSaved.Items.Count) & " "
            objWriter.WriteLine(NewString)

            'Set any prior settings

            NewString = SetPriorSettings(objForm)
            objWriter.WriteLine(NewString)

            objWriter.Close()

        End If

    End Sub


End Module
