''' <summary>
''' A form class with no fields, methods or event handlers defined.
''' </summary>
Public Class frmRate

End Class
