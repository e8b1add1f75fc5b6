' Stand-in for the two members of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility)
' that the program calls; the library is not to be had here. Each ComboBox keeps a value per item.
Imports System.Runtime.CompilerServices

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Private ReadOnly ItemData As New ConditionalWeakTable(Of ComboBox, Collections.Generic.Dictionary(Of Integer, Integer))

        Public Sub SetItemData(ByVal box As ComboBox, ByVal index As Integer, ByVal value As Integer)
            ItemData.GetOrCreateValue(box)(index) = value
        End Sub

        Public Function GetItemData(ByVal box As ComboBox, ByVal index As Integer) As Integer
            Dim value As Integer
            ItemData.GetOrCreateValue(box).TryGetValue(index, value)
            Return value
        End Function
    End Module
End Namespace
