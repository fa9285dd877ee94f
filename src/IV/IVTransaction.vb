' Wraps an eConnect inventory transaction: a single IVInventoryTransactionType stored in the
' inherited EcType carries the header, and the line, lot and serial collections are built around
' that same object. The constructor must set MasterType first, because Header and each collection
' reach through it.
Imports Microsoft.Dynamics.GP.eConnect.Serialization
Imports QuadeFen.Core

Namespace IV
Public Class IVTransaction
    Inherits Transaction
    Public Lines As Lines(Of taIVTransactionLineInsert_ItemsTaIVTransactionLineInsert)
    Public Lots As Lines(Of taIVTransactionLotInsert_ItemsTaIVTransactionLotInsert)
    Public SerialLines As Lines(Of taIVTransactionSerialInsert_ItemsTaIVTransactionSerialInsert)

    Public Property MasterType As IVInventoryTransactionType
        Get
            Try
                ' If the EcType array is missing or empty, the exception is caught and Nothing is
                ' returned instead.
                Return EcType.IVInventoryTransactionType(0)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As IVInventoryTransactionType)
            ' Replaces the whole array with a one-element array, so any earlier element is dropped
            ' and index 0 always reads back this value.
            EcType.IVInventoryTransactionType = New IVInventoryTransactionType() {value}
        End Set
    End Property
    Public Property Header As taIVTransactionHeaderInsert
        Get
            ' Delegates to MasterType, so it throws a null reference if MasterType is Nothing.
            Return MasterType.taIVTransactionHeaderInsert
        End Get
        Set(value As taIVTransactionHeaderInsert)
            MasterType.taIVTransactionHeaderInsert = value
        End Set
    End Property
    ''' <summary>
    ''' Each read returns a new, empty line; the getter does not add it to Lines.
    ''' </summary>
    Public ReadOnly Property NewLine() As taIVTransactionLineInsert_ItemsTaIVTransactionLineInsert
        Get
            Return New taIVTransactionLineInsert_ItemsTaIVTransactionLineInsert
        End Get
    End Property
    Public ReadOnly Property NewLot() As taIVTransactionLotInsert_ItemsTaIVTransactionLotInsert
        Get
            Return New taIVTransactionLotInsert_ItemsTaIVTransactionLotInsert
        End Get
    End Property
    Public ReadOnly Property NewSerialLine() As taIVTransactionSerialInsert_ItemsTaIVTransactionSerialInsert
        Get
            Return New taIVTransactionSerialInsert_ItemsTaIVTransactionSerialInsert
        End Get
    End Property

    Public Sub New()
        ' Must run first, since Header and the three collections below all attach to the object
        ' stored here.
        MasterType = New IVInventoryTransactionType
        Header = New taIVTransactionHeaderInsert
        ' Each collection is given the MasterType instance current at this point.
        Lines = New Lines(Of taIVTransactionLineInsert_ItemsTaIVTransactionLineInsert)(MasterType)
        Lots = New Lines(Of taIVTransactionLotInsert_ItemsTaIVTransactionLotInsert)(MasterType)
        SerialLines = New Lines(Of taIVTransactionSerialInsert_ItemsTaIVTransactionSerialInsert)(MasterType)
    End Sub
End Class
End Namespace
