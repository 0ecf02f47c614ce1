''' <summary>
''' A plain form. Main only hides it: the game draws in DX Library's own window.
''' </summary>
Public Class Form1 : Inherits Form
End Class
