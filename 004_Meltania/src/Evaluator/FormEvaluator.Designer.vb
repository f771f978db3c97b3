Namespace Evaluator
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEvaluator
    Inherits System.Windows.Forms.Form
    Implements ICalculation

    Private components As System.ComponentModel.IContainer

    'Do not delete the following lines which are required by Windows Forms Designer.

    Private _bridge0 As Meltania.Common.CardPictureBox
    Private _bridge1 As Meltania.Common.CardPictureBox
    Private _bridge2 As Meltania.Common.CardPictureBox
    Private _bridge3 As Meltania.Common.CardPictureBox
    Private _bridge4 As Meltania.Common.CardPictureBox
    Private _opp01 As Meltania.Common.CardPictureBox
    Private _opp02 As Meltania.Common.CardPictureBox
    Private _opp11 As Meltania.Common.CardPictureBox
    Private _opp12 As Meltania.Common.CardPictureBox
    Private _opp21 As Meltania.Common.CardPictureBox
    Private _opp22 As Meltania.Common.CardPictureBox
    Private _opp31 As Meltania.Common.CardPictureBox
    Private _opp32 As Meltania.Common.CardPictureBox
    Private _opp41 As Meltania.Common.CardPictureBox
    Private _opp42 As Meltania.Common.CardPictureBox
    Private _opp51 As Meltania.Common.CardPictureBox
    Private _opp52 As Meltania.Common.CardPictureBox
    Private _opp61 As Meltania.Common.CardPictureBox
    Private _opp62 As Meltania.Common.CardPictureBox
    Private _opp71 As Meltania.Common.CardPictureBox
    Private _opp72 As Meltania.Common.CardPictureBox
    Private _opp81 As Meltania.Common.CardPictureBox
    Private _opp82 As Meltania.Common.CardPictureBox
    Private _opp91 As Meltania.Common.CardPictureBox
    Private _opp92 As Meltania.Common.CardPictureBox
    Private _nrPlayers As Integer
    Private _evalWantsToQuit As Boolean
    Private _cardDeck As Meltania.Common.CardDeck
    Private ReadOnly _bridge As EvalBridge
    Private _calculationManager As CalculationManager
    Private _dragDropCard As Meltania.Common.CardPictureBox
    Private _mouseIsDown As Boolean
    Private _xmlParseErrorOccured As Boolean
    Private _formDeadCards As FormDeadCards
    Private Const XmlFileName As String = "showdowns.xml"
    Private Const XsdFileName As String = "showdowns.xsd"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
