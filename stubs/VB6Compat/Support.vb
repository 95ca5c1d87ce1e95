' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is
' not to be had here: the item data of list and combo box items, the two members Task Review calls.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Public Module Support
    Private ReadOnly itemData As New ConditionalWeakTable(Of ListControl, Dictionary(Of Integer, Integer))

    Public Sub SetItemData(ByVal ListControl As ListControl, ByVal Index As Integer, ByVal ItemData As Integer)
        Support.itemData.GetOrCreateValue(ListControl)(Index) = ItemData
    End Sub

    Public Function GetItemData(ByVal ListControl As ListControl, ByVal Index As Integer) As Integer
        Dim data As Dictionary(Of Integer, Integer) = Nothing
        If itemData.TryGetValue(ListControl, data) AndAlso data.ContainsKey(Index) Then Return data(Index)
        Return 0
    End Function
End Module
