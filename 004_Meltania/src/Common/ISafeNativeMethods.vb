' Declares the card-calculation routines behind one contract, so callers do not depend on which
' build does the work. The welcome form picks the implementing class by process bitness, either
' the 32-bit or the 64-bit one. Cards are passed as plain integer codes. Results come back as a
' return value, through a ByRef Integer, or written into caller-supplied arrays such as winTie.
' The welcome form calls Calc7 once at startup as a self-check, and a DllNotFoundException from
' that call ends the program.
Option Explicit On
Option Strict On

Namespace Common
Friend Interface ISafeNativeMethods

    Function WhichComb7(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, _
    c7 As Integer) As Integer

    ''' <summary>
    ''' The arrays are passed ByVal, but arrays are reference types, so the implementation can still
    ''' write their elements; that is how winTie and winnerValue reach the caller.
    ''' </summary>
    Sub MakePermAndCalc(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, _
ByVal cardValue(,) As Integer, ByVal winnerValue() As Integer, ByVal winTie(,) As UInt64, ByVal permsLeft As Integer)

    ''' <summary>
    ''' Same shape as MakePermAndCalc, but it takes a flat hr() array instead of the cardValue(,)
    ''' table and has no winnerValue buffer.
    ''' </summary>
    Sub MakePermAndCalcTwoPlusTwo(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, _
ByVal hr() As Integer, ByVal winTie(,) As UInt64, ByVal permsLeft As Integer)

    ''' <summary>
    ''' Differs from MakePermAndCalc only in having no winnerValue array.
    ''' </summary>
    Sub MakePermAndCalcOnlyBridge(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, _
ByVal cardValue(,) As Integer, ByVal winTie(,) As UInt64, ByVal permsLeft As Integer)

    Sub MakePermAndCalcOnlyBridgeTwoPlusTwo(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, _
ByVal hr() As Integer, ByVal winTie(,) As UInt64, ByVal permsLeft As Integer)

    ''' <summary>
    ''' Works on fixed board and pocket arrays, so it takes no iteratedCards, arraySize or
    ''' permsLeft.
    ''' </summary>
    Sub CalcWinTieTwoPlusTwo(ByVal bridgeManipulated() As Integer, ByVal pocketsManipulated(,) As Integer, ByVal nrPlayer _
                             As Integer, ByVal hr() As Integer, ByVal winTie(,) As UInt64)

    Sub CalcWinTieStandard(ByVal bridgeManipulated() As Integer, ByVal pocketsManipulated(,) As Integer, ByVal nrPlayer _
                            As Integer, ByVal winTie(,) As UInt64)

    ''' <summary>
    ''' The Vb-suffixed variants take a UInt64 iterations count and no nrPlayer or winTie parameter.
    ''' </summary>
    Sub MakePermOnlyBridgeVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
                             ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As UInt64)

    Sub MakePermVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, _
                      ByVal arraySize As Integer, ByVal iterations As UInt64)

    Sub MakePermOnlyBridgeTwoPlusTwoVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
                            ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As UInt64)

    Sub MakePermTwoPlusTwoVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, _
                           ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As UInt64)

    ''' <summary>
    ''' Writes its result into the caller's variable through ByRef winnerValue instead of returning
    ''' it; the caller supplies hr().
    ''' </summary>
    Sub LookupHand(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, _
                   ByVal c5 As Integer, ByVal c6 As Integer, ByVal c7 As Integer, ByVal hr() As Integer, ByRef winnerValue As Integer)

    Function Calc5(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, _
ByVal c5 As Integer) As Integer

    Function Calc6(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, _
ByVal c6 As Integer) As Integer

    ''' <summary>
    ''' FormWelcome calls this once with fixed inputs and ends the program unless it returns 159.
    ''' </summary>
    Function Calc7(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, _
ByVal c6 As Integer, ByVal c7 As Integer) As Integer

    ''' <summary>
    ''' Like LookupHand, it returns through ByRef winnervalue, but it takes a one-dimensional
    ''' cardvalue() array.
    ''' </summary>
    Sub Calc7_AllNew(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, _
   ByVal c6 As Integer, ByVal c7 As Integer, ByVal cardvalue() As Integer, ByRef winnervalue As Integer)

End Interface
End Namespace
