''' <summary>
''' A card-picker dialog: the user clicks one of four suit images and one of thirteen rank images,
''' or the card back, and the form previews the result and lets the user confirm it with the select
''' button. Suit clicks store 1 to 4 in faceselected and rank clicks store 2 to 14 in
''' numberselected. Whichever click completes the pair computes the deck index in cardselected and
''' looks it up in the in-use flags taken from the deck in the constructor. A free card is shown
''' normally and unlocks the button; a card already in use goes through the grayscale path and locks
''' it. Shown resets the choice, and once the button closes the form with OK, GetCardNumber hands
''' back cardselected.
''' </summary>
Public Class ChooseCard

    ''' <summary>
    ''' Suit code: 1 Herz, 2 Karo, 3 Pik and 4 Kreuz, as set by the four suit handlers. It is 0
    ''' after Shown and -1 after the back is clicked, and any value below 1 stops rank clicks from
    ''' computing a card.
    ''' </summary>
    Dim faceselected As Integer
    ''' <summary>
    ''' Rank code from 2 to 14, with 11 to 14 set by the Jack, Queen, King and Ace images. It is 0
    ''' after Shown and -1 after the back is clicked, and any value below 1 stops suit clicks from
    ''' computing a card.
    ''' </summary>
    Dim numberselected As Integer
    ''' <summary>
    ''' Result that GetCardNumber hands out: 0 to 51 for a face card, -1 for the back, and -2 as set
    ''' by Shown before any choice. The select button is enabled only by the back click or by a
    ''' computed card whose in-use flag is False. An OK close therefore leaves either -1 or the
    ''' index of a card not in use.
    ''' </summary>
    Dim cardselected As Integer
    ''' <summary>
    ''' In-use flags from the deck, indexed by the same 0 to 51 card index; a True entry makes the
    ''' card unselectable here. The array must hold at least 52 entries, because Kreuz with Ace
    ''' reads index 51.
    ''' </summary>
    Dim SelectedCards() As Boolean
    ''' <summary>
    ''' Culture name from the constructor, passed on to SchreibeAlreadyInUseAufCard whenever a card
    ''' already in use is previewed.
    ''' </summary>
    Dim ChosenLanguageEval As String
    ''' <summary>
    ''' Builds the dialog for one language, one deck and one caption. Nothing is selected yet, so
    ''' the select button starts disabled until the back or a free card is clicked.
    ''' </summary>
    Public Sub New(ByVal InChosenLanguage As String, ByVal inDeck As CardDeck, ByVal InHeadLine As String)
        ' The UI culture is switched before InitializeComponent so that the localized form
        ' resources loaded there are read in the chosen language; switching it afterwards would
        ' leave the controls in the previous culture.
        My.Application.ChangeUICulture(InChosenLanguage)
        InitializeComponent()
        ' The flags are read once at construction, and every later availability check in this form
        ' goes through this field rather than back to the deck.
        SelectedCards = inDeck.getCardsAlreadyInUseStandard
        ChosenLanguageEval = InChosenLanguage
        'disable button
        btnSelect.Enabled = False
        ' The caption is assigned after InitializeComponent, because the designer code sets Text
        ' there and would otherwise replace it.
        Me.Text = InHeadLine
    End Sub


    ''' <summary>
    ''' Choosing the card back sets all three fields to -1, so GetCardNumber reports -1. Because
    ''' both codes are then below 1, a later suit click or rank click alone computes nothing until
    ''' its partner is clicked as well.
    ''' </summary>
    Private Sub pctBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctBack.Click
        'unset the values for card selection
        faceselected = -1
        numberselected = -1
        cardselected = -1

        'Visualisierung, dass die Rueckseite selektiert wurde
        pctBack.BorderStyle = BorderStyle.Fixed3D
        ' This clears every suit and rank border, unlike the suit and rank handlers, which clear
        ' only their own group. As a result, no part of an earlier face-card choice stays
        ' highlighted.
        pctHerz.BorderStyle = BorderStyle.None
        pctKaro.BorderStyle = BorderStyle.None
        pctPik.BorderStyle = BorderStyle.None
        pctKreuz.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None

        'Graphikkarte setzen
        pctResultcard.Image = My.Resources.back
        ' The back is accepted without any in-use check, so the button is enabled unconditionally
        ' and the card name label is emptied.
        btnSelect.Enabled = True
        lblCardName.Text = ""
    End Sub

    ''' <summary>
    ''' Herz sets suit code 1. Only the back and the four suit borders are touched; the highlighted
    ''' rank stays because it is still part of the selection.
    ''' </summary>
    Private Sub pctHerz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctHerz.Click
        'Herz wurde angeklickt

        faceselected = 1

        'Visualisierung, dass Herz selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pctHerz.BorderStyle = BorderStyle.Fixed3D
        pctKaro.BorderStyle = BorderStyle.None
        pctPik.BorderStyle = BorderStyle.None
        pctKreuz.BorderStyle = BorderStyle.None

        'Pruefen, ob ein Wert gewaehlt ist, falls ja dann Graphik anpassen
        If numberselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Herz with Queen gives (1 - 1) * 13 + 12 - 2 = 10. A False flag shows the
            ' image from CallByName for that index and unlocks the button.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                ' A card already in use is still previewed: its image goes through
                ' ConvertToGrayscale and the picture box is passed to SchreibeAlreadyInUseAufCard.
                ' The button is locked so that this index cannot be confirmed.
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            ' The name label is updated for free and in-use cards alike, using Module1.GetCardName
            ' with the same index.
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If
    End Sub

    ''' <summary>
    ''' Karo sets suit code 2, which shifts the index by 13 into the second block of the deck,
    ''' indices 13 to 25.
    ''' </summary>
    Private Sub pctKaro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctKaro.Click
        'Karo wurde angeklickt

        faceselected = 2

        'Visualisierung, dass Karo selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pctHerz.BorderStyle = BorderStyle.None
        pctKaro.BorderStyle = BorderStyle.Fixed3D
        pctPik.BorderStyle = BorderStyle.None
        pctKreuz.BorderStyle = BorderStyle.None

        'Pruefen, ob ein Wert gewaehlt ist, falls ja dann Graphik anpassen
        If numberselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Karo with 7 gives (2 - 1) * 13 + 7 - 2 = 18.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If
    End Sub

    ''' <summary>
    ''' Pik sets suit code 3, which covers indices 26 to 38. Its border lines run in a different
    ''' order than in the other suit handlers but reach the same state, with only Pik raised.
    ''' </summary>
    Private Sub pctPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctPik.Click
        'Pik wurde angeklickt

        faceselected = 3


        'Visualisierung, dass Pik selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pctKreuz.BorderStyle = BorderStyle.None
        pctKaro.BorderStyle = BorderStyle.None
        pctPik.BorderStyle = BorderStyle.Fixed3D
        pctHerz.BorderStyle = BorderStyle.None

        'Pruefen, ob ein Wert gewaehlt ist, falls ja dann Graphik anpassen
        If numberselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Pik with King gives (3 - 1) * 13 + 13 - 2 = 37.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If
    End Sub

    ''' <summary>
    ''' Kreuz sets suit code 4, which covers the last block of thirteen, indices 39 to 51.
    ''' </summary>
    Private Sub pctKreuz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctKreuz.Click

        'Kreuz wurde angeklickt

        faceselected = 4
        'Visualisierung, dass Kreuz selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pctKreuz.BorderStyle = BorderStyle.Fixed3D
        pctKaro.BorderStyle = BorderStyle.None
        pctPik.BorderStyle = BorderStyle.None
        pctHerz.BorderStyle = BorderStyle.None

        'Pruefen, ob ein Wert gewaehlt ist, falls ja dann Graphik anpassen
        If numberselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2

            ' Example: Kreuz with 2 gives 3 * 13 + 0 = 39, the smallest index in this suit. With
            ' Ace it gives 51, the last index the flags array must hold.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If
    End Sub

    ''' <summary>
    ''' Each rank handler stores its rank code, raises its own border and clears the back and the
    ''' other twelve ranks, leaving the suit borders alone. Then, only if a suit is already chosen,
    ''' it computes the card the same way the suit handlers do. Rank 2 gives the first index of
    ''' every suit block.
    ''' </summary>
    Private Sub pct_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_2.Click
        numberselected = 2


        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.Fixed3D
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None

        ' When faceselected is 0 or -1, nothing below runs, so the preview, the label,
        ' cardselected and the button keep whatever the last click left. After a back click, the
        ' button therefore stays enabled with cardselected still at -1.
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Herz with 2 gives (1 - 1) * 13 + 2 - 2 = 0, the first index of the flags
            ' array.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 3 takes the second position in each suit block.
    ''' </summary>
    Private Sub pct_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_3.Click


        numberselected = 3


        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.Fixed3D
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Karo with 3 gives 13 + 3 - 2 = 14.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If


    End Sub

    ''' <summary>
    ''' Rank 4 takes the third position in each suit block.
    ''' </summary>
    Private Sub pct_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_4.Click


        numberselected = 4

        'Visualisierung, dass 4 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.Fixed3D
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None

        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Pik with 4 gives 26 + 4 - 2 = 28.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 5 follows the same pattern, with only the stored code and the raised border differing.
    ''' </summary>
    Private Sub pct_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_5.Click


        numberselected = 5

        'Visualisierung, dass 5 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.Fixed3D
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Kreuz with 5 gives 39 + 5 - 2 = 42.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 6 takes the fifth position in each suit block.
    ''' </summary>
    Private Sub pct_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_6.Click


        numberselected = 6

        'Visualisierung, dass 6 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.Fixed3D
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Herz with 6 gives 0 + 6 - 2 = 4.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 7 takes the sixth position in each suit block.
    ''' </summary>
    Private Sub pct_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_7.Click

        numberselected = 7

        'Visualisierung, dass 7 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.Fixed3D
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None

        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Karo with 7 gives 13 + 5 = 18, the same index as choosing the rank first
            ' and Karo second, since whichever click completes the pair computes the card.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 8 takes the seventh position in each suit block.
    ''' </summary>
    Private Sub pct_8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_8.Click


        numberselected = 8


        'Visualisierung, dass 8 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.Fixed3D
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Pik with 8 gives 26 + 8 - 2 = 32.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 9 takes the eighth position in each suit block.
    ''' </summary>
    Private Sub pct_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_9.Click


        numberselected = 9


        'Visualisierung, dass 9 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.Fixed3D
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Kreuz with 9 gives 39 + 9 - 2 = 46.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' Rank 10 is the last numeric rank; the face cards continue directly at code 11.
    ''' </summary>
    Private Sub pct_10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_10.Click


        numberselected = 10


        'Visualisierung, dass 10 selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.Fixed3D
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Herz with 10 gives 0 + 10 - 2 = 8.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' The Jack uses rank code 11, so it directly follows 10 in the index order.
    ''' </summary>
    Private Sub pct_Jack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_Jack.Click

        numberselected = 11

        'Visualisierung, dass Bube selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.Fixed3D
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Karo with Jack gives 13 + 11 - 2 = 22.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If
    End Sub

    ''' <summary>
    ''' The Queen uses rank code 12.
    ''' </summary>
    Private Sub pct_Queen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_Queen.Click


        numberselected = 12

        'Visualisierung, dass Dame selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.Fixed3D
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Pik with Queen gives 26 + 12 - 2 = 36.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub

    ''' <summary>
    ''' The King uses rank code 13, the second-to-last position in each suit block.
    ''' </summary>
    Private Sub pct_King_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_King.Click


        numberselected = 13


        'Visualisierung, dass Koenig selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.Fixed3D
        pct_Ace.BorderStyle = BorderStyle.None


        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Kreuz with King gives 39 + 13 - 2 = 50.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If
    End Sub

    ''' <summary>
    ''' The Ace uses code 14, the highest rank code, which places it at the end of its suit block
    ''' rather than at the start.
    ''' </summary>
    Private Sub pct_Ace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pct_Ace.Click

        numberselected = 14

        'Visualisierung, dass Ass selektiert wurde
        pctBack.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.Fixed3D

        'Pruefen, ob eine Farbe gewaehlt ist, falls ja dann Graphik anpassen
        If faceselected > 0 Then
            'Wert ist 2-14
            cardselected = (faceselected - 1) * 13 + numberselected - 2
            ' Example: Herz with Ace gives 0 + 14 - 2 = 12, the highest index in Herz. Karo starts
            ' at 13, so the suit blocks never overlap.
            If Not SelectedCards(cardselected) Then
                pctResultcard.Image = CallByName(cardselected)
                btnSelect.Enabled = True
            Else
                pctResultcard.Image = ConvertToGrayscale(CallByName(cardselected))
                SchreibeAlreadyInUseAufCard(pctResultcard, ChosenLanguageEval)
                btnSelect.Enabled = False
            End If
            lblCardName.Text = Module1.GetCardName(cardselected)
        End If

    End Sub



    ''' <summary>
    ''' When the form is shown, this clears every border, both codes and the preview, so the dialog
    ''' opens with no choice made and nothing confirmable.
    ''' </summary>
    Private Sub ChooseCard_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


        pctBack.BorderStyle = BorderStyle.None
        pctHerz.BorderStyle = BorderStyle.None
        pctKaro.BorderStyle = BorderStyle.None
        pctPik.BorderStyle = BorderStyle.None
        pctKreuz.BorderStyle = BorderStyle.None
        pct_2.BorderStyle = BorderStyle.None
        pct_3.BorderStyle = BorderStyle.None
        pct_4.BorderStyle = BorderStyle.None
        pct_5.BorderStyle = BorderStyle.None
        pct_6.BorderStyle = BorderStyle.None
        pct_7.BorderStyle = BorderStyle.None
        pct_8.BorderStyle = BorderStyle.None
        pct_9.BorderStyle = BorderStyle.None
        pct_10.BorderStyle = BorderStyle.None
        pct_Jack.BorderStyle = BorderStyle.None
        pct_Queen.BorderStyle = BorderStyle.None
        pct_King.BorderStyle = BorderStyle.None
        pct_Ace.BorderStyle = BorderStyle.None

        ' Zero rather than -1 separates nothing clicked yet from the back being chosen. Both
        ' values block computation, since the checks require a code above 0.
        faceselected = 0
        numberselected = 0
        ' -2 marks that no choice has been made, distinct from the -1 used for the back. Because
        ' the button is disabled next, an OK close can never return this value.
        cardselected = -2
        ' The button is disabled here as in the constructor, so only the back or a card with a
        ' False flag can unlock it.
        btnSelect.Enabled = False
        lblCardName.Text = ""

        'Graphikkarte setzen
        pctResultcard.Image = My.Resources.Sprache.ChooseCard


    End Sub

    ''' <summary>
    ''' This handler is reachable only while the button is enabled, so the form closes with OK only
    ''' for the back or for a free card.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        'click event on the btn select was done
        'set the result of the dialog to ok
        Me.DialogResult = Windows.Forms.DialogResult.OK
        'close the current form
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns cardselected as it stands: -2 if nothing has been picked since Shown, -1 for the
    ''' back, or an index from 0 to 51. Callers should check for an OK result first, because a
    ''' dialog closed without confirming can leave the index of an in-use card here.
    ''' </summary>
    Public Function GetCardNumber() As Integer
        'return the selected card back to the caller
        Return Me.cardselected
    End Function
End Class
