' Stand-in for PrintAdjust (ZallaLor.PrintAdjust, a printer-driver fix-up library that no package
' registry serves). Only the member the program calls: it brings printer settings into a state the
' printing system accepts before the program reads or prints with them.
Imports System.Drawing.Printing

Namespace ZallaLor

    Public Class PrintAdjust

        ''' <summary>
        ''' A printer that is not installed is replaced by the default one, and a paper size that the
        ''' driver reports without its kind is replaced by the printer's own paper of that name.
        ''' </summary>
        Public Shared Sub FixPrinterSettings(ByVal settings As PrinterSettings)
            If Not settings.IsValid Then settings.PrinterName = New PrinterSettings().PrinterName
            Dim objPaper As PaperSize = settings.DefaultPageSettings.PaperSize
            If objPaper Is Nothing Then Exit Sub
            For Each objInstalled As PaperSize In settings.PaperSizes
                If objInstalled.PaperName = objPaper.PaperName Then
                    settings.DefaultPageSettings.PaperSize = objInstalled
                    Exit For
                End If
            Next
        End Sub

    End Class

End Namespace
