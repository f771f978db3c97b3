' Declares Win32 and native-library entry points that the rest of the program calls through plain
' Shared methods: Winmm.dll for sound output, and calc32.dll and calc64.dll, which export the same
' entry point names. Each native function is declared twice, with a _32 and a _64 suffix, and the
' two sets differ only in the DLL they bind to. A caller must therefore pick the set that matches
' the bitness of the running process, because a process cannot load a DLL of the other bitness.
' The class holds no state; each call only marshals its arguments across to native code and back.
Imports System.Runtime.InteropServices
Imports System.Security

Namespace Common
''' <summary>
''' The attribute makes the .NET Framework skip the stack walk for unmanaged-code permission on
''' every call into these imports, so these wrappers carry no permission check of their own.
''' </summary>
<SuppressUnmanagedCodeSecurity()> _
Friend NotInheritable Class SafeNativeMethods

    ''' <summary>
    ''' Has no CallingConvention, so it uses the platform default (StdCall on 32-bit Windows),
    ''' unlike the Cdecl imports below; the count comes back as an unsigned 32-bit value.
    ''' </summary>
    <DllImport("Winmm.dll")> _
    Friend Shared Function waveOutGetNumDevs() As UInteger
    End Function

    ' The PlaySound function plays a waveform sound. The waveform sound for 
    ' the event is identified by a key data structure it either resides in a 
    ' resource in the executable file stored in memory  
    <DllImport("Winmm.dll")> _
    Friend Shared Function PlaySound(
        data As Byte(),
        hMod As IntPtr,
        dwFlags As UInteger
    ) As Boolean
    End Function

    '32-bit
