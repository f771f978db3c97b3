Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Values of NrMostBridgeColor an ai tests.
''' </summary>
Public Enum BridgeColorOnTable
    ''' <summary>
    ''' Four bridge cards share a suit, so one card of it makes a flush.
    ''' </summary>
    VierzahnOpfer = 4
End Enum
End Namespace
