' Routes each call of the ISafeNativeMethods contract to the matching _32-suffixed routine of
' SafeNativeMethods, so code that holds only the interface reaches those routines without naming
' them. The class keeps no fields, so each method is a stateless one-line forward that passes its
' arguments unchanged and in the same order. Instances can therefore be shared with no setup and
' no required call order, and any result reaches the caller only through return values, ByRef
' parameters or the arrays the caller supplies.
Option Explicit On
Option Infer On
Option Strict On

Namespace Common
    ''' <summary>
    ''' Wraps the SafeNativeMethod class into an ISafeNativeMethods for dependency injection.
    ''' </summary>
    <Security.SuppressUnmanagedCodeSecurity()> _
    Friend Class My32BitSafeNativeMethods

        Implements ISafeNativeMethods

#Region "methods"
        ''' <summary>
        ''' Friend and empty: only code in this assembly can create the wrapper, and there is
        ''' nothing to initialise.
        ''' </summary>
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' Returns the callee's integer as is; no range check is done here, so any validation of
        ''' the seven values must happen in the caller or inside SafeNativeMethods.WhichComb7_32.
        ''' </summary>
        Friend Function WhichComb7(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, ByVal c6 As Integer, ByVal c7 As Integer) As Integer Implements ISafeNativeMethods.WhichComb7
            Return SafeNativeMethods.WhichComb7_32(c1, c2, c3, c4, c5, c6, c7)
        End Function

        ''' <summary>
        ''' The wrapper passes the caller's own array objects on rather than copies, and it neither
        ''' allocates nor checks them. The caller must therefore size winTie, winnerValue and
        ''' cardValue before the call.
        ''' </summary>
        Friend Sub MakePermAndCalc(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, ByVal cardValue(,) As Integer, ByVal winnerValue() As Integer, ByVal winTie(,) As ULong, ByVal permsLeft As Integer) Implements ISafeNativeMethods.MakePermAndCalc
            SafeNativeMethods.makePermAndCalc_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, nrPlayer, cardValue, winnerValue, winTie, permsLeft)
        End Sub

        ''' <summary>
        ''' Same argument order as MakePermAndCalc, but the one-dimensional hr array takes the place
        ''' of the cardValue and winnerValue pair. Choosing this variant therefore means a different
        ''' _32 routine runs.
        ''' </summary>
        Friend Sub MakePermAndCalcTwoPlusTwo(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, ByVal hr() As Integer, ByVal winTie(,) As ULong, ByVal permsLeft As Integer) Implements ISafeNativeMethods.MakePermAndCalcTwoPlusTwo
            SafeNativeMethods.makePermAndCalcTwoPlusTwo_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, nrPlayer, hr, winTie, permsLeft)
        End Sub

        ''' <summary>
        ''' Compared with MakePermAndCalc, only winnerValue is dropped. The remaining arguments keep
        ''' the interface's order, so positional callers stay compatible.
        ''' </summary>
        Friend Sub MakePermAndCalcOnlyBridge(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, ByVal cardValue(,) As Integer, ByVal winTie(,) As ULong, ByVal permsLeft As Integer) Implements ISafeNativeMethods.MakePermAndCalcOnlyBridge
            SafeNativeMethods.makePermAndCalcOnlyBridge_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, nrPlayer, cardValue, winTie, permsLeft)
        End Sub

        Friend Sub MakePermAndCalcOnlyBridgeTwoPlusTwo(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal nrPlayer As Integer, ByVal hr() As Integer, ByVal winTie(,) As ULong, ByVal permsLeft As Integer) Implements ISafeNativeMethods.MakePermAndCalcOnlyBridgeTwoPlusTwo
            SafeNativeMethods.makePermAndCalcOnlyBridgeTwoPlusTwo_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, nrPlayer, hr, winTie, permsLeft)
        End Sub

        ''' <summary>
        ''' The two CalcWinTie forwards differ only in the hr array: this one passes it, while
        ''' CalcWinTieStandard receives no such table.
        ''' </summary>
        Friend Sub CalcWinTieTwoPlusTwo(ByVal bridgeManipulated() As Integer, ByVal pocketsManipulated(,) As Integer, ByVal nrPlayer As Integer, ByVal hr() As Integer, ByVal winTie(,) As ULong) Implements ISafeNativeMethods.CalcWinTieTwoPlusTwo
            SafeNativeMethods.CalcWinTieTwoPlusTwo_32(bridgeManipulated, pocketsManipulated, nrPlayer, hr, winTie)
        End Sub

        Friend Sub CalcWinTieStandard(ByVal bridgeManipulated() As Integer, ByVal pocketsManipulated(,) As Integer, ByVal nrPlayer As Integer, ByVal winTie(,) As ULong) Implements ISafeNativeMethods.CalcWinTieStandard
            SafeNativeMethods.CalcWinTieStandard_32(bridgeManipulated, pocketsManipulated, nrPlayer, winTie)
        End Sub

        ''' <summary>
        ''' The four MakePerm...Vb forwards share one signature, with an iteration count as ULong
        ''' and no winTie or value arrays. Whatever they produce can only reach the caller through
        ''' the arrays passed in.
        ''' </summary>
        Friend Sub MakePermOnlyBridgeVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As ULong) Implements ISafeNativeMethods.MakePermOnlyBridgeVb
            SafeNativeMethods.makePermOnlyBridgeVB_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, iterations)
        End Sub

        Friend Sub MakePermVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As ULong) Implements ISafeNativeMethods.MakePermVb
            SafeNativeMethods.makePermVB_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, iterations)
        End Sub

        Friend Sub MakePermOnlyBridgeTwoPlusTwoVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As ULong) Implements ISafeNativeMethods.MakePermOnlyBridgeTwoPlusTwoVb
            SafeNativeMethods.makePermOnlyBridgeTwoPlusTwoVB_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, iterations)
        End Sub

        Friend Sub MakePermTwoPlusTwoVb(ByVal iteratedCards() As Integer, ByVal cardsInUseManipulated() As Integer, ByVal manipulateTheseCards() As Integer, ByVal arraySize As Integer, ByVal iterations As ULong) Implements ISafeNativeMethods.MakePermTwoPlusTwoVb
            SafeNativeMethods.makePermTwoPlusTwoVB_32(iteratedCards, cardsInUseManipulated, manipulateTheseCards, arraySize, iterations)
        End Sub

        ''' <summary>
        ''' winnerValue is ByRef in this wrapper, so the caller's variable holds whatever the
        ''' forwarded call leaves in it. If it were ByVal here, an update made by LookupHand_32
        ''' would stop at the wrapper and never reach the caller.
        ''' </summary>
        Friend Sub LookupHand(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, ByVal c6 As Integer, ByVal c7 As Integer, ByVal hr() As Integer, ByRef winnerValue As Integer) Implements ISafeNativeMethods.LookupHand
            SafeNativeMethods.LookupHand_32(c1, c2, c3, c4, c5, c6, c7, hr, winnerValue)
        End Sub

        ''' <summary>
        ''' Calc5, Calc6 and Calc7 each return the callee's integer unchanged. They differ only in
        ''' how many integer arguments they forward.
        ''' </summary>
        Friend Function Calc5(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer) As Integer Implements ISafeNativeMethods.Calc5
            Return SafeNativeMethods.calc5_32(c1, c2, c3, c4, c5)
        End Function

        Friend Function Calc6(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, ByVal c6 As Integer) As Integer Implements ISafeNativeMethods.Calc6
            Return SafeNativeMethods.calc6_32(c1, c2, c3, c4, c5, c6)
        End Function

        Friend Function Calc7(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, ByVal c6 As Integer, ByVal c7 As Integer) As Integer Implements ISafeNativeMethods.Calc7
            Return SafeNativeMethods.calc7_32(c1, c2, c3, c4, c5, c6, c7)
        End Function

        ''' <summary>
        ''' As with LookupHand, the result comes back through the ByRef winnervalue. Here cardvalue
        ''' is a one-dimensional array, unlike the two-dimensional cardValue taken by
        ''' MakePermAndCalc.
        ''' </summary>
        Friend Sub Calc7_AllNew(ByVal c1 As Integer, ByVal c2 As Integer, ByVal c3 As Integer, ByVal c4 As Integer, ByVal c5 As Integer, ByVal c6 As Integer, ByVal c7 As Integer, ByVal cardvalue() As Integer, ByRef winnervalue As Integer) Implements ISafeNativeMethods.Calc7_AllNew
            SafeNativeMethods.calc7_AllNew_32(c1, c2, c3, c4, c5, c6, c7, cardvalue, winnervalue)
        End Sub

#End Region
    End Class
End Namespace
