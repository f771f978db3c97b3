' Designer-generated partial class of a Windows form that declares its picture boxes, menu items
' and two background workers as WithEvents fields, so handlers elsewhere in the class can bind
' with Handles clauses. It also holds plain private fields for counts, flags, timing and the
' objects the form works with. Dispose releases the designer's component container before the base
' form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEvaluator
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call comes from the finalizer, so managed components are
        ' left alone; components stays Nothing if the designer added no container-held components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, even when components is Nothing, so the base form always releases
        ' its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The picture boxes are named by a number and a _1 or _2 suffix.
    ''' </summary>
    Friend WithEvents Opp0_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp1_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp1_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp4_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp4_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp5_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp5_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp2_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp2_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp6_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp6_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp7_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp0_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp7_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp8_1 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp8_2 As System.Windows.Forms.PictureBox
    Friend WithEvents Opp3_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PreflopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnFlopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PocketvsTwoOverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TenPocketsvsTwoOverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeadsUpFlushDrawVsHighPairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayersFlushDrawVsHighPairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunnerRunnerBiggestUnderdogInTexasHoldEmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeadsUpFlushVsSetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MethodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TwoPlusTwoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Raises DoWork on a thread-pool thread; ProgressChanged and RunWorkerCompleted return to the
    ''' UI thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level declares Private fields; each starts as Nothing, 0 or False.
    ''' </summary>
    Dim MyHugeArray As HugeArray
    Dim spieleranzahl As Integer
    Dim EvalPlayers() As EvalPlayer
    Dim Simulate As Boolean
    ''' <summary>
    ''' ULong cannot hold negative values.
    ''' </summary>
    Dim NeededPerms As ULong
    Dim TimeNeeded As Long

    Dim ChosenLanguage As String
    Dim WantsToQuit As Boolean

    Private MyCardDeck As CardDeck
    Private MyBridge As bridge

    'Declare a PictureBox that will be used to drag objects.
    Private DragDropCard As PictureBox

    'This flag is used to indicate if the mouse button is pressed.
    Private MouseIsDown As Boolean

    ''' <summary>
    ''' UInteger defaults to 0 until assigned.
    ''' </summary>
    Dim MyEvalID As UInteger
End Class
