Option Strict Off
Option Explicit On

''' <summary>
''' The status popup shown by ICStatusDialog: its caption and one message, no buttons.
''' </summary>
Friend Class frmStatusForm
    Inherits System.Windows.Forms.Form
End Class
