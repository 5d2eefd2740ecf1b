Option Strict On
Option Explicit On
Namespace Jalbebex.TalneRix
''' <summary>
''' The printer the application has chosen, kept as its own object so it serializes inside the
''' settings. An empty name means the system default printer.
''' </summary>
<Serializable()> Public Class CPrinterSettings

    Private _strPrinterName As String = String.Empty

    Public Property PrinterName() As String
        Get
            Return _strPrinterName
        End Get
        Set(ByVal Value As String)
            _strPrinterName = Value
        End Set
    End Property

End Class
End Namespace
