' Carries a PrinterSettings object to the handlers of a printer-change event. The constructor
' stores the given reference without copying it, and the read-write property returns or replaces
' that same object.
Option Explicit On
Option Strict On

Imports System.Drawing.Printing

Namespace ZallaLor.TalneRix.MyEventArgs
    ''' <summary>
    ''' Printer change event arguments
    ''' </summary>
    <CLSCompliant(True)> _
    Public Class PrinterChangeEventArgs
        Inherits EventArgs

        Private _printerSettings As PrinterSettings

        Public Property PrinterSettings() As PrinterSettings
            Get
                Return _printerSettings
            End Get
            Set(ByVal Value As PrinterSettings)
                _printerSettings = Value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing argument is stored as is, so handlers then read Nothing from PrinterSettings.
        ''' </summary>
        Public Sub New(ByVal newPrinterSettings As PrinterSettings)
            _printerSettings = newPrinterSettings
        End Sub
    End Class
End Namespace
