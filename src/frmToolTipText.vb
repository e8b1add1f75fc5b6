Public Class frmToolTipText

    ''' <summary>
    ''' The caller places and sizes this box under the mouse and shows it; the list under the mouse
    ''' keeps the focus, so its MouseMove can hide the box again.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
