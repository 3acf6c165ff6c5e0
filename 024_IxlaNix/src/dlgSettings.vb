''' <summary>
''' Settings dialog. Window position and colours are kept in the user's settings under
''' "IxlaNix", section "Settings".
''' </summary>
Public Class dlgSettings

    ''' <summary>
    ''' Restores the saved position and both colours from the user's settings. The current values
    ''' and "" are passed as defaults, so on a first run the designer values stay.
    ''' </summary>
    Private Sub dlgSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Me.Top = Val(GetSetting("IxlaNix", "Settings", "Top", Me.Top))
        Me.Left = Val(GetSetting("IxlaNix", "Settings", "Left", Me.Left))
        ' A saved position past the screen width or height, for example from a larger display, is
        ' moved to half the screen size so the dialog stays reachable.
        If Me.Left > My.Computer.Screen.Bounds.Width Then
            Me.Left = My.Computer.Screen.Bounds.Width / 2
        End If
        If Me.Top > My.Computer.Screen.Bounds.Height Then
            Me.Top = My.Computer.Screen.Bounds.Height / 2
        End If

        ' Colours are stored as "A;R;G;B;Name", the layout ApplyChanges writes. For example,
        ' "255;0;0;0;Black" gives opaque black and sets the picker text to Black. A stored string
        ' with fewer than four parts makes the index lookups throw.
        Dim colString As String = GetSetting("IxlaNix", "Settings", "BackgroundColor", "")
        If colString <> "" Then
            Dim colParts() As String = Split(colString, ";")
            Dim A As Integer = Val(colParts(0))
            Dim R As Integer = Val(colParts(1))
            Dim G As Integer = Val(colParts(2))
            Dim B As Integer = Val(colParts(3))
            Dim Maincol As Color = Color.FromArgb(A, R, G, B)
            ColorPickerBackground.Color = Maincol
            If colParts.Length > 4 Then
                If colParts(4) <> "" Then ColorPickerBackground.Text = colParts(4)
            End If
        End If
        ' Unchecked is the default when no value has been saved yet.
        ToggleColorElms.Checked = GetSetting("IxlaNix", "Settings", "ConvertElementsColor", 0)
        colString = GetSetting("IxlaNix", "Settings", "ConvertElementsToColor", "")
        If colString <> "" Then
            Dim colParts() As String = Split(colString, ";")
            Dim A As Integer = Val(colParts(0))
            Dim R As Integer = Val(colParts(1))
            Dim G As Integer = Val(colParts(2))
            Dim B As Integer = Val(colParts(3))
            Dim Maincol As Color = Color.FromArgb(A, R, G, B)
            ColorPickerElms.Color = Maincol
            If colParts.Length > 4 Then
                If colParts(4) <> "" Then ColorPickerElms.Text = colParts(4)
            End If
        End If

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' The position is saved on every close, whether through OK, Cancel or the window's close box.
    ''' The colours are saved only by ApplyChanges.
    ''' </summary>
    Private Sub dlgSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSetting("IxlaNix", "Settings", "Top", Me.Top)
        SaveSetting("IxlaNix", "Settings", "Left", Me.Left)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ApplyChanges()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without ApplyChanges discards colour edits, but FormClosing still stores the window
    ''' position.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes both colours in the same "A;R;G;B;Name" layout that Load parses, so the two methods
    ''' must change together. The name part is used only to restore the picker text.
    ''' </summary>
    Private Sub ApplyChanges()
        SaveSetting("IxlaNix", "Settings", "BackgroundColor", ColorPickerBackground.Color.A & ";" & ColorPickerBackground.Color.R & ";" & ColorPickerBackground.Color.G & ";" & ColorPickerBackground.Color.B & ";" & ColorPickerBackground.Color.Name)

        SaveSetting("IxlaNix", "Settings", "ConvertElementsColor", Val(ToggleColorElms.Checked))
        SaveSetting("IxlaNix", "Settings", "ConvertElementsToColor", ColorPickerElms.Color.A & ";" & ColorPickerElms.Color.R & ";" & ColorPickerElms.Color.G & ";" & ColorPickerElms.Color.B & ";" & ColorPickerElms.Color.Name)
    End Sub
End Class
