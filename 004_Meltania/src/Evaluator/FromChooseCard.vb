' Shows a modal card picker in which the user clicks one of four suit boxes and one of thirteen
' rank boxes, or a card-back box, and previews the pick in a CardPictureBox created at run time.
' Suit and rank may be clicked in either order: each click records its half in _faceselected or
' _numberselected, and once both are positive a Card is built from the index (suit - 1) * 13 +
' rank - 2. A card the deck reports as InUse is shown grayed and BtnSelect is disabled. BtnSelect
' closes the form with DialogResult OK, and callers then read the choice through GetCard.
Imports Meltania.Common

Namespace Evaluator
Friend Class FromChooseCard

    ''' <summary>
    ''' Suit of the current pick: 1 heart, 2 diamond, 3 spade, 4 club; 0 after the form is shown and
    ''' -1 after the back box is clicked.
    ''' </summary>
    Private _faceselected As Integer
    ''' <summary>
    ''' Rank as clicked, 2 to 14, where 11 to 14 show jack, queen, king and ace; 0 or -1 under the
    ''' same rules as the suit.
    ''' </summary>
    Private _numberselected As Integer
    ''' <summary>
    ''' Card(-1) until both halves are picked, and again after the back box is clicked.
    ''' </summary>
    Private _cardselected As Card
    ''' <summary>
    ''' Consulted only to ask whether a picked card is already InUse.
    ''' </summary>
    Private ReadOnly _deck As CardDeck
    Private ReadOnly _resultcardbox As CardPictureBox

    ''' <summary>
    ''' The preview box is built here rather than by the designer. Select starts disabled, and the
    ''' initial Card(-1) is what GetCard returns if no other pick is made.
    ''' </summary>
    Friend Sub New(ByVal inDeck As CardDeck, inHeadLine As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _resultcardbox = New CardPictureBox()
        With _resultcardbox
            .Location = New System.Drawing.Point(11, 19)
            .Size = New System.Drawing.Size(87, 126)
            .Parent = Me.GrpResultcard
            .BackColor = System.Drawing.Color.Gray
            .Name = "pctResultcard"
            ' Docking to Fill makes the box take the whole client area of GrpResultcard, so the
            ' Location and Size set above are overridden by layout.
            .Dock = DockStyle.Fill
            .BackColor = SystemColors.Control
        End With

        _deck = inDeck
        BtnSelect.Enabled = False
        _cardselected = New Card(-1)
        Me.Text = inHeadLine
    End Sub

    ''' <summary>
    ''' Returns the field as it stands, so it holds the last computed pick whatever way the dialog
    ''' was closed.
    ''' </summary>
    Friend ReadOnly Property GetCard As Card
        Get
            Return _cardselected
        End Get
    End Property

    ''' <summary>
    ''' Redraws the rank row in the chosen suit: box n gets index (suit - 1) * 13 + n - 2, so for
    ''' diamond (2) the row holds indices 13 to 25. If a rank was chosen earlier, the pick is
    ''' recomputed, so changing suit keeps the rank.
    ''' </summary>
    Private Sub SuitClicked()
        Pct02.Image = New Card(((_faceselected - 1) * 13)).Image
        Pct03.Image = New Card(((_faceselected - 1) * 13) + 1).Image
        Pct04.Image = New Card(((_faceselected - 1) * 13) + 2).Image
        Pct05.Image = New Card(((_faceselected - 1) * 13) + 3).Image
        Pct06.Image = New Card(((_faceselected - 1) * 13) + 4).Image
        Pct07.Image = New Card(((_faceselected - 1) * 13) + 5).Image
        Pct08.Image = New Card(((_faceselected - 1) * 13) + 6).Image
        Pct09.Image = New Card(((_faceselected - 1) * 13) + 7).Image
        Pct10.Image = New Card(((_faceselected - 1) * 13) + 8).Image
        Pct11.Image = New Card(((_faceselected - 1) * 13) + 9).Image
        Pct12.Image = New Card(((_faceselected - 1) * 13) + 10).Image
        Pct13.Image = New Card(((_faceselected - 1) * 13) + 11).Image
        Pct14.Image = New Card(((_faceselected - 1) * 13) + 12).Image

        If _numberselected > 0 Then
            ' Example: spade (3) with jack (11) gives 2 * 13 + 11 - 2 = 35.
            _cardselected = New Card((_faceselected - 1) * 13 + _numberselected - 2)
            If Not _deck.GetCard(_cardselected(True)).InUse Then
                _resultcardbox.Image = _cardselected.Image
                BtnSelect.Enabled = True
            Else
                ' A card already in use is shown grayed and marked, and select is disabled so OK
                ' cannot be pressed for it.
                _resultcardbox.SetGrayImage(_cardselected.Image)
                _resultcardbox.SchreibeAlreadyInUse()
                BtnSelect.Enabled = False
            End If
            ' The name is shown for both free and used cards.
            LblCardName.Text = _cardselected.Name
        End If
    End Sub


    ''' <summary>
    ''' Same computation as in SuitClicked, but with the rank passed in. While no suit is chosen (0,
    ''' or -1 after back), nothing happens here, and the rank stored by the caller is applied by the
    ''' next suit click.
    ''' </summary>
    Private Sub FaceClicked(ByVal inFaceNumber As Integer)
        If _faceselected > 0 Then
            _cardselected = New Card((_faceselected - 1) * 13 + inFaceNumber - 2)
            If Not _deck.GetCard(_cardselected(True)).InUse Then
                _resultcardbox.Image = _cardselected.Image
                BtnSelect.Enabled = True
            Else
                _resultcardbox.SetGrayImage(_cardselected.Image)
                _resultcardbox.SchreibeAlreadyInUse()
                BtnSelect.Enabled = False
            End If
            LblCardName.Text = _cardselected.Name
        End If
    End Sub


    ''' <summary>
    ''' Clears every suit border before raising the clicked one, so only one suit is highlighted.
    ''' The suit is stored before SuitClicked reads it.
    ''' </summary>
    Private Sub PctHerz_Click(sender As Object, e As System.EventArgs) Handles PctHeart.Click
        MakeAllSuitesBorderStylesNone()
        PctHeart.BorderStyle = BorderStyle.Fixed3D
        _faceselected = 1
        Call SuitClicked()
    End Sub

    ''' <summary>
    ''' Diamond is suit 2, covering indices 13 to 25.
    ''' </summary>
    Private Sub PctKaro_Click(sender As Object, e As System.EventArgs) Handles PctDiamond.Click
        MakeAllSuitesBorderStylesNone()
        PctDiamond.BorderStyle = BorderStyle.Fixed3D
        _faceselected = 2
        Call SuitClicked()
    End Sub


    ''' <summary>
    ''' Spade is suit 3, covering indices 26 to 38.
    ''' </summary>
    Private Sub PctPik_Click(sender As Object, e As System.EventArgs) Handles PctSpade.Click
        MakeAllSuitesBorderStylesNone()
        PctSpade.BorderStyle = BorderStyle.Fixed3D
        _faceselected = 3
        Call SuitClicked()
    End Sub

    ''' <summary>
    ''' Club is suit 4, covering indices 39 to 51.
    ''' </summary>
    Private Sub PctKreuz_Click(sender As Object, e As System.EventArgs) Handles PctClub.Click
        MakeAllSuitesBorderStylesNone()
        PctClub.BorderStyle = BorderStyle.Fixed3D
        _faceselected = 4
        Call SuitClicked()
    End Sub

    ''' <summary>
    ''' Resets both halves to -1 and the pick to Card(-1), restores the suit-less rank images, and
    ''' enables select so the back itself can be confirmed; GetCard then returns Card(-1).
    ''' </summary>
    Private Sub Pct_back_Click(sender As Object, e As System.EventArgs) Handles PctBack.Click
        _faceselected = -1
        _numberselected = -1
        _cardselected = New Card(-1)
        ' The face reset also clears PctBack, which is why its raised border is set further down.
        Call MakeAllFaceBorderStylesNone()
        MakeAllSuitesBorderStylesNone()

        Pct02.Image = My.Resources._2
        Pct03.Image = My.Resources._3
        Pct04.Image = My.Resources._4
        Pct05.Image = My.Resources._5
        Pct06.Image = My.Resources._6
        Pct07.Image = My.Resources._7
        Pct08.Image = My.Resources._8
        Pct09.Image = My.Resources._9
        Pct10.Image = My.Resources._10
        Pct11.Image = My.Resources.jack
        Pct12.Image = My.Resources.queen
        Pct13.Image = My.Resources.king
        Pct14.Image = My.Resources.ace
        PctBack.BorderStyle = BorderStyle.Fixed3D

        _resultcardbox.Image = My.Resources.back

        BtnSelect.Enabled = True
        LblCardName.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Runs each time the form is shown. It resets both halves to 0 and shows the prompt image;
    ''' _cardselected and BtnSelect keep whatever values they had.
    ''' </summary>
    Private Sub ChooseCard_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        MakeAllSuitesBorderStylesNone()
        MakeAllFaceBorderStylesNone()
        _faceselected = 0
        _numberselected = 0
        _resultcardbox.Image = My.Resources.Sprache.ChooseCard
        GrpResultcard.Focus()
    End Sub

    ''' <summary>
    ''' Sets OK before closing so the caller of ShowDialog can tell a confirmed pick from a closed
    ''' window.
    ''' </summary>
    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The rank is stored before FaceClicked so a later suit click can still complete the pick. The
    ''' raised border is applied after the reset, which also removes the back box highlight.
    ''' </summary>
    Private Sub Pct_02_Click(sender As Object, e As System.EventArgs) Handles Pct02.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 2
        Call FaceClicked(2)
        Pct02.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_03_Click(sender As Object, e As System.EventArgs) Handles Pct03.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 3
        Call FaceClicked(3)
        Pct03.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_04_Click(sender As Object, e As System.EventArgs) Handles Pct04.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 4
        Call FaceClicked(4)
        Pct04.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_05_Click(sender As Object, e As System.EventArgs) Handles Pct05.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 5
        Call FaceClicked(5)
        Pct05.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_06_Click(sender As Object, e As System.EventArgs) Handles Pct06.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 6
        Call FaceClicked(6)
        Pct06.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_07_Click(sender As Object, e As System.EventArgs) Handles Pct07.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 7
        Call FaceClicked(7)
        Pct07.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_08_Click(sender As Object, e As System.EventArgs) Handles Pct08.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 8
        Call FaceClicked(8)
        Pct08.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_09_Click(sender As Object, e As System.EventArgs) Handles Pct09.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 9
        Call FaceClicked(9)
        Pct09.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_10_Click(sender As Object, e As System.EventArgs) Handles Pct10.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 10
        Call FaceClicked(10)
        Pct10.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_11_Click(sender As Object, e As System.EventArgs) Handles Pct11.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 11
        Call FaceClicked(11)
        Pct11.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_12_Click(sender As Object, e As System.EventArgs) Handles Pct12.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 12
        Call FaceClicked(12)
        Pct12.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_13_Click(sender As Object, e As System.EventArgs) Handles Pct13.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 13
        Call FaceClicked(13)
        Pct13.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pct_14_Click(sender As Object, e As System.EventArgs) Handles Pct14.Click
        Call MakeAllFaceBorderStylesNone()
        _numberselected = 14
        Call FaceClicked(14)
        Pct14.BorderStyle = BorderStyle.Fixed3D
    End Sub

    ''' <summary>
    ''' Includes PctBack, so choosing any rank deselects the back box.
    ''' </summary>
    Private Sub MakeAllFaceBorderStylesNone()
        Pct02.BorderStyle = BorderStyle.None
        Pct03.BorderStyle = BorderStyle.None
        Pct04.BorderStyle = BorderStyle.None
        Pct05.BorderStyle = BorderStyle.None
        Pct06.BorderStyle = BorderStyle.None
        Pct07.BorderStyle = BorderStyle.None
        Pct08.BorderStyle = BorderStyle.None
        Pct09.BorderStyle = BorderStyle.None
        Pct10.BorderStyle = BorderStyle.None
        Pct11.BorderStyle = BorderStyle.None
        Pct12.BorderStyle = BorderStyle.None
        Pct13.BorderStyle = BorderStyle.None
        Pct14.BorderStyle = BorderStyle.None
        PctBack.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' PctBack is not part of this reset, so a suit click leaves its border unchanged.
    ''' </summary>
    Private Sub MakeAllSuitesBorderStylesNone()
        PctHeart.BorderStyle = BorderStyle.None
        PctDiamond.BorderStyle = BorderStyle.None
        PctSpade.BorderStyle = BorderStyle.None
        PctClub.BorderStyle = BorderStyle.None
    End Sub

End Class
End Namespace
