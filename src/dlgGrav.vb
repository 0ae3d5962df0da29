''' <summary>
''' Holds no code of its own; tests drive its numGravity field and OK_Button.
''' </summary>
Public Class dlgGrav

End Class
