' Shows a statistics window for a ten-seat table with four views: pie charts of
' fold/call/check/raise shares and of how far completed hands got, pocket-luck sliders, and a
' per-seat stack history line chart. Callers feed it through the IFormStats members.
' AddStackHistoryPoints appends points to per-seat lists, and IncrementHandCorrStage counts hands
' into a Statistics object. The charts are rebuilt when the form is shown or when a combo box or
' player check box changes. The stack chart keeps one hidden dummy curve, so a curve count of one
' means no seat is plotted, and FillChart and EmtpyChart switch the axes on that test. Every seat
' loop runs 0 to 9, so the player list needs at least ten entries.
Imports Meltania.Gameplay.Players
Imports Meltania.Enums
Namespace Gameplay.Forms
Friend Class FormStats
    Inherits Form
    Implements IFormStats
    ReadOnly _players As List(Of TablePlayer)
    ''' <summary>
    ''' Holds the LineItem currently plotted for each seat, so unchecking a box removes exactly the
    ''' object that was added. A seat's slot is replaced each time its box is checked.
    ''' </summary>
    ReadOnly _stackCurve As ZedGraph.LineItem() = New ZedGraph.LineItem(9) {} '.. The linegrafics to show the stack history
    ''' <summary>
    ''' Hand counts per stage and table size, filled by IncrementHandCorrStage and read by
    ''' UpdateHandStructure.
    ''' </summary>
    ReadOnly _gameStats As New Statistics() 'Hand - end stage statistics
    ''' <summary>
    ''' Read only in FormStats_Shown, so it must be set before the form is shown to affect seats 1
    ''' to 9.
    ''' </summary>
    Private _cheatShowLuck As Boolean
    Friend Sub New(inPlayers As List(Of TablePlayer))
        InitializeComponent()
        ' Only the list reference is kept; names are read again on every Shown, so renamed players
        ' appear in the combo boxes and labels.
        _players = inPlayers '.. Initialization simple players
        ' Each seat gets an empty list here, so AddStackHistoryPoints and the Count checks never
        ' meet Nothing. The _stackHistory field is initialized before this body runs even though
        ' it is declared below.
        For i As Integer = 0 To 9
            _stackHistory(i) = New ZedGraph.PointPairList
        Next
        ' Inserting at 0 puts "all stages" ahead of the designer's stage items, so a stage index k
        ' above 0 maps to matrix row k-1 in UpdateMovesPercentages.
        CmbWhichStage.Items.Insert(0, My.Resources.Sprache.strallstages)
        ' Player combo index 0 means all seats, and index i+1 means seat i.
        CmbWhichPlayer.Items.Add(My.Resources.Sprache.strAllPlayers)
        For i As Integer = 0 To 9
            CmbWhichPlayer.Items.Add(_players(i).NameofPlayer)
        Next
        For i As Integer = 2 To 10
            CmbHowManyPlayers.Items.Insert(i - 2, Convert.ToString(i, Globalization.CultureInfo.InvariantCulture) & " " & My.Resources.Sprache.strPlayerOnTable)
        Next
        ' The nine sizes were inserted at indices 0 to 8; this insert shifts them so that index k
        ' means k+1 players, e.g. index 4 is the five-player entry. The index is passed straight
        ' to GetHandCorrStage.
        CmbHowManyPlayers.Items.Insert(0, My.Resources.Sprache.strAllPlayerNrs)

        '.. Init Stack history chart
        InitStackHistoryChart()
    End Sub
    ''' <summary>
    ''' One point list per seat, with the hand number as X and the stack as Y.
    ''' </summary>
    ReadOnly _stackHistory(9) As ZedGraph.PointPairList
    Private Sub InitStackHistoryChart()
        Dim myPane As ZedGraph.GraphPane = ChartStackHistory.GraphPane
        myPane.Title.Text = My.Resources.Sprache.strStackHistory
        Dim xValueDummy As Double() = New [Double]() {-1}
        Dim yValueDummy As Double() = New [Double]() {-1}
        ' The dummy curve is a single white point at (-1,-1) with no symbol, below the Y minimum
        ' of 0 set next. It stays as the first curve for good, which is why a CurveList count of 1
        ' means that no seat is plotted.
        myPane.AddCurve(Nothing, xValueDummy, yValueDummy, Color.White, ZedGraph.SymbolType.None)
        myPane.YAxis.Scale.Min = 0
        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.XAxis.MinorTic.Size = 0.0F
        myPane.XAxis.MajorTic.Size = 0.0F
        myPane.YAxis.MinorTic.Size = 0.0F
        myPane.YAxis.MajorTic.Size = 0.0F
        myPane.Chart.Fill = New ZedGraph.Fill(Color.White, Color.LightGray, 45.0F)
        myPane.XAxis.Scale.MinorStep = 1
        myPane.XAxis.Scale.MajorStep = 1
        ChartStackHistory.IsShowPointValues = True
    End Sub
    Private Sub AddStackHistoryPoints(inHand As Integer, inStack As Integer, inPlayerNr As Integer) Implements IFormStats.AddStackHistoryPoints
        ' inPlayerNr must be 0 to 9, otherwise the array index fails.
        _stackHistory(inPlayerNr).Add(Convert.ToDouble(inHand), Convert.ToDouble(inStack))
    End Sub
    Private Sub FormStats_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '... New Names if new tournament
        For i As Integer = 0 To 9
            CmbWhichPlayer.Items(i + 1) = _players(i).NameofPlayer
        Next
        '... Init Players moves chart
        Dim myPane As ZedGraph.GraphPane = ChartMoves.GraphPane
        myPane.Title.Text = My.Resources.Sprache.strMovesByPlayers
        myPane.Chart.Fill = New ZedGraph.Fill(Color.White, Color.LightGray, 45.0F)
        myPane.XAxis.IsVisible = False
        myPane.YAxis.IsVisible = False
        '... Update Moves box
        UpdateMovesPercentages()


        '... Init Hand stages chart
        Dim myPane2 As ZedGraph.GraphPane = ChartHandstages.GraphPane
        myPane2.Title.Text = My.Resources.Sprache.strHighestGS
        myPane2.Chart.Fill = New ZedGraph.Fill(Color.White, Color.LightGray, 45.0F)
        myPane2.XAxis.IsVisible = False
        myPane2.YAxis.IsVisible = False
        '... Update Hand Structure Info
        UpdateHandStructure()

        '... Init Poket Luck Tab
        For i As Integer = 0 To 9
            Dim grpControl As GroupBox = CType(Controls.Find("grpLuckPockets" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), GroupBox)
            grpControl.Text = _players(i).NameofPlayer & My.Resources.Sprache.strStatsHoleLuckPockets
        Next
        ' Seat 0's luck is always displayed. Nothing leaves the slider at a fixed default and the
        ' label unchanged. Otherwise the value is scaled by 100, e.g. 52.35 gives 5235, which must
        ' lie within the track bar's range or the assignment throws.
        If _players(0).PocketLuck Is Nothing Then
            TrkHoleLuck0.Value = 4977
        Else
            TrkHoleLuck0.Value = Convert.ToInt32(_players(0).PocketLuck * 100, Globalization.CultureInfo.InvariantCulture)
            LblPercentage0.Text = Format(_players(0).PocketLuck, "#0.00") & " %"
        End If
        For i As Integer = 1 To 9
            'Enable/Dsiable Tournament with limit tounament ...
            If _cheatShowLuck Then
                Dim trackControl As TrackBar = CType(Controls.Find("trkHoleLuck" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), TrackBar)
                Dim labelControl As Label = CType(Controls.Find("lblPercentage" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), Label)
                CType(Controls.Find("grpLuckPockets" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), GroupBox).Enabled = True
                If _players(i).PocketLuck Is Nothing Then
                    trackControl.Value = 4977
                Else
                    trackControl.Value = Convert.ToInt32(_players(i).PocketLuck * 100, Globalization.CultureInfo.InvariantCulture)
                    labelControl.Text = Format(_players(i).PocketLuck, "#0.00") & " %"
                End If
            Else
                Dim trackControl As TrackBar = CType(Controls.Find("trkHoleLuck" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), TrackBar)
                Dim labelControl As Label = CType(Controls.Find("lblPercentage" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), Label)
                CType(Controls.Find("grpLuckPockets" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), GroupBox).Enabled = False
                trackControl.Value = 4977
                labelControl.Text = My.Resources.Sprache.strna
            End If
        Next

        '.. Which user selected?
        For i As Integer = 0 To 9
            Dim NameControl As CheckBox = CType(Controls.Find("chkPlayer" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), CheckBox)
            NameControl.Text = _players(i).NameofPlayer
        Next

        '.. Stack History chart
        If _stackHistory(0).Count = 0 Or ChartStackHistory.GraphPane.CurveList.Count = 1 Then
            EmtpyChart()
        Else
            FillChart()
        End If
    End Sub
    Private Sub UpdateHandStructure()
        ' Setting SelectedIndex fires SelectedIndexChanged, whose handler calls this method again
        ' with a valid index. Returning here keeps the work from running twice.
        If CmbHowManyPlayers.SelectedIndex = -1 Then  '.. not default value possible set, that changes during design
            CmbHowManyPlayers.SelectedIndex = 0
            Return
        End If
        Dim overallHands As Integer = 0 '.. all nr hands complete
        Dim i As Integer
        For i = 0 To 3
            overallHands = overallHands + _gameStats.GetHandCorrStage(i, CmbHowManyPlayers.SelectedIndex)
        Next
        LblHandsCompleted.Text = Convert.ToString(overallHands, Globalization.CultureInfo.InvariantCulture)
        '.. Show result text
        Dim myPane2 As ZedGraph.GraphPane = ChartHandstages.GraphPane
        ' Old slices and the label are cleared before rebuilding, otherwise they would stack up on
        ' each selection change.
        myPane2.CurveList.Clear()
        myPane2.GraphObjList.Clear()
        ' Each space in the selected item becomes a line break, so the table-size text stacks
        ' inside the pane at 18% across and 40% down.
        Dim infoText As New ZedGraph.TextObj(Replace(CmbHowManyPlayers.SelectedItem.ToString, " ", Environment.NewLine), 0.18F, 0.4F, Global.ZedGraph.CoordType.PaneFraction)
        infoText.Location.AlignH = ZedGraph.AlignH.Center
        infoText.Location.AlignV = ZedGraph.AlignV.Bottom
        infoText.FontSpec.Border.IsVisible = True
        infoText.FontSpec.Fill = New ZedGraph.Fill(Color.White, Color.FromArgb(225, 120, 120), 45.0F)
        infoText.FontSpec.StringAlignment = StringAlignment.Center
        If overallHands > 0 Then myPane2.GraphObjList.Add(infoText)
        '.. Calc amount to each stage
        Dim percentage As Double
        For i = 0 To 3
            Dim lblpercentage As Label = CType(Controls.Find("lblPer" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), Label)
            If overallHands = 0 Then
                lblpercentage.Text = My.Resources.Sprache.strna
            Else
                ' VB's / on integers yields a Double, so there is no truncation: 30 of 120 hands
                ' gives 25.00 %.
                percentage = _gameStats.GetHandCorrStage(i, CmbHowManyPlayers.SelectedIndex) / overallHands * 100
                lblpercentage.Text = Format(percentage, "#0.00") & " %"
            End If
            ' Each stage gets a fixed colour and takes its slice caption from the matching form
            ' label. Stages with a zero share get no slice.
            Select Case i
                Case 0
                    If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.Navy, Color.White, 45.0F, 0, LblNoFlop.Text)
                Case 1
                    If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.Purple, Color.White, 45.0F, 0, LblFlop.Text)
                Case 2
                    If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.LimeGreen, Color.White, 45.0F, 0, LblTurn.Text)
                Case 3
                    If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.Red, Color.White, 45.0F, 0, LblRiver.Text)
            End Select
        Next
        ChartHandstages.Invalidate()
    End Sub
    Private Sub UpdateMovesPercentages()
        ' Same default-then-return pattern as UpdateHandStructure. The first pass may set the
        ' player combo and the next re-entered call the stage combo, before one final call draws
        ' the chart.
        If CmbWhichPlayer.SelectedIndex = -1 Then
            CmbWhichPlayer.SelectedIndex = 0
            Return
        End If
        If CmbWhichStage.SelectedIndex = -1 Then
            CmbWhichStage.SelectedIndex = 0
            Return
        End If

        '.. nr entries
        Dim index As Integer
        ' Bounds of 4 give a 5 by 5 array. As used below, rows 0 to 3 are stages and row 4 is all
        ' stages; columns 0 to 3 are fold/call/check/raise counts and column 4 is the total.
        Dim nrMovesMatrix(4, 4) As Integer 'rows: Hand stages, columns: moves
        '.. Which player ?
        If CmbWhichPlayer.SelectedIndex = 0 Then
            '.. All players
            For index = 0 To 9
                ' The matrix is threaded through each seat's GetNrMovesMatrix and replaced by what
                ' it returns.
                nrMovesMatrix = _players(index).GetNrMovesMatrix(-1, nrMovesMatrix)
            Next
        Else
            ' For a single seat no matrix is passed in; the combo index minus one gives the seat.
            nrMovesMatrix = _players(CmbWhichPlayer.SelectedIndex - 1).GetNrMovesMatrix(-1, Nothing)
        End If
        '.. calc for which stage
        Dim doneMoves As Integer
        Dim iStages As Integer
        ' Stage combo index 0 selects the all-stages row 4; index 2, for example, selects row 1.
        If CmbWhichStage.SelectedIndex = 0 Then
            iStages = 4
        Else
            iStages = CmbWhichStage.SelectedIndex - 1
        End If
        doneMoves = nrMovesMatrix(iStages, 4)
        LblDoneMoves.Text = Convert.ToString(doneMoves, Globalization.CultureInfo.InvariantCulture)
        '.. Show result text
        Dim myPane2 As ZedGraph.GraphPane = ChartMoves.GraphPane
        myPane2.CurveList.Clear()
        myPane2.GraphObjList.Clear()
        Dim infoText As New ZedGraph.TextObj(CmbWhichPlayer.SelectedItem.ToString & Environment.NewLine &
                                CmbWhichStage.SelectedItem.ToString, 0.18F, 0.4F, Global.ZedGraph.CoordType.PaneFraction)
        infoText.Location.AlignH = ZedGraph.AlignH.Right
        infoText.Location.AlignV = ZedGraph.AlignV.Top
        infoText.FontSpec.Border.IsVisible = True
        infoText.FontSpec.Fill = New ZedGraph.Fill(Color.White, Color.FromArgb(225, 120, 120), 45.0F)
        infoText.FontSpec.StringAlignment = StringAlignment.Center
        ' Not applies to the whole comparison, so the label is drawn only when moves exist.
        If Not doneMoves = 0 Then myPane2.GraphObjList.Add(infoText)
        '.. Calc amount to each stage
        For index = 0 To 3
            Dim lblpercentage As Label = CType(Controls.Find("lbl2Per" & Convert.ToString(index, Globalization.CultureInfo.InvariantCulture), True)(0), Label)
            If doneMoves = 0 Then
                lblpercentage.Text = My.Resources.Sprache.strna
            Else
                ' Worked example: 12 raises out of 48 moves gives 25.00 %.
                Dim percentage As Double = nrMovesMatrix(iStages, index) / doneMoves * 100
                lblpercentage.Text = Format(percentage, "#0.00") & " %"
                Select Case index
                    Case 0
                        If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.Navy, Color.White, 45.0F, 0, UCase(My.Resources.Sprache.strFold))
                    Case 1
                        If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.Purple, Color.White, 45.0F, 0, UCase(My.Resources.Sprache.strCall))
                    Case 2
                        If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.LimeGreen, Color.White, 45.0F, 0, UCase(My.Resources.Sprache.strCheck))
                    Case 3
                        If percentage > 0 Then myPane2.AddPieSlice(percentage, Color.Red, Color.White, 45.0F, 0, UCase(My.Resources.Sprache.strRaise3))
                End Select
            End If
        Next
        ChartMoves.Invalidate()
    End Sub
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Close()
    End Sub
    Private Sub ChkPlayers_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPlayer0.CheckedChanged, ChkPlayer1.CheckedChanged, ChkPlayer2.CheckedChanged,
        ChkPlayer3.CheckedChanged, ChkPlayer4.CheckedChanged, ChkPlayer5.CheckedChanged, ChkPlayer6.CheckedChanged, ChkPlayer7.CheckedChanged, ChkPlayer8.CheckedChanged,
        ChkPlayer9.CheckedChanged
        ' "ChkPlayer" is nine characters, so Substring(9, 1) is the seat digit: ChkPlayer7 gives
        ' 7. Only single-digit seats fit.
        Dim parseResult As Integer = Convert.ToInt32(CType(sender, Control).Name.Substring(9, 1), Globalization.CultureInfo.InvariantCulture)
        CheckChangedStackHistory(parseResult)
    End Sub
    Private Sub CheckChangedStackHistory(inWhichPlayerNr As Integer)
        ' A seat without history is ignored both ways: checking stores no curve and unchecking
        ' removes nothing.
        If _stackHistory(inWhichPlayerNr).Count = 0 Then Return
        Dim currentColor As Color
        Dim currentSymbol As ZedGraph.SymbolType
        ' Each seat has a fixed colour and symbol; any other number throws.
        Select Case inWhichPlayerNr
            Case 0
                currentColor = Color.Red
                currentSymbol = ZedGraph.SymbolType.Diamond
            Case 1
                currentColor = Color.Blue
                currentSymbol = ZedGraph.SymbolType.Star
            Case 2
                currentColor = Color.Green
                currentSymbol = ZedGraph.SymbolType.Circle
            Case 3
                currentColor = Color.Yellow
                currentSymbol = ZedGraph.SymbolType.Square
            Case 4
                currentColor = Color.Purple
                currentSymbol = ZedGraph.SymbolType.XCross
            Case 5
                currentColor = Color.Magenta
                currentSymbol = ZedGraph.SymbolType.Triangle
            Case 6
                currentColor = Color.LimeGreen
                currentSymbol = ZedGraph.SymbolType.Default
            Case 7
                currentColor = Color.DarkOrange
                currentSymbol = ZedGraph.SymbolType.Plus
            Case 8
                currentColor = Color.Black
                currentSymbol = ZedGraph.SymbolType.TriangleDown
            Case 9
                currentColor = Color.Brown
                currentSymbol = ZedGraph.SymbolType.VDash
            Case Else
                Throw New Meltania.Exceptions.InternalErrorException(My.Resources.Sprache.errIntWrongPlayerSelected & " " & Convert.ToString(inWhichPlayerNr, Globalization.CultureInfo.InvariantCulture))
        End Select
        Dim myPane2 As ZedGraph.GraphPane = ChartStackHistory.GraphPane
        If CType(Controls.Find("chkPlayer" & Convert.ToString(inWhichPlayerNr, Globalization.CultureInfo.InvariantCulture), True)(0), CheckBox).Checked Then
            '.. Somthing has to be added
            If myPane2.CurveList.Count = 1 Then FillChart()
            ' A new LineItem is built on every check and stored, so the later uncheck removes this
            ' same object.
            _stackCurve(inWhichPlayerNr) = New ZedGraph.LineItem(_players(inWhichPlayerNr).NameofPlayer, _stackHistory(inWhichPlayerNr), currentColor, currentSymbol)
            myPane2.CurveList.Add(_stackCurve(inWhichPlayerNr))
        Else
            myPane2.CurveList.Remove(_stackCurve(inWhichPlayerNr))
            ' Once only the dummy curve is left, the axes are reset to the empty look.
            If myPane2.CurveList.Count = 1 Then EmtpyChart()
        End If
        ' AxisChange recalculates the scales for the new curve set before the repaint.
        ChartStackHistory.AxisChange()
        ChartStackHistory.Invalidate()
    End Sub
    Private Sub FillChart()
        ChartStackHistory.GraphPane.XAxis.Title.Text = My.Resources.Sprache.strAfterHand
        ChartStackHistory.GraphPane.YAxis.Title.Text = My.Resources.Sprache.strStack
        ChartStackHistory.GraphPane.XAxis.Scale.Min = 0
        ' The X range runs from 0 to seat 0's point count minus one, but at least to 1: 25 points
        ' give a maximum of 24, and 1 point gives 1.
        ChartStackHistory.GraphPane.XAxis.Scale.Max = Math.Max(_stackHistory(0).Count - 1, 1)
    End Sub
    Private Sub EmtpyChart()
        ChartStackHistory.GraphPane.XAxis.Title.Text = String.Empty
        ChartStackHistory.GraphPane.YAxis.Title.Text = String.Empty
        ChartStackHistory.GraphPane.XAxis.Scale.Min = 0
        ' Setting both bounds to 0 collapses the X axis while nothing is plotted.
        ChartStackHistory.GraphPane.XAxis.Scale.Max = 0
    End Sub

    Private Sub CmbHowManyPlayers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbHowManyPlayers.SelectedIndexChanged
        UpdateHandStructure()
    End Sub

    Private Sub CmbWhichPlayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbWhichPlayer.SelectedIndexChanged
        UpdateMovesPercentages()
    End Sub

    Private Sub CmbWhichStage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbWhichStage.SelectedIndexChanged
        UpdateMovesPercentages()
    End Sub

    Private Sub BtnCheckAll_Click(sender As Object, e As EventArgs) Handles BtnCheckAll.Click
        For i As Integer = 0 To 9
            Dim CheckControl As CheckBox = CType(Controls.Find("chkPlayer" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), CheckBox)
            ' Each change fires CheckedChanged, so curves are added one seat at a time through
            ' CheckChangedStackHistory.
            If CheckControl.Checked = False Then CheckControl.Checked = True
        Next
    End Sub
    Private Sub BtnUnCheckAll_Click(sender As Object, e As EventArgs) Handles BtnUnCheckAll.Click
        For i As Integer = 0 To 9
            Dim CheckControl As CheckBox = CType(Controls.Find("chkPlayer" & Convert.ToString(i, Globalization.CultureInfo.InvariantCulture), True)(0), CheckBox)
            ' The last removal leaves only the dummy curve, which switches the chart to empty.
            If CheckControl.Checked = True Then CheckControl.Checked = False
        Next
    End Sub
    '***************Implemenation*********************************
    Friend Sub IncrementHandCorrStage(inStage As StageOfHand, inStartedIntoHand As Integer) Implements IFormStats.IncrementHandCorrStage
        ' Counts accumulate here and appear on the next UpdateHandStructure, run on Shown or on a
        ' table-size change.
        _gameStats.IncrementHandCorrStage(inStage, inStartedIntoHand)
    End Sub
    Private Function ShowMeAsDialog() As DialogResult Implements IFormStats.ShowMeAsDialog
        ' Modal; it returns when the form closes through BtnOK or CloseMe.
        Return ShowDialog()
    End Function
    Private Sub IFormStats_CloseMe() Implements IFormStats.CloseMe
        Close()
    End Sub
    Private Sub IFormStats_ChangeLanguageStats() Implements IFormStats.ChangeLanguageStats
        '.. Changes Combobox string used after hand chosen
        CmbWhichStage.Items(0) = My.Resources.Sprache.strallstages
        CmbWhichPlayer.Items(0) = My.Resources.Sprache.strAllPlayers
        For i As Integer = 0 To 9
            CmbWhichPlayer.Items(i + 1) = _players(i).NameofPlayer
        Next
        For i As Integer = 2 To 10
            ' i players sits at index i-1, matching the order built in the constructor.
            CmbHowManyPlayers.Items(i - 1) = Convert.ToString(i, Globalization.CultureInfo.InvariantCulture) & " " & My.Resources.Sprache.strPlayerOnTable
        Next
        CmbHowManyPlayers.Items(0) = My.Resources.Sprache.strAllPlayerNrs
    End Sub
    Private WriteOnly Property CheatShowLuck() As Boolean Implements IFormStats.CheatShowLuck
        Set(ByVal Value As Boolean)
            ' Only stored; it takes effect on the next Shown.
            _cheatShowLuck = Value
        End Set
    End Property
End Class
End Namespace
