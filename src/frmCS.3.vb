Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

#Region "Windows InetCtl Vars"
#End Region

End Class
