Imports System.Threading
Imports System.Console
Imports System.Drawing.Printing
Imports System.Web
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

End Class
