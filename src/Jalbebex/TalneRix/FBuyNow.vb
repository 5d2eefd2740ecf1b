' Shows a purchase prompt that, on load, reports how many days of a 30-day evaluation remain and
' fills the title and description labels with fixed text, colours and fonts. Clicking the
' buy-later image just closes the form, while clicking the buy-now image sets the BuyNow flag
' first, so the caller reads BuyNow after the dialog closes to learn which choice was made. Errors
' during load are passed to MExceptionHandler with the form's name.
Namespace Jalbebex.TalneRix
Public Class FBuyNow
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Fields"
    ''' <summary>
    ''' Stays False unless picBuyNow is clicked, so closing the form any other way reports no
    ''' purchase.
    ''' </summary>
    Private _buyNow As Boolean
#End Region

#Region "Properties"
    Public Property BuyNow() As Boolean
        Get
            Return _buyNow
        End Get
        Set(ByVal value As Boolean)
            _buyNow = value
        End Set
    End Property
#End Region

#Region "Events"
    Public Event OpenBrowser(ByVal sender As Object, ByVal e As TalneRix.MyEventArgs.OpenBrowswerEventArgs)
#End Region

#Region "Event Handlers"
    Private Sub FBuyNow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim i As Integer

            ' Remaining days are counted against a fixed 30-day period; for example, 12 elapsed
            ' days gives 18.
            i = 30 - MUtilities.GetElapsedEvaluationDays()

            Me.lblTrialDaysLeft.Font = MUtilities.GetSafeFont("Verdana", 12, FontStyle.Bold)
            ' This test comes first: i is 1 when 29 days have elapsed, which gives the last-day
            ' wording. An elapsed count above 999 can never reach this branch because i would then
            ' be negative.
            If i = 1 Then
                Me.lblTrialDaysLeft.Text = "You are on the last day of your evaluation period."
            ElseIf MUtilities.GetElapsedEvaluationDays() > 999 Then
                Me.lblTrialDaysLeft.Text = "You have " & (MUtilities.GetElapsedEvaluationDays() - 1000).ToString & " days left in your evalutation period."
            Else
                ' Covers every other count; for example, 10 elapsed days displays 20.
                Me.lblTrialDaysLeft.Text = "You have " & i.ToString & " days left in your evaluation period."
            End If

            Me.lblTitle.BorderStyle = BorderStyle.None
            Me.lblTitle.ForeColor = Color.DimGray
            Me.lblTitle.Text = "Need Worksheets?"
            Me.lblTitle.Font = MUtilities.GetSafeFont("Verdana", 16, FontStyle.Bold)

            Me.lblDescription1.BorderStyle = BorderStyle.None
            Me.lblDescription1.ForeColor = Color.DimGray
            Me.lblDescription1.Text = "Vocabulary Worksheet Factory makes it easy to create vocabulary worksheets for the improvement of basic language skills while at the same time making spelling and word lessons fun for students."
            Me.lblDescription1.Font = MUtilities.GetSafeFont("Verdana", 9, FontStyle.Regular)

            Me.lblDescription2.BorderStyle = BorderStyle.None
            Me.lblDescription2.ForeColor = Color.DimGray
            Me.lblDescription2.Text = "Create unlimited original worksheet activities with 22 different worksheet formats including word shapes, crosswords, word searches, decoding and matching activities, word jumbles, cloze and punctuation exercises, alphabetical order, cryptograms, and more." & vbCrLf & vbCrLf & _
                                       "It's like getting 22 programs in one."
            Me.lblDescription2.Font = MUtilities.GetSafeFont("Verdana", 9, FontStyle.Regular)


        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub picBuyLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBuyLater.Click

        Me.Close()

    End Sub
    Private Sub picBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBuyNow.Click

        ' The flag is set before Close, so it is already True when the caller regains control
        ' after the form closes.
        _buyNow = True
        Me.Close()

    End Sub
#End Region

End Class
End Namespace
