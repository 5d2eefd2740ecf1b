' Stand-in for PrintAdjust (ZallaLor.PrintAdjust, a printer-driver fix-up library that no package
' registry serves). Only the member the program calls: it brings printer settings into a state the
' printing system accepts before the program reads or prints with them.
Imports System.Drawing.Printing

Namespace ZallaLor

    Public Class PrintAdjust

        ''' <summary>
        ''' A printer that is not installed is replaced by the default one, and the printer's paper
        ''' sizes that the driver reports as custom although they bear a standard paper's name (CUPS
        ''' gives A4 as 826 x 1169, which Mono takes for a custom size) get that paper's kind.
        ''' </summary>
        Public Shared Sub FixPrinterSettings(ByVal settings As PrinterSettings)
            If Not settings.IsValid Then settings.PrinterName = New PrinterSettings().PrinterName
            For Each objPaper As PaperSize In settings.PaperSizes
                If objPaper.Kind = PaperKind.Custom AndAlso [Enum].IsDefined(GetType(PaperKind), objPaper.PaperName) Then
                    objPaper.RawKind = CInt([Enum].Parse(GetType(PaperKind), objPaper.PaperName))
                End If
            Next
        End Sub

    End Class

End Namespace
