' Builds the card slots of the evaluator form in code: five bridge slots and twenty player slots,
' two for each of ten players, each a Common.CardPictureBox. Each slot starts face down with the
' back image, accepts drops, and fills one cell of a TableLayoutPanel, so the table decides where
' it sits and how big it is. Bridge slots fill TableLayoutPanelBridge and player slots fill
' TableLayoutPanelPlayers. All twenty-five slots share one set of drag, drop, mouse-move and hover
' handlers. Only their click handlers differ, so code that reacts to a slot can tell slots apart
' only by the sender and its Name.
Namespace Evaluator
Partial Class FormEvaluator
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Must run before any code that reads the _bridgeN or _oppPC fields, because these are
    ''' assigned here. Each call builds new boxes and adds them to the two tables, so the method is
    ''' meant to run once for each form.
    ''' </summary>
    Private Sub CreateCardPictureBoxes()
        '
        'BRIDGE
        '
        _bridge0 = New Common.CardPictureBox
        ' All five bridge boxes are constructed before any With block below, so every field is
        ' already set when its properties are set and its events are wired.
        _bridge1 = New Common.CardPictureBox
        _bridge2 = New Common.CardPictureBox
        _bridge3 = New Common.CardPictureBox
        _bridge4 = New Common.CardPictureBox
        ' Every bridge slot gets the same setup. Only Location, Name and the table column change,
        ' and the column matches the digit in the field name and in Name.
        With _bridge0
            ' Location and Size last only until the box is docked in the table. With
            ' DockStyle.Fill the table cell sets its final bounds. The x values step by about 97
            ' pixels, which matches a row of 87-pixel cards with gaps.
            .Location = New System.Drawing.Point(6, 14)
            .Size = New System.Drawing.Size(87, 126)
            ' Setting Parent to the group box is overridden a few lines later. In WinForms a
            ' control has a single parent, so adding it to TableLayoutPanelBridge.Controls removes
            ' it from GrpBridge.
            .Parent = GrpBridge
            ' Slots start showing the card back. The face image is set later by the handlers, not
            ' here.
            .Image = Global.Meltania.My.Resources.Resources.back
            ' Name is the only per-slot value the shared handlers can read from the sender. It
            ' follows the pattern Bridge plus the column index 0 to 4.
            .Name = "Bridge0"
            ' AllowDrop must be True, or WinForms raises neither DragEnter nor DragDrop on this
            ' box, and the drop handlers wired below would never run.
            .AllowDrop = True
            ' Fill stretches the box over its whole table cell, so card size follows the cell size
            ' when the form is resized.
            .Dock = DockStyle.Fill
        End With
        ' Column 0, row 0 of the bridge table. The five bridge slots sit in columns 0 to 4 of row
        ' 0, in the same order as their field numbers.
        TableLayoutPanelBridge.Controls.Add(_bridge0, 0, 0)
        ' Bridge slots are the only boxes here whose Click goes to BridgeCard_Click. Player slots
        ' use OpponentsCard_Click instead.
        AddHandler _bridge0.Click, AddressOf BridgeCard_Click
        ' The mouse-down, drag-enter, drop and mouse-move handlers named for opponent cards are
        ' also attached to the bridge slots. A change to any of them affects both tables.
        AddHandler _bridge0.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _bridge0.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _bridge0.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _bridge0.MouseMove, AddressOf OpponentCard_MouseMove
        ' Cards_MouseHover is shared by all twenty-five slots, bridge and player alike.
        AddHandler _bridge0.MouseHover, AddressOf Cards_MouseHover

        ' Same setup as Bridge0. Only the Location x, the Name and the column differ.
        With _bridge1
            .Location = New System.Drawing.Point(103, 14)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpBridge
            .Image = Global.Meltania.My.Resources.Resources.back
            .Name = "Bridge1"
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 1. The column index is also the digit in the Name "Bridge1".
        TableLayoutPanelBridge.Controls.Add(_bridge1, 1, 0)
        AddHandler _bridge1.Click, AddressOf BridgeCard_Click
        AddHandler _bridge1.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _bridge1.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _bridge1.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _bridge1.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _bridge1.MouseHover, AddressOf Cards_MouseHover

        With _bridge2
            .Location = New System.Drawing.Point(200, 14)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpBridge
            .Image = Global.Meltania.My.Resources.Resources.back
            .Name = "Bridge2"
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 2, the middle of the five bridge cells.
        TableLayoutPanelBridge.Controls.Add(_bridge2, 2, 0)
        AddHandler _bridge2.Click, AddressOf BridgeCard_Click
        AddHandler _bridge2.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _bridge2.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _bridge2.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _bridge2.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _bridge2.MouseHover, AddressOf Cards_MouseHover

        With _bridge3
            .Location = New System.Drawing.Point(297, 14)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpBridge
            .Image = Global.Meltania.My.Resources.Resources.back
            .Name = "Bridge3"
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 3. The handlers below are the same six as for the other bridge slots.
        TableLayoutPanelBridge.Controls.Add(_bridge3, 3, 0)
        AddHandler _bridge3.Click, AddressOf BridgeCard_Click
        AddHandler _bridge3.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _bridge3.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _bridge3.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _bridge3.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _bridge3.MouseHover, AddressOf Cards_MouseHover

        With _bridge4
            .Location = New System.Drawing.Point(394, 14)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpBridge
            .Image = Global.Meltania.My.Resources.Resources.back
            .Name = "Bridge4"
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 4 is the last bridge cell, so the bridge table needs at least five columns for
        ' these indexes.
        TableLayoutPanelBridge.Controls.Add(_bridge4, 4, 0)
        AddHandler _bridge4.Click, AddressOf BridgeCard_Click
        AddHandler _bridge4.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _bridge4.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _bridge4.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _bridge4.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _bridge4.MouseHover, AddressOf Cards_MouseHover

        '
        'PLAYERS
        '
        _opp01 = New Common.CardPictureBox
        ' Field names follow _opp, then the player index 0 to 9, then the card number 1 or 2. All
        ' twenty player boxes are constructed here, before any of them is set up.
        _opp02 = New Common.CardPictureBox
        _opp11 = New Common.CardPictureBox
        _opp12 = New Common.CardPictureBox
        _opp21 = New Common.CardPictureBox
        _opp22 = New Common.CardPictureBox
        _opp31 = New Common.CardPictureBox
        _opp32 = New Common.CardPictureBox
        _opp41 = New Common.CardPictureBox
        _opp42 = New Common.CardPictureBox
        _opp51 = New Common.CardPictureBox
        _opp52 = New Common.CardPictureBox
        _opp61 = New Common.CardPictureBox
        _opp62 = New Common.CardPictureBox
        _opp71 = New Common.CardPictureBox
        _opp72 = New Common.CardPictureBox
        _opp81 = New Common.CardPictureBox
        _opp82 = New Common.CardPictureBox
        _opp91 = New Common.CardPictureBox
        _opp92 = New Common.CardPictureBox
        ' Player slots repeat the bridge setup with three differences: the parent group is
        ' GrpPlayersCards, the table is TableLayoutPanelPlayers, and the click handler is
        ' OpponentsCard_Click.
        With _opp01
            ' The y value 19 is used for players 0 to 4 and 210 for players 5 to 9, matching the
            ' two occupied table rows. Like the bridge slots, these values give way to the table
            ' cell once the box is docked.
            .Location = New System.Drawing.Point(6, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            ' Name follows Opp, then the player index, an underscore and the card number, so
            ' Opp0_1 is player 0, card 1. The shared handlers can split this to find the player
            ' and card from the sender.
            .Name = "Opp0_1"
            ' The lower-case global here names the same resource as the Global used for the bridge
            ' slots, because Visual Basic keywords are not case sensitive.
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player p from 0 to 4 goes in row 0, with its first card in column 3p and its second in
        ' column 3p+1. Player 0 therefore uses columns 0 and 1.
        TableLayoutPanelPlayers.Controls.Add(_opp01, 0, 0)
        ' OpponentsCard_Click is wired to all twenty player slots, and only to them.
        AddHandler _opp01.Click, AddressOf OpponentsCard_Click
        AddHandler _opp01.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp01.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp01.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp01.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp01.MouseHover, AddressOf Cards_MouseHover
        ' Second card of player 0. Only the Location, the Name and the column differ from the
        ' first card.
        With _opp02
            .Location = New System.Drawing.Point(99, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp0_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 1 = 3*0+1. Column 2 stays empty and separates player 0 from player 1.
        TableLayoutPanelPlayers.Controls.Add(_opp02, 1, 0)
        AddHandler _opp02.Click, AddressOf OpponentsCard_Click
        AddHandler _opp02.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp02.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp02.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp02.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp02.MouseHover, AddressOf Cards_MouseHover


        ' Player 1, first card. The Location x of 197 matches the gap left by the empty column 2.
        With _opp11
            .Location = New System.Drawing.Point(197, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp1_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 3 = 3*1 for player 1's first card. Columns 2, 5, 8 and 11 never receive a box in
        ' this method, so they work as spacers between players.
        TableLayoutPanelPlayers.Controls.Add(_opp11, 3, 0)
        AddHandler _opp11.Click, AddressOf OpponentsCard_Click
        AddHandler _opp11.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp11.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp11.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp11.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp11.MouseHover, AddressOf Cards_MouseHover

        With _opp12
            .Location = New System.Drawing.Point(290, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp1_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 4 = 3*1+1 for player 1's second card.
        TableLayoutPanelPlayers.Controls.Add(_opp12, 4, 0)
        AddHandler _opp12.Click, AddressOf OpponentsCard_Click
        AddHandler _opp12.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp12.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp12.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp12.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp12.MouseHover, AddressOf Cards_MouseHover


        With _opp21
            .Location = New System.Drawing.Point(388, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp2_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 2 starts at column 6 = 3*2, after the empty column 5.
        TableLayoutPanelPlayers.Controls.Add(_opp21, 6, 0)
        AddHandler _opp21.Click, AddressOf OpponentsCard_Click
        AddHandler _opp21.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp21.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp21.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp21.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp21.MouseHover, AddressOf Cards_MouseHover

        With _opp22
            .Location = New System.Drawing.Point(481, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp2_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 7 = 3*2+1 for player 2's second card.
        TableLayoutPanelPlayers.Controls.Add(_opp22, 7, 0)
        AddHandler _opp22.Click, AddressOf OpponentsCard_Click
        AddHandler _opp22.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp22.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp22.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp22.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp22.MouseHover, AddressOf Cards_MouseHover


        With _opp31
            .Location = New System.Drawing.Point(579, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp3_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Worked case for player 3: first card in column 3*3 = 9, second card (below) in column
        ' 10.
        TableLayoutPanelPlayers.Controls.Add(_opp31, 9, 0)
        AddHandler _opp31.Click, AddressOf OpponentsCard_Click
        AddHandler _opp31.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp31.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp31.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp31.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp31.MouseHover, AddressOf Cards_MouseHover


        With _opp32
            .Location = New System.Drawing.Point(672, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp3_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 10 = 3*3+1, next to _opp31 in column 9.
        TableLayoutPanelPlayers.Controls.Add(_opp32, 10, 0)
        AddHandler _opp32.Click, AddressOf OpponentsCard_Click
        AddHandler _opp32.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp32.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp32.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp32.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp32.MouseHover, AddressOf Cards_MouseHover


        With _opp41
            .Location = New System.Drawing.Point(770, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp4_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 4 is the last player in row 0, in columns 12 and 13. The players table therefore
        ' needs at least fourteen columns.
        TableLayoutPanelPlayers.Controls.Add(_opp41, 12, 0)
        AddHandler _opp41.Click, AddressOf OpponentsCard_Click
        AddHandler _opp41.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp41.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp41.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp41.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp41.MouseHover, AddressOf Cards_MouseHover


        With _opp42
            .Location = New System.Drawing.Point(863, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp4_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 13 = 3*4+1, the rightmost cell used in either row.
        TableLayoutPanelPlayers.Controls.Add(_opp42, 13, 0)
        AddHandler _opp42.Click, AddressOf OpponentsCard_Click
        AddHandler _opp42.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp42.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp42.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp42.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp42.MouseHover, AddressOf Cards_MouseHover


        ' From player 5 on, slots go in the second occupied row. The y value 210 mirrors the row
        ' change in the table.
        With _opp51
            .Location = New System.Drawing.Point(6, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp5_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Row 2, not row 1. Row 1 of the players table gets no boxes here and separates the two
        ' groups of five players. For player p from 5 to 9, the columns are 3(p-5) and 3(p-5)+1.
        TableLayoutPanelPlayers.Controls.Add(_opp51, 0, 2)
        AddHandler _opp51.Click, AddressOf OpponentsCard_Click
        AddHandler _opp51.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp51.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp51.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp51.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp51.MouseHover, AddressOf Cards_MouseHover


        With _opp52
            .Location = New System.Drawing.Point(99, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp5_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 5, second card: column 3*(5-5)+1 = 1, row 2.
        TableLayoutPanelPlayers.Controls.Add(_opp52, 1, 2)
        AddHandler _opp52.Click, AddressOf OpponentsCard_Click
        AddHandler _opp52.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp52.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp52.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp52.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp52.MouseHover, AddressOf Cards_MouseHover


        With _opp61
            .Location = New System.Drawing.Point(197, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp6_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 6, first card: column 3*(6-5) = 3, row 2, directly below player 1's first card.
        TableLayoutPanelPlayers.Controls.Add(_opp61, 3, 2)
        AddHandler _opp61.Click, AddressOf OpponentsCard_Click
        AddHandler _opp61.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp61.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp61.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp61.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp61.MouseHover, AddressOf Cards_MouseHover


        With _opp62
            .Location = New System.Drawing.Point(290, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp6_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 4, row 2, below player 1's second card.
        TableLayoutPanelPlayers.Controls.Add(_opp62, 4, 2)
        AddHandler _opp62.Click, AddressOf OpponentsCard_Click
        AddHandler _opp62.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp62.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp62.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp62.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp62.MouseHover, AddressOf Cards_MouseHover


        With _opp71
            .Location = New System.Drawing.Point(388, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp7_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 7, first card: column 3*(7-5) = 6, row 2.
        TableLayoutPanelPlayers.Controls.Add(_opp71, 6, 2)
        AddHandler _opp71.Click, AddressOf OpponentsCard_Click
        AddHandler _opp71.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp71.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp71.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp71.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp71.MouseHover, AddressOf Cards_MouseHover


        With _opp72
            .Location = New System.Drawing.Point(481, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp7_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 7, row 2, below player 2's second card.
        TableLayoutPanelPlayers.Controls.Add(_opp72, 7, 2)
        AddHandler _opp72.Click, AddressOf OpponentsCard_Click
        AddHandler _opp72.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp72.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp72.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp72.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp72.MouseHover, AddressOf Cards_MouseHover


        With _opp81
            .Location = New System.Drawing.Point(579, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp8_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 8 uses columns 9 and 10 of row 2, below player 3.
        TableLayoutPanelPlayers.Controls.Add(_opp81, 9, 2)
        AddHandler _opp81.Click, AddressOf OpponentsCard_Click
        AddHandler _opp81.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp81.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp81.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp81.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp81.MouseHover, AddressOf Cards_MouseHover


        With _opp82
            .Location = New System.Drawing.Point(672, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp8_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Column 10 = 3*(8-5)+1, row 2.
        TableLayoutPanelPlayers.Controls.Add(_opp82, 10, 2)
        AddHandler _opp82.Click, AddressOf OpponentsCard_Click
        AddHandler _opp82.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp82.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp82.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp82.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp82.MouseHover, AddressOf Cards_MouseHover


        With _opp91
            .Location = New System.Drawing.Point(770, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp9_1"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Player 9 uses columns 12 and 13 of row 2, below player 4. This is the last pair.
        TableLayoutPanelPlayers.Controls.Add(_opp91, 12, 2)
        AddHandler _opp91.Click, AddressOf OpponentsCard_Click
        AddHandler _opp91.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp91.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp91.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp91.MouseMove, AddressOf OpponentCard_MouseMove
        AddHandler _opp91.MouseHover, AddressOf Cards_MouseHover


        With _opp92
            .Location = New System.Drawing.Point(863, 210)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = GrpPlayersCards
            .Name = "Opp9_2"
            .Image = global.Meltania.My.Resources.Resources.back
            .AllowDrop = True
            .Dock = DockStyle.Fill
        End With
        ' Last cell placed: column 13, row 2. At this point the players table holds twenty boxes,
        ' two in each of the ten player blocks.
        TableLayoutPanelPlayers.Controls.Add(_opp92, 13, 2)
        AddHandler _opp92.Click, AddressOf OpponentsCard_Click
        AddHandler _opp92.MouseDown, AddressOf OpponentCard_MouseDown
        AddHandler _opp92.DragEnter, AddressOf OpponentCard_DragEnter
        AddHandler _opp92.DragDrop, AddressOf OpponentCard_DragDrop
        AddHandler _opp92.MouseMove, AddressOf OpponentCard_MouseMove
        ' This is the last handler wired here. After this line every slot in both tables has its
        ' click, drag, drop, mouse-move and hover handlers attached.
        AddHandler _opp92.MouseHover, AddressOf Cards_MouseHover


    End Sub
End Class
End Namespace
