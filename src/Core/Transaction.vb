Imports Microsoft.Dynamics.GP.eConnect.Serialization
Namespace Global.QuadeFen.Core
''' <summary>
''' The base of every transaction: it holds the eConnect document that the subclass fills.
''' </summary>
Public MustInherit Class Transaction
    Public Property EcType As New eConnectType
End Class
End Namespace
