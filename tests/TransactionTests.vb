Imports Microsoft.Dynamics.GP.eConnect.Serialization
Imports QuadeFen.Core
Imports QuadeFen.EConnect.IV
Imports QuadeFen.EConnect.SOP
Imports Xunit

Public Class TransactionTests
    ''' <summary>
    ''' Serializes the whole eConnect document to a string, so each test can search the XML text for
    ''' the elements it expects.
    ''' </summary>
    Private Shared Function Xml(transaction As Transaction) As String
        Dim writer As New StringWriter
        Call New XmlSerializer(GetType(eConnectType)).Serialize(writer, transaction.EcType)
        Return writer.ToString()
    End Function

    <Fact>
    Public Sub SalesTransactionWritesHeaderLinesAndSerials()
        Dim sop As New SOPTransaction
        sop.Header.SOPNUMBE = "INV001"
        Dim first = sop.NewLine, second = sop.NewLine
        first.ITEMNMBR = "FIRST"
        second.ITEMNMBR = "SECOND"
        sop.Lines.Add(first)
        sop.Lines.Add(second)
        ' Serial numbers go through their own list into a separate array of the document, apart
        ' from the item lines.
        sop.SerialLines.Add(New taSopSerial_ItemsTaSopSerial With {.SERLNMBR = "SN1"})

        Dim text = Xml(sop)
        Assert.Contains("<SOPNUMBE>INV001</SOPNUMBE>", text)
        Assert.Contains("<SERLNMBR>SN1</SERLNMBR>", text)
        ' Passes only if FIRST is found (IndexOf does not return -1) and stands no later than
        ' SECOND, which shows that the array keeps the order of the Add calls.
        Assert.InRange(text.IndexOf("FIRST"), 0, text.IndexOf("SECOND"))
    End Sub

    <Fact>
    Public Sub InventoryTransactionWritesHeaderLineLotAndSerial()
        Dim iv As New IVTransaction
        iv.Header.IVDOCNBR = "ADJ001"
        Dim line = iv.NewLine, lot = iv.NewLot, serial = iv.NewSerialLine
        line.ITEMNMBR = "ITEM"
        lot.LOTNUMBR = "LOT7"
        serial.SERLTNUM = "SN9"
        iv.Lines.Add(line)
        iv.Lots.Add(lot)
        iv.SerialLines.Add(serial)

        Dim text = Xml(iv)
        Assert.Contains("<IVDOCNBR>ADJ001</IVDOCNBR>", text)
        Assert.Contains("<ITEMNMBR>ITEM</ITEMNMBR>", text)
        Assert.Contains("<LOTNUMBR>LOT7</LOTNUMBR>", text)
        Assert.Contains("<SERLTNUM>SN9</SERLTNUM>", text)
    End Sub

    <Fact>
    Public Sub LinesKeepTheMasterArrayInStep()
        Dim sop As New SOPTransaction
        Dim first = sop.NewLine, second = sop.NewLine
        sop.Lines.Add(first)
        sop.Lines.Add(second)
        sop.Lines.Remove(first)
        ' Removing first must rebuild the array from the list, leaving exactly one element.
        Assert.Equal({second}, sop.MasterType.taSopLineIvcInsert_Items)
        sop.Lines.Clear()
        ' Clear stores an empty array rather than Nothing. Assert.Empty would throw on Nothing.
        Assert.Empty(sop.MasterType.taSopLineIvcInsert_Items)
    End Sub

    <Fact>
    Public Sub MasterTypeIsNothingWithoutMasterArray()
        Dim iv As New IVTransaction
        ' With the document's inventory array gone, reading MasterType must give Nothing instead
        ' of throwing.
        iv.EcType.IVInventoryTransactionType = Nothing
        Assert.Null(iv.MasterType)
    End Sub
End Class
