Imports Microsoft.Dynamics.GP.eConnect.Serialization
Imports QuadeFen.EConnect.IV
Imports QuadeFen.EConnect.SOP

Module Program
    Sub Main()
        Dim serializer As New XmlSerializer(GetType(eConnectType))

        Dim sop As New SOPTransaction
        sop.Header.SOPNUMBE = "INV001"
        For Each item In {"BOLT", "NUT"}
            ' A line reaches the document only once it is added to Lines, whose Add rewrites the
            ' document's line array in list order, so BOLT comes before NUT.
            Dim line = sop.NewLine
            line.ITEMNMBR = item
            line.QUANTITY = 2
            sop.Lines.Add(line)
        Next
        ' One serializer serves both transactions because each one exposes its whole document as
        ' an eConnectType.
        serializer.Serialize(Console.Out, sop.EcType)
        Console.WriteLine()

        Dim iv As New IVTransaction
        iv.Header.IVDOCNBR = "ADJ001"
        Dim ivLine = iv.NewLine, lot = iv.NewLot
        ivLine.ITEMNMBR = "BOLT"
        ivLine.TRXQTY = 5
        lot.ITEMNMBR = "BOLT"
        lot.LOTNUMBR = "LOT1"
        iv.Lines.Add(ivLine)
        iv.Lots.Add(lot)
        serializer.Serialize(Console.Out, iv.EcType)
        Console.WriteLine()
    End Sub
End Module
