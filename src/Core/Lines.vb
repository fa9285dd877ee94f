Namespace Global.QuadeFen.Core
''' <summary>
''' A list of eConnect items that writes every change into the master type's property of type T(),
''' so that the document always holds the items in the order they stand here.
''' </summary>
Public Class Lines(Of T)
    Inherits Collection(Of T)
    Private ReadOnly Owner As Object
    Private ReadOnly Target As Reflection.PropertyInfo

    Public Sub New(master As Object)
        Owner = master
        Target = master.GetType().GetProperties().First(Function(p) p.PropertyType Is GetType(T()))
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As T)
        MyBase.InsertItem(index, item)
        Store()
    End Sub
    Protected Overrides Sub RemoveItem(index As Integer)
        MyBase.RemoveItem(index)
        Store()
    End Sub
    Protected Overrides Sub SetItem(index As Integer, item As T)
        MyBase.SetItem(index, item)
        Store()
    End Sub
    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        Store()
    End Sub

    Private Sub Store()
        Target.SetValue(Owner, Me.ToArray())
    End Sub
End Class
End Namespace
