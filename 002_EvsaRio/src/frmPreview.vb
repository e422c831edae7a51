' Builds a read-only preview grid by copying each shipment item into a ViewableItem row whose
' quantity column is text.
Imports System.ComponentModel
Imports RenleTro
Imports RenleTro.GalaxyTrack.FenvoVia.Core

Public Class frmPreview

    Public Sub New(ByVal itemList As List(Of GalaxyShipmentItem))
        MyBase.New()
        InitializeComponent()
        Dim viewingList As New BindingList(Of ViewableItem)
        gvItems.OptionsBehavior.Editable = False
        For Each item In itemList
            ' The shown quantity is QtyToPick plus QtyPicked, not the remaining amount alone.
            viewingList.Add(New ViewableItem(item.ItemID, item.Description, CStr(item.QtyToPick + item.QtyPicked)))
        Next
        GridControl1.DataSource = viewingList
        GridControl1.RefreshDataSource()
    End Sub

End Class

''' <summary>
''' One grid row with all values as strings, so the grid shows them exactly as given.
''' </summary>
Public Class ViewableItem

    Property ItemID As String
    Property Description As String
    Property QtyToPick As String

    Public Sub New(ByVal ItemIDx As String, ByVal Descriptionx As String, ByVal QtyToPickx As String)
        ItemID = ItemIDx
        Description = Descriptionx
        QtyToPick = QtyToPickx
    End Sub

End Class
