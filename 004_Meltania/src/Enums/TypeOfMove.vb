Option Explicit On
Option Strict On
Imports System.Globalization.CultureInfo
Namespace Enums
''' <summary>
''' Fold is the only negative value. Calll is spelled with three l's, so any reference must use that
''' exact spelling.
''' </summary>
Public Enum TypeOfMove

    'stattdessen muss fold, none, calll, check, raise (inkl raise muss unterteilung bestehen bleiben), postsb, postbb erhalten bleiben
    Fold = -1 '( one of the packets (can only be one) include FOLD; nothing else is important since fold and none are equal)
    None = 0 'there is NO FOLD) and there are at least two CALLS OR A CALL and a CHECK 
    Calll = 1 'there is NO FOLD, NO CHECKS and only one CALL 
    Check = 2 'there is at least one CHECK and there is NO CALL 
    Raise = 3 'there is only one raise or all-in to raise or all-in to r3+ and NO FOLD, CALL, CHECK 
    Reraise = 4 'there is more than one raise, all-in to r3+, r3+ and NO FOLD, CALL, CHECK 
    PostSb = 5 '( sb packet without other moves)==> post sb return 
    PostBb = 6 '( bb packet without other moves) ==> post bb return 

End Enum

End Namespace