#Region "Calc32"
    ''' <summary>
    ''' The DLL is resolved by name at the first call to one of its imports, not when the class
    ''' loads, so if calc32.dll cannot be found, DllNotFoundException appears only when a _32 member
    ''' is first used. Cdecl must match how the native export was built; on 32-bit a mismatch
    ''' corrupts the stack. Takes seven Integer card arguments by value and returns one Integer.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="WhichComb7", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function WhichComb7_32(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer) As Integer
    End Function

    ''' <summary>
    ''' As a Sub, it can return results only through its array arguments. Integer(), Integer(,) and
    ''' ULong(,) are blittable, so the marshaler pins them and passes a pointer to their first
    ''' element; writes by the native code land directly in the caller's arrays. Rectangular arrays
    ''' such as cardValue and winTie arrive as one contiguous row-major block, and no array carries
    ''' its length across, so any size the native side needs must come from the integer arguments
    ''' such as arraySize and nrPlayer.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermAndCalc", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalc_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        cardValue As Integer(,),
        winnerValue As Integer(),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Same argument order as makePermAndCalc, except that the single hr array takes the place of
    ''' both cardValue and winnerValue.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermAndCalcTwoPlusTwo", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalcTwoPlusTwo_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        hr As Integer(),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Same as makePermAndCalc without winnerValue; cardValue and winTie are its only
    ''' two-dimensional arrays and are passed row-major.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermAndCalcOnlyBridge", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalcOnlyBridge_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        cardValue As Integer(,),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Mirrors makePermAndCalcTwoPlusTwo, with the same eight arguments in the same order. Order
    ''' matters because arguments cross the boundary by position only, with no names.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermAndCalcOnlyBridgeTwoPlusTwo", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalcOnlyBridgeTwoPlusTwo_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        hr As Integer(),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Calculates the h/e-value
    ''' </summary>
    ''' <param name="bridgeManipulated"></param>
    ''' <param name="pocketsManipulated"></param>
    ''' <param name="nrPlayer"></param>
    ''' <param name="hr">2+2-array</param>
    ''' <param name="winTie">winTie</param>
    ''' <remarks></remarks>
    <DllImportAttribute("calc32.dll", EntryPoint:="CalcWinTieTwoPlusTwo", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub CalcWinTieTwoPlusTwo_32(
        bridgeManipulated As Integer(),
        pocketsManipulated As Integer(,),
        nrPlayer As Integer,
        hr As Integer(),
        winTie As ULong(,)
    )
    End Sub

    ''' <summary>
    ''' Calculates the h/e-value
    ''' </summary>
    ''' <param name="bridgeManipulated"></param>
    ''' <param name="pocketsManipulated"></param>
    ''' <param name="nrPlayer"></param>
    ''' <param name="winTie">winTie</param>
    ''' <remarks></remarks>
    <DllImportAttribute("calc32.dll", EntryPoint:="CalcWinTieStandard", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub CalcWinTieStandard_32(
        bridgeManipulated As Integer(),
        pocketsManipulated As Integer(,),
        nrPlayer As Integer,
        winTie As ULong(,)
    )
    End Sub

    ''' <summary>
    ''' The four VB-suffixed imports share one signature. They take iterations as a 64-bit unsigned
    ''' ULong in place of the nrPlayer, result arrays and permsLeft of the makePermAndCalc family,
    ''' so any output comes back only through the three Integer arrays.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermOnlyBridgeVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermOnlyBridgeVB_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' Takes the same five arguments as makePermOnlyBridgeVB, so only the EntryPoint string decides
    ''' which native routine runs; editing that string would call a different routine with no
    ''' compile-time error.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermVB_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' Has the same signature as the other VB-suffixed imports; ULong maps to a 64-bit unsigned
    ''' integer in both libraries, so iterations keeps its full range in either build.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermOnlyBridgeTwoPlusTwoVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermOnlyBridgeTwoPlusTwoVB_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' As with the other imports, its three arrays are pinned only for the duration of the call.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="makePermTwoPlusTwoVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermTwoPlusTwoVB_32(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' Takes seven card codes by value and hr as a pinned pointer; ByRef winnerValue passes the
    ''' address of the caller's Integer, so the native code writes the result straight into that
    ''' variable instead of returning it.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="LookupHand", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub LookupHand_32(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer, hr As Integer(), ByRef winnerValue As Integer)
    End Sub

    ''' <summary>
    ''' calc5, calc6 and calc7 take five, six and seven Integer card codes by value and return one
    ''' Integer, and write nothing back into caller memory.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="calc5", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function calc5_32(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer) As Integer
    End Function

    ''' <summary>
    ''' The six-argument variant; each argument is a 32-bit Integer on both platforms, so no
    ''' conversion happens beyond passing the values.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="calc6", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function calc6_32(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer) As Integer
    End Function

    ''' <summary>
    ''' Has the same signature as WhichComb7 but binds a different export, so the compiler cannot
    ''' catch a call to the wrong one of the two.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="calc7", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function calc7_32(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer) As Integer
    End Function

    ''' <summary>
    ''' Mixes both styles: seven cards by value, a cardvalue array passed as a pinned pointer, and
    ''' the result returned through ByRef winnervalue.
    ''' </summary>
    <DllImportAttribute("calc32.dll", EntryPoint:="calc7_AllNew", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub calc7_AllNew_32(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer, cardvalue As Integer(), ByRef winnervalue As Integer)
    End Sub
#End Region

    '64-bit
#Region "Calc64"
    ''' <summary>
    ''' The 64-bit counterpart of WhichComb7_32. Calling any _64 member from a 32-bit process raises
    ''' BadImageFormatException when calc64.dll is loaded, and on x64 the Cdecl setting has no
    ''' effect because that platform has a single calling convention.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="WhichComb7", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function WhichComb7_64(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer) As Integer
    End Function

    ''' <summary>
    ''' Has the same signature and marshaling as makePermAndCalc_32; every argument is an array or a
    ''' fixed-size integer, so the managed declaration is the same for both pointer sizes.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermAndCalc", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalc_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        cardValue As Integer(,),
        winnerValue As Integer(),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Matches makePermAndCalcTwoPlusTwo_32; any change to one signature must be made in both sets
    ''' and both native libraries, or the side that differs reads the wrong arguments.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermAndCalcTwoPlusTwo", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalcTwoPlusTwo_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        hr As Integer(),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Matches makePermAndCalcOnlyBridge_32: cardValue and winTie go across as row-major blocks,
    ''' and results come back only through the arrays.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermAndCalcOnlyBridge", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalcOnlyBridge_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        cardValue As Integer(,),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Matches makePermAndCalcOnlyBridgeTwoPlusTwo_32 argument for argument.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermAndCalcOnlyBridgeTwoPlusTwo", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermAndCalcOnlyBridgeTwoPlusTwo_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        nrPlayer As Integer,
        hr As Integer(),
        winTie As ULong(,),
        permsLeft As Integer
    )
    End Sub

    ''' <summary>
    ''' Calculates the h/e-value
    ''' </summary>
    ''' <param name="bridgeManipulated"></param>
    ''' <param name="pocketsManipulated"></param>
    ''' <param name="nrPlayer"></param>
    ''' <param name="winTie">winTie</param>
    ''' <remarks></remarks>
    <DllImportAttribute("calc64.dll", EntryPoint:="CalcWinTieStandard", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub CalcWinTieStandard_64(
        bridgeManipulated As Integer(),
        pocketsManipulated As Integer(,),
        nrPlayer As Integer,
        winTie As ULong(,)
    )
    End Sub

    ''' <summary>
    ''' Calculates the h/e-value
    ''' </summary>
    ''' <param name="bridgeManipulated"></param>
    ''' <param name="pocketsManipulated"></param>
    ''' <param name="nrPlayer"></param>
    ''' <param name="hr">2+2-array</param>
    ''' <param name="winTie">winTie</param>
    ''' <remarks></remarks>
    <DllImportAttribute("calc64.dll", EntryPoint:="CalcWinTieTwoPlusTwo", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub CalcWinTieTwoPlusTwo_64(
        bridgeManipulated As Integer(),
        pocketsManipulated As Integer(,),
        nrPlayer As Integer,
        hr As Integer(),
        winTie As ULong(,)
    )
    End Sub

    ''' <summary>
    ''' The 64-bit twin of makePermOnlyBridgeVB_32; iterations is 64 bits in both builds.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermOnlyBridgeVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermOnlyBridgeVB_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' The 64-bit twin of makePermVB_32, with the same five arguments.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermVB_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' The 64-bit twin of makePermOnlyBridgeTwoPlusTwoVB_32.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermOnlyBridgeTwoPlusTwoVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermOnlyBridgeTwoPlusTwoVB_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' The 64-bit twin of makePermTwoPlusTwoVB_32.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="makePermTwoPlusTwoVB", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub makePermTwoPlusTwoVB_64(
        iteratedCards As Integer(),
        cardsInUseManipulated As Integer(),
        manipulateTheseCards As Integer(),
        arraySize As Integer,
        iterations As ULong
    )
    End Sub

    ''' <summary>
    ''' Like LookupHand_32, it returns its result through ByRef winnerValue, passed as the address
    ''' of the caller's Integer.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="LookupHand", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub LookupHand_64(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer, hr As Integer(), ByRef winnerValue As Integer)
    End Sub

    ''' <summary>
    ''' calc5_64, calc6_64 and calc7_64 mirror the 32-bit versions and each return one Integer.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="calc5", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function calc5_64(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer) As Integer
    End Function

    <DllImportAttribute("calc64.dll", EntryPoint:="calc6", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function calc6_64(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer) As Integer
    End Function

    <DllImportAttribute("calc64.dll", EntryPoint:="calc7", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Function calc7_64(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer) As Integer
    End Function

    ''' <summary>
    ''' Uses the same mixed style as calc7_AllNew_32, with the cardvalue array pinned and
    ''' winnervalue written back by reference.
    ''' </summary>
    <DllImportAttribute("calc64.dll", EntryPoint:="calc7_AllNew", CallingConvention:=CallingConvention.Cdecl)>
    Friend Shared Sub calc7_AllNew_64(c1 As Integer, c2 As Integer, c3 As Integer, c4 As Integer, c5 As Integer, c6 As Integer, c7 As Integer, cardvalue As Integer(), ByRef winnervalue As Integer)
    End Sub
#End Region

    ''' <summary>
    ''' The private constructor, together with NotInheritable, stops the class from being created or
    ''' derived from, so it is used only through its Shared imports.
    ''' </summary>
    Private Sub New()
    End Sub

End Class
End Namespace
