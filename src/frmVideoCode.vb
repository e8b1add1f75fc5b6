''' <summary>
''' A form class that declares no members or handlers at all.
''' </summary>
Public Class frmVideoCode

End Class
