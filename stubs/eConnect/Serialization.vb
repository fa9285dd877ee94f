' Stand-in for the serialization library of Microsoft Dynamics GP eConnect, which no registry serves.
' It holds only the document classes and members that this library and its callers use.
Public Class eConnectType
    Public Property SOPTransactionType As SOPTransactionType()
    Public Property IVInventoryTransactionType As IVInventoryTransactionType()
End Class

Public Class SOPTransactionType
    Public Property taSopHdrIvcInsert As taSopHdrIvcInsert
    Public Property taSopLineIvcInsert_Items As taSopLineIvcInsert_ItemsTaSopLineIvcInsert()
    Public Property taSopSerial_Items As taSopSerial_ItemsTaSopSerial()
End Class

''' <summary>
''' The real header class has many more members. This stub holds only the document number, so the
''' serialized header here carries nothing else.
''' </summary>
Public Class taSopHdrIvcInsert
    Public Property SOPNUMBE As String
End Class

Public Class taSopLineIvcInsert_ItemsTaSopLineIvcInsert
    Public Property ITEMNMBR As String
    Public Property QUANTITY As Decimal
End Class

Public Class taSopSerial_ItemsTaSopSerial
    Public Property SERLNMBR As String
End Class

Public Class IVInventoryTransactionType
    Public Property taIVTransactionHeaderInsert As taIVTransactionHeaderInsert
    Public Property taIVTransactionLineInsert_Items As taIVTransactionLineInsert_ItemsTaIVTransactionLineInsert()
    Public Property taIVTransactionLotInsert_Items As taIVTransactionLotInsert_ItemsTaIVTransactionLotInsert()
    Public Property taIVTransactionSerialInsert_Items As taIVTransactionSerialInsert_ItemsTaIVTransactionSerialInsert()
End Class

Public Class taIVTransactionHeaderInsert
    Public Property IVDOCNBR As String
End Class

Public Class taIVTransactionLineInsert_ItemsTaIVTransactionLineInsert
    Public Property ITEMNMBR As String
    Public Property TRXQTY As Decimal
End Class

Public Class taIVTransactionLotInsert_ItemsTaIVTransactionLotInsert
    Public Property ITEMNMBR As String
    Public Property LOTNUMBR As String
End Class

Public Class taIVTransactionSerialInsert_ItemsTaIVTransactionSerialInsert
    Public Property SERLTNUM As String
End Class
