''' <summary>
''' A form class that defines no fields, methods or event handlers.
''' </summary>
Public Class frmComment

End Class
