' Raises three change notifications: document changed, properties refresh and answer sheet
' changed. Each Fire method does nothing while LoadingProperties is True, so changes made during
' loading raise no events.
Imports Microsoft.VisualBasic

Namespace ZallaLor.TalneRix
Public Class PropertiesBase


    ' Used to prevent event firing
    Public LoadingProperties As Boolean

    ' Documnet chanaged event firing
    Public Event DocumentChanged(ByVal sender As Object, ByVal e As DocumentChangedEventArgs)
    Public Sub FireDocumentChanged()
        ' While loading, the event is dropped rather than queued; nothing fires afterwards for
        ' changes made in that period.
        If LoadingProperties = True Then Exit Sub
        RaiseEvent DocumentChanged(Me, New DocumentChangedEventArgs())
    End Sub


    ' Properties refresh event firing
    Public Event PropertiesRefresh(ByVal sender As Object, ByVal e As PropertiesRefreshEventArgs)
    Public Sub FirePropertiesRefresh()
        If LoadingProperties = True Then Exit Sub
        RaiseEvent PropertiesRefresh(Me, New PropertiesRefreshEventArgs())
    End Sub


    ' Answer sheet changed event firing
    Public Event AnswerSheetChanged(ByVal sender As Object, ByVal e As AnswerSheetChangedEventArgs)
    Public Sub FireAnswerSheetChanged()
        If LoadingProperties = True Then Exit Sub
        RaiseEvent AnswerSheetChanged(Me, New AnswerSheetChangedEventArgs())
    End Sub



End Class

''' <summary>
''' These argument classes carry no data, so handlers learn the source only from sender.
''' </summary>
Public Class DocumentChangedEventArgs
    Inherits EventArgs
End Class

Public Class PropertiesRefreshEventArgs
    Inherits EventArgs
End Class

Public Class AnswerSheetChangedEventArgs
    Inherits EventArgs
End Class

End Namespace
