' When a form closes, Windows validates only its active control, and that was done when the focus
' left a field for OK or Cancel. Mono's WinForms validates every field of the form there, the
' disabled ones too, shows their messages and keeps the form open when one fails (a thin wall of 0
' while Thin wall is off). The dialogs' closing validates nothing more, as on Windows; Windows never
' calls ValidateChildren for these forms.

Partial Class UIForm
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function
End Class

Partial Class frmEdit
    Public Overrides Function ValidateChildren() As Boolean
        Return True
    End Function
End Class
