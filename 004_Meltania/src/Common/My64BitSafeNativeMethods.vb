' Implements ISafeNativeMethods by forwarding every call, with its arguments unchanged and in the
' same order, to the SafeNativeMethods member of matching name that ends in _64, and by returning
' that member's result where there is one. The class keeps no fields, so its instances are
' interchangeable and add no ordering rules beyond those of the native side. Code typed against
' the interface, as Module1.UnmanagedCode is, can reach these native entry points without naming
' the _64 members.
Namespace Common
''' <summary>
''' On the .NET Framework this attribute makes the runtime skip the stack walk for unmanaged-code
''' permission on calls made through this class.
''' </summary>
<Security.SuppressUnmanagedCodeSecurity>
Friend Class My64BitSafeNativeMethods
    Implements ISafeNativeMethods

    ''' <summary>
    ''' Returns whatever WhichComb7_64 gives for the seven integers; nothing here checks their
    ''' range, so any value reaches the native method as given.
    ''' </summary>
    Friend Function WhichComb7(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer,
                               c5 As Integer, c6 As Integer, c7 As Integer) As Integer _
           Implements ISafeNativeMethods.WhichComb7
        Return SafeNativeMethods.WhichComb7_64(c1, c2, c3, c4, c5, c6, c7)
    End Function

    ''' <summary>
    ''' Arguments are forwarded by position, so this parameter order must match makePermAndCalc_64
    ''' exactly; two swapped Integer arrays would still compile.
    ''' </summary>
    Friend Sub MakePermAndCalc(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
                               manipulateTheseCards() As Integer, arraySize As Integer,
                               nrPlayer As Integer, cardValue(,) As Integer,
                               winnerValue() As Integer, winTie(,) As ULong,
                               permsLeft As Integer) _
           Implements ISafeNativeMethods.MakePermAndCalc
        SafeNativeMethods.makePermAndCalc_64(iteratedCards, cardsInUseManipulated,
                                             manipulateTheseCards, arraySize, nrPlayer,
                                             cardValue, winnerValue, winTie, permsLeft)
    End Sub

    ''' <summary>
    ''' Has the same shape as MakePermAndCalc, except that a single one-dimensional hr array takes
    ''' the place of both cardValue and winnerValue, and it targets the TwoPlusTwo native variant.
    ''' </summary>
    Friend Sub MakePermAndCalcTwoPlusTwo(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
                                         manipulateTheseCards() As Integer, arraySize As Integer,
                                         nrPlayer As Integer, hr() As Integer, winTie(,) As ULong,
                                         permsLeft As Integer) _
           Implements ISafeNativeMethods.MakePermAndCalcTwoPlusTwo
        SafeNativeMethods.makePermAndCalcTwoPlusTwo_64(iteratedCards, cardsInUseManipulated,
                manipulateTheseCards, arraySize, nrPlayer, hr, winTie, permsLeft)
    End Sub

    ''' <summary>
    ''' Differs from MakePermAndCalc only by having no winnerValue array; the other eight arguments
    ''' go to the OnlyBridge native variant in the same order.
    ''' </summary>
    Friend Sub MakePermAndCalcOnlyBridge(iteratedCards() As Integer,
             cardsInUseManipulated() As Integer, manipulateTheseCards() As Integer,
             arraySize As Integer, nrPlayer As Integer, cardValue(,) As Integer,
             winTie(,) As ULong, permsLeft As Integer) _
         Implements ISafeNativeMethods.MakePermAndCalcOnlyBridge
        SafeNativeMethods.makePermAndCalcOnlyBridge_64(iteratedCards, cardsInUseManipulated,
                manipulateTheseCards, arraySize, nrPlayer, cardValue, winTie, permsLeft)
    End Sub

    ''' <summary>
    ''' Combines the two variations above: it takes an hr array and no winnerValue, and forwards to
    ''' the OnlyBridge TwoPlusTwo native variant.
    ''' </summary>
    Friend Sub MakePermAndCalcOnlyBridgeTwoPlusTwo(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
                                                   manipulateTheseCards() As Integer, arraySize As Integer,
                                                   nrPlayer As Integer, hr() As Integer, winTie(,) As ULong,
                                                   permsLeft As Integer) _
           Implements ISafeNativeMethods.MakePermAndCalcOnlyBridgeTwoPlusTwo
        SafeNativeMethods.makePermAndCalcOnlyBridgeTwoPlusTwo_64(iteratedCards,
           cardsInUseManipulated, manipulateTheseCards, arraySize, nrPlayer, hr,
           winTie, permsLeft)
    End Sub

    ''' <summary>
    ''' Takes bridge and pocket arrays directly, with no iteratedCards, arraySize or permsLeft, and
    ''' passes them on together with hr and winTie.
    ''' </summary>
    Friend Sub CalcWinTieTwoPlusTwo(bridgeManipulated() As Integer, pocketsManipulated(,) As Integer,
            nrPlayer As Integer, hr() As Integer, winTie(,) As ULong) _
         Implements ISafeNativeMethods.CalcWinTieTwoPlusTwo
        SafeNativeMethods.CalcWinTieTwoPlusTwo_64(bridgeManipulated, pocketsManipulated,
                                                  nrPlayer, hr, winTie)
    End Sub

    ''' <summary>
    ''' Matches CalcWinTieTwoPlusTwo except that there is no hr argument; it forwards to
    ''' CalcWinTieStandard_64.
    ''' </summary>
    Friend Sub CalcWinTieStandard(bridgeManipulated() As Integer, pocketsManipulated(,) As Integer,
            nrPlayer As Integer, winTie(,) As ULong) _
         Implements ISafeNativeMethods.CalcWinTieStandard
        SafeNativeMethods.CalcWinTieStandard_64(bridgeManipulated, pocketsManipulated,
                                                nrPlayer, winTie)
    End Sub

    ''' <summary>
    ''' This method and the three Vb methods after it take an iterations count as ULong and no
    ''' result arrays; this one uses the OnlyBridge native variant.
    ''' </summary>
    Friend Sub MakePermOnlyBridgeVb(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
            manipulateTheseCards() As Integer, arraySize As Integer, iterations As ULong) _
        Implements ISafeNativeMethods.MakePermOnlyBridgeVb
        SafeNativeMethods.makePermOnlyBridgeVB_64(iteratedCards, cardsInUseManipulated,
                                                  manipulateTheseCards, arraySize, iterations)
    End Sub


    ''' <summary>
    ''' Is the plain variant of the Vb group, with neither OnlyBridge nor TwoPlusTwo.
    ''' </summary>
    Friend Sub MakePermVb(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
            manipulateTheseCards() As Integer, arraySize As Integer, iterations As ULong) _
        Implements ISafeNativeMethods.MakePermVb
        SafeNativeMethods.makePermVB_64(iteratedCards, cardsInUseManipulated,
                                        manipulateTheseCards, arraySize, iterations)
    End Sub

    ''' <summary>
    ''' Is the Vb variant that combines OnlyBridge with TwoPlusTwo.
    ''' </summary>
    Friend Sub MakePermOnlyBridgeTwoPlusTwoVb(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
            manipulateTheseCards() As Integer, arraySize As Integer, iterations As ULong) _
        Implements ISafeNativeMethods.MakePermOnlyBridgeTwoPlusTwoVb
        SafeNativeMethods.makePermOnlyBridgeTwoPlusTwoVB_64(iteratedCards,
           cardsInUseManipulated, manipulateTheseCards, arraySize, iterations)
    End Sub


    ''' <summary>
    ''' Is the TwoPlusTwo Vb variant without OnlyBridge.
    ''' </summary>
    Friend Sub MakePermTwoPlusTwoVb(iteratedCards() As Integer, cardsInUseManipulated() As Integer,
            manipulateTheseCards() As Integer, arraySize As Integer, iterations As ULong) _
        Implements ISafeNativeMethods.MakePermTwoPlusTwoVb
        SafeNativeMethods.makePermTwoPlusTwoVB_64(iteratedCards, cardsInUseManipulated,
                                                  manipulateTheseCards, arraySize, iterations)
    End Sub

    ''' <summary>
    ''' winnerValue is ByRef both here and in the interface, and it is handed straight to
    ''' LookupHand_64 together with hr.
    ''' </summary>
    Friend Sub LookupHand(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer,
           c5 As Integer, c6 As Integer, c7 As Integer, hr() As Integer, ByRef winnerValue As Integer) _
        Implements ISafeNativeMethods.LookupHand
        SafeNativeMethods.LookupHand_64(c1, c2, c3, c4, c5, c6, c7, hr, winnerValue)
    End Sub

    ''' <summary>
    ''' Calc5, Calc6 and Calc7 differ only in how many integers they forward, and each one returns
    ''' the native result unchanged.
    ''' </summary>
    Friend Function Calc5(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer) As Integer _
        Implements ISafeNativeMethods.Calc5
        Return SafeNativeMethods.calc5_64(c1, c2, c3, c4, c5)
    End Function

    ''' <summary>
    ''' Forwards six integers to calc6_64.
    ''' </summary>
    Friend Function Calc6(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer) As Integer _
      Implements ISafeNativeMethods.Calc6
        Return SafeNativeMethods.calc6_64(c1, c2, c3, c4, c5, c6)
    End Function

    ''' <summary>
    ''' Forwards seven integers to calc7_64.
    ''' </summary>
    Friend Function Calc7(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer,
                          c5 As Integer, c6 As Integer, c7 As Integer) As Integer _
          Implements ISafeNativeMethods.Calc7
        Return SafeNativeMethods.calc7_64(c1, c2, c3, c4, c5, c6, c7)
    End Function

    ''' <summary>
    ''' Unlike Calc7, it returns nothing and passes cardvalue and the ByRef winnervalue on to
    ''' calc7_AllNew_64.
    ''' </summary>
    Friend Sub Calc7_AllNew(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer,
                            c5 As Integer, c6 As Integer, c7 As Integer,
                            cardvalue() As Integer, ByRef winnervalue As Integer) _
          Implements ISafeNativeMethods.Calc7_AllNew
        SafeNativeMethods.calc7_AllNew_64(c1, c2, c3, c4, c5, c6, c7, cardvalue, winnervalue)
    End Sub
End Class
End Namespace
