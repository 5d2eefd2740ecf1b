' Provides three change notifications, for the document, the properties and the answer sheet. Each
' is raised through its own Fire method with a new, empty argument object, and all three are muted
' while LoadingProperties is True.
Option Strict On
Option Explicit On 
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
    Public Class CPropertiesBase
        ''' <summary>
        ''' Callers set this to True while filling in values and back to False afterwards; nothing
        ''' in this class resets it, so leaving it True silences every event.
        ''' </summary>
        Public LoadingProperties As Boolean = False

        ' Events
        Public Event DocumentChanged(ByVal sender As Object, ByVal e As DocumentChangedEventArgs)
        Public Sub FireDocumentChanged()
            If Not Me.LoadingProperties Then
                ' With no subscribers, the RaiseEvent does nothing.
                RaiseEvent DocumentChanged(Me, New DocumentChangedEventArgs)
            End If
        End Sub

        Public Event PropertiesRefresh(ByVal sender As Object, ByVal e As PropertiesRefreshEventArgs)
        Public Sub FirePropertiesRefresh()
            If Not Me.LoadingProperties Then
                RaiseEvent PropertiesRefresh(Me, New PropertiesRefreshEventArgs)
            End If
        End Sub

        Public Event AnswerSheetChanged(ByVal sender As Object, ByVal e As AnswerSheetChangedEventArgs)
        Public Sub FireAnswerSheetChanged()
            If Not Me.LoadingProperties Then
                RaiseEvent AnswerSheetChanged(Me, New AnswerSheetChangedEventArgs())
            End If
        End Sub

    End Class 'CPropertiesBase

    ''' <summary>
    ''' The three argument classes carry no data; the event itself tells the listener what changed.
    ''' </summary>
    Public Class DocumentChangedEventArgs               ' Document
        Inherits System.EventArgs
    End Class 'DocumentChangedEventArgs

    Public Class PropertiesRefreshEventArgs             ' Properties
        Inherits System.EventArgs
    End Class 'PropertiesRefreshEventArgs

    Public Class AnswerSheetChangedEventArgs        ' AnswerSheet
        Inherits System.EventArgs
    End Class 'AnswerSheetChangedEventArgs
End Namespace
