' Keeps one seat's evaluation results, both as raw win/tie/lost counts and as percentages, and
' writes them to three labels the caller supplies. The counts and the percentages sit in two
' parallel three-element arrays, which are filled through the properties. PrintMyResults shows one
' array or the other, depending on the presentation style. IncDarstellung cycles that style, but
' only once some count is nonzero. ResetResultLabels zeroes both arrays and puts the not-available
' text on all three labels.
Imports System.Globalization
Imports Meltania.Common

Namespace Evaluator
#Region "Hilfsklasse Spieler"
    Friend Class EvalPlayer
        Inherits Player

        Private ReadOnly _winLabel As Label
        Private ReadOnly _tieLabel As Label
        Private ReadOnly _lostLabel As Label
        Private ReadOnly _pocketcardsTwoPlusTwo(1) As Integer
        ''' <summary>
        ''' Index 0 is win, 1 is tie and 2 is lost, and _percentagesReady uses the same layout.
        ''' </summary>
        Private ReadOnly _winTieReady(2) As ULong
        Private ReadOnly _percentagesReady(2) As Single
        Private _darstellung As Enums.PresentationStyle   'PresentationStyle = percent; Absolut (2+2)

        ''' <summary>
        ''' The three labels are kept for the player's lifetime, and every print and reset writes to
        ''' them, so none of them may be Nothing.
        ''' </summary>
        Friend Sub New(ByVal inMySeatNumber As Integer, ByVal inMyWinLabel As Label, ByVal inMyTieLabel As Label, ByVal inMyLostLabel As Label)
            MyBase.New(inMySeatNumber, Nothing)
            _winLabel = inMyWinLabel
            _tieLabel = inMyTieLabel
            _lostLabel = inMyLostLabel
            ' Both entries start at -1.
            _pocketcardsTwoPlusTwo(0) = -1
            _pocketcardsTwoPlusTwo(1) = -1
            _winTieReady(0) = CULng(0)
            _winTieReady(1) = CULng(0)
            _winTieReady(2) = CULng(0)
            _percentagesReady(0) = 0.0
            _percentagesReady(1) = 0.0
            _percentagesReady(2) = 0.0
            SetState = Enums.StateOfPlayer.InTheGame
            _darstellung = Enums.PresentationStyle.Percent
        End Sub

        Private ReadOnly Property Darstellung As Enums.PresentationStyle
            Get
                Return _darstellung
            End Get
        End Property

        Friend Function IncDarstellung() As Boolean
            ' A zero sum means no results are stored, so the style stays as it is and the caller
            ' gets False.
            If _winTieReady(0) + _winTieReady(1) + _winTieReady(2) = Decimal.Zero Then
                'there are no results to display
                Return False
            End If
            Dim styleNr As Integer = CType(_darstellung, Integer)
            ' The count of enum values sets the wrap point, so the style values must run from 0
            ' without gaps; with two styles, 1 becomes (1 + 1) Mod 2 = 0.
            Dim numberOptions As Integer = System.Enum.GetValues(GetType(Enums.PresentationStyle)).Length
            styleNr = (styleNr + 1) Mod numberOptions
            _darstellung = CType(styleNr, Enums.PresentationStyle)
            Return True
        End Function

        Friend Property WinPercentage As Single
            Get
                Return _percentagesReady(0)
            End Get
            Set
                _percentagesReady(0) = Value
            End Set
        End Property

        Friend Property TiePercentage As Single
            Get
                Return _percentagesReady(1)
            End Get
            Set
                _percentagesReady(1) = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter is private, so outside code can store lost values but not read them back;
        ''' PrintMyResults reads them here.
        ''' </summary>
        Friend Property LostPercentage As Single
            Private Get
                Return _percentagesReady(2)
            End Get
            Set
                _percentagesReady(2) = Value
            End Set
        End Property

        Friend Property WinNumeric As ULong
            Get
                Return _winTieReady(0)
            End Get
            Set
                _winTieReady(0) = Value
            End Set
        End Property

        Friend Property TieNumeric As ULong
            Get
                Return _winTieReady(1)
            End Get
            Set
                _winTieReady(1) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same access split as LostPercentage: set from outside, read only inside.
        ''' </summary>
        Friend Property LostNumeric As ULong
            Private Get
                Return _winTieReady(2)
            End Get
            Set
                _winTieReady(2) = Value
            End Set
        End Property

        Friend ReadOnly Property WinLabel As Label
            Get
                Return _winLabel
            End Get
        End Property

        Friend ReadOnly Property TieLabel As Label
            Get
                Return _tieLabel
            End Get
        End Property

        Friend ReadOnly Property LostLabel As Label
            Get
                Return _lostLabel
            End Get
        End Property

        Friend Sub PrintMyResults()
            ' If the style matches neither case, all three labels keep their previous text.
            Select Case Darstellung
                Case Enums.PresentationStyle.Percent
                    ' "#0.00" always shows at least one integer digit and two decimals, so 45.5
                    ' becomes "45.50 %"; the decimal separator follows the current culture.
                    WinLabel.Text = My.Resources.Sprache.strWin & Format(WinPercentage, "#0.00") & " %"
                    TieLabel.Text = My.Resources.Sprache.strTie & Format(TiePercentage, "#0.00") & " %"
                    LostLabel.Text = My.Resources.Sprache.strLost & Format(LostPercentage, "#0.00") & " %"
                Case Enums.PresentationStyle.Absolute
                    ' Counts use the invariant culture, so the digits do not depend on the user's
                    ' locale.
                    WinLabel.Text = My.Resources.Sprache.strWin & Convert.ToString(WinNumeric, CultureInfo.InvariantCulture)
                    TieLabel.Text = My.Resources.Sprache.strTie & Convert.ToString(TieNumeric, CultureInfo.InvariantCulture)
                    LostLabel.Text = My.Resources.Sprache.strLost & Convert.ToString(LostNumeric, CultureInfo.InvariantCulture)
            End Select
        End Sub

        Friend Sub ResetResultLabels()
            For gtg As Integer = 0 To 9
                ' Zeroing the counts also makes a later IncDarstellung return False until new
                ' results are stored.
                WinNumeric = 0
                TieNumeric = 0
                LostNumeric = 0
                WinPercentage = 0.0
                TiePercentage = 0.0
                LostPercentage = 0.0
                WinLabel.Text = My.Resources.Sprache.strWin & My.Resources.Sprache.strna
                TieLabel.Text = My.Resources.Sprache.strTie & My.Resources.Sprache.strna
                LostLabel.Text = My.Resources.Sprache.strLost & My.Resources.Sprache.strna
            Next
        End Sub
    End Class
#End Region
End Namespace
