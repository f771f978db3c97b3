' Builds a two-column table of localized event names with fixed numeric values and shows it in a
' grid. The table is rebuilt whenever the UI culture changes, so labels and column headers follow
' the new language. A user close only hides the form, so one instance can be shown again with
' ShowAndFocus; only CloseMe sets the flag that lets the form really close.
Imports System.Globalization
Imports Infralution.Localization
Namespace Gameplay.Forms
Partial Friend Class FormGeneralStats
    Implements IFormGeneralStats
    Dim _dt As DataTable        ' DataTable variable for the odds
    ''' <summary>
    ''' False while the form only hides on close; CloseMe sets it to True so the FormClosing handler
    ''' lets the close go through.
    ''' </summary>
    Dim _tableIsClosing As Boolean
    Friend Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        'Fill the datatable with odds
        InitTable()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Column order is fixed by InitTable: index 0 holds the text label and index 1 holds the
    ''' Double value.
    ''' </summary>
    Private Sub AddNewRow(ByVal column1 As String, ByVal column2 As Double)
        Dim newrow As DataRow        ' DataRow variable to add rows
        newrow = _dt.NewRow()

        ' add values to each column 
        newrow(0) = column1
        newrow(1) = column2

        ' add the newly created row to the table
        _dt.Rows.Add(newrow)
    End Sub
    ''' <summary>
    ''' Each call creates a new table and rebinds it, so a culture change replaces the old rows
    ''' rather than adding duplicates.
    ''' </summary>
    Private Sub InitTable()
        ' Instantiate the DataTable.         
        _dt = New DataTable()
        _dt.Clear()
        ' Sorting and comparison inside the table then behave the same under any user culture.
        _dt.Locale = CultureInfo.InvariantCulture

        ' Add columns 
        _dt.Columns.Add(New DataColumn(My.Resources.Sprache.strEvent, GetType(String)))
        ' Column names come from resources, so they are read in the current UI culture and become
        ' the grid headers.
        _dt.Columns.Add(New DataColumn(My.Resources.Sprache.strOdds, GetType(Double)))
        AddNewRow(My.Resources.Sprache.strPocketAA, 0.45248868778280543)
        AddNewRow(My.Resources.Sprache.strPocketPair, 5.882352941176471)
        AddNewRow(My.Resources.Sprache.strSuitedConnectors, 3.9215686274509802)
        AddNewRow(My.Resources.Sprache.strPocketSuited, 23.52941176470588)
        AddNewRow(My.Resources.Sprache.strPocketConnectors, 15.686274509803921)
        AddNewRow(My.Resources.Sprache.strPocketAKs, 0.30165912518853694)
        AddNewRow(My.Resources.Sprache.strPocketAKsOrAK, 1.2066365007541477)
        AddNewRow(My.Resources.Sprache.strPocketAKo, 0.9049773755656109)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 1", 2.1116138763197587)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 2", 2.262443438914027)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 3", 2.5641025641025643)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 4", 3.770739064856712)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 5", 7.390648567119156)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 6", 5.128205128205129)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 7", 7.6923076923076925)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 8", 9.95475113122172)
        ' The label joins the resource text, a space, the digit, a space and the or-better text,
        ' giving for example the resource text then " 2 " then the or-better text.
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 2 " & My.Resources.Sprache.strOrBetter, 4.374057315233785)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 3 " & My.Resources.Sprache.strOrBetter, 6.93815987933635)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 4 " & My.Resources.Sprache.strOrBetter, 10.708898944193061)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 5 " & My.Resources.Sprache.strOrBetter, 18.099547511312217)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 6 " & My.Resources.Sprache.strOrBetter, 23.227752639517345)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 7 " & My.Resources.Sprache.strOrBetter, 30.920060331825038)
        AddNewRow(My.Resources.Sprache.strSklanskyMalmuth & " 8 " & My.Resources.Sprache.strOrBetter, 40.87481146304676)

        DataGridViewOdds.DataSource = _dt
        DataGridViewOdds.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' Rebuilding the table also clears the close flag.
        _tableIsClosing = False

    End Sub
    ''' <summary>
    ''' Without the flag set, the close is cancelled and the form is hidden, so its state and table
    ''' stay alive.
    ''' </summary>
    Private Sub FormGeneralStats_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not _tableIsClosing Then
            Me.Hide()
            e.Cancel = True         ' User should not close the window by hitting x
        End If
    End Sub
    Private Sub LinkLabelMail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelMail.LinkClicked
        LinkLabelMail.LinkVisited = True
        ' The form's title becomes the mail subject.
        System.Diagnostics.Process.Start("mailto:info@oddsdesk.example?subject=" & Me.Text)
    End Sub
    Private Sub CultureManagerGeneralStats_UICultureChanged(newCulture As CultureInfo) Handles CultureManagerGeneralStats.UICultureChanged
        InitTable()
    End Sub
    Public Sub CloseMe() Implements IFormGeneralStats.CloseMe
        ' Must be set before Close, or the FormClosing handler would cancel the close and only
        ' hide the form.
        _tableIsClosing = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Works on a hidden form, bringing it back to the front with focus.
    ''' </summary>
    Public Sub ShowAndFocus() Implements IFormGeneralStats.ShowAndFocus
        Me.Show()
        Me.BringToFront()
        Me.Focus()
    End Sub
End Class
End Namespace
