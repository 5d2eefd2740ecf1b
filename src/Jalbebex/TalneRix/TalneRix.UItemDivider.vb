' Provides the editor for a divider item, which has nothing to edit: SetValues only casts its
' argument and SpellCheck does nothing. The toolbar's first button opens a help balloon showing
' PictureBox1's image. Leaving the control closes that balloon and clears the reference so that
' the next click builds a new one.
Imports Jalbebex

Namespace Jalbebex.TalneRix
  Public Class UItemDivider

    Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()
    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)


      Try
        Dim objCItemDivider As CItemDivider = objDataItem


      Catch ex As Exception
        HandleException(Me.Name, ex)
      End Try
    End Sub

    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
    End Sub

    Private Sub ShowHelpBalloon()
      Try
        ' A balloon is built only when none exists or the last one was disposed, so repeated
        ' clicks do not open a second one.
        If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
          HelpBalloon = New CHelpBalloon
          HelpBalloon.Label.Image = PictureBox1.Image
          HelpBalloon.Label.Left = 10
          HelpBalloon.Label.Top = 45

          HelpBalloon.Label.Width = PictureBox1.Image.Width
          HelpBalloon.Label.Height = PictureBox1.Image.Height
          ' The label sits 10 pixels in from the left, so adding 20 gives equal side margins. For
          ' a 200 x 100 image the balloon is 220 x 180, with the label starting 45 pixels from the
          ' top.
          HelpBalloon.Width = HelpBalloon.Label.Width + 20
          HelpBalloon.Height = HelpBalloon.Label.Height + 80
          HelpBalloon.Show(ToolBar, True)
        End If
      Catch ex As Exception
        HandleException(Me.Name, ex)
      End Try
    End Sub
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
      Try
        Try
          Cursor.Current = Cursors.WaitCursor

          Dim intIndex As Integer = ToolBar.Buttons.IndexOf(e.Button)

          ' Only the button at index 0 is handled; clicks on other buttons do nothing.
          Select Case intIndex
            Case 0 'help
              ShowHelpBalloon()
          End Select

        Catch ex As Exception
          HandleException(Me.Name, ex)
        End Try
      Finally
        ' Runs even after HandleException, so the wait cursor is reset on every path.
        Cursor.Current = Cursors.Default
      End Try
    End Sub

    Private Sub UItemDivider_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
      Try
        If Not HelpBalloon Is Nothing Then


          HelpBalloon.Close()
          HelpBalloon = Nothing

        End If
      Catch ex As Exception
        HandleException(Me.Name, ex)
      End Try
    End Sub
  End Class
End Namespace
