Option Explicit On
Option Strict On

Namespace Enums
''' <summary>
''' Values of TwoPairsCheckResult.AdditionalInfo with one pair on the bridge.
''' </summary>
Public Enum TwoPairsSituation
    ''' <summary>
    ''' My pair is above the bridge pair and above every other bridge card.
    ''' </summary>
    LeastKickerOnBridge = -1
    ''' <summary>
    ''' My pair is below the bridge pair and below another bridge card.
    ''' </summary>
    LeastTwoNotOnBridge = -2
    ''' <summary>
    ''' My pair is above the bridge pair but below another bridge card.
    ''' </summary>
    TwoPairsNoRiskNorBridge = 0
    ''' <summary>
    ''' My pair is below the bridge pair but above every other bridge card.
    ''' </summary>
    MostKickerOnBridge = 1
End Enum
End Namespace
