' Wraps an eConnect sales transaction in the same way: one SOPTransactionType held in the
' inherited EcType carries the header, and the line and serial collections are built around it.
Imports QuadeFen.Core
Imports Microsoft.Dynamics.GP.eConnect.Serialization
Namespace SOP
Public Class SOPTransaction
    Inherits Transaction

    Public Lines As Lines(Of taSopLineIvcInsert_ItemsTaSopLineIvcInsert)
    Public SerialLines As Lines(Of taSopSerial_ItemsTaSopSerial)

    Public Property MasterType As SOPTransactionType
        Get
            Try
                ' Returns Nothing instead of throwing when the EcType array is missing or empty.
                Return EcType.SOPTransactionType(0)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As SOPTransactionType)
            ' Always stores a one-element array, discarding any earlier transaction.
            EcType.SOPTransactionType = New SOPTransactionType() {value}
        End Set
    End Property
    Public Property Header As taSopHdrIvcInsert
        Get
            Return MasterType.taSopHdrIvcInsert
        End Get
        Set(value As taSopHdrIvcInsert)
            ' Throws a null reference if MasterType is Nothing.
            MasterType.taSopHdrIvcInsert = value
        End Set
    End Property
    Public ReadOnly Property NewLine As taSopLineIvcInsert_ItemsTaSopLineIvcInsert
        Get
            Return New taSopLineIvcInsert_ItemsTaSopLineIvcInsert
        End Get
    End Property

    Public Sub New()
        ' Header and both collections reach through MasterType, so it must exist before them.
        MasterType = New SOPTransactionType
        Header = New taSopHdrIvcInsert
        Lines = New Lines(Of taSopLineIvcInsert_ItemsTaSopLineIvcInsert)(MasterType)
        SerialLines = New Lines(Of taSopSerial_ItemsTaSopSerial)(MasterType)
    End Sub
End Class
End Namespace
