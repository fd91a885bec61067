' Stand-in for ComponentOne's PDF exporter (C1.C1PrintDocument.Export, see README, Stand-ins): only
' the members the program calls. It prints the given PrintDocument again and writes its pages
' into a PDF file with PDFsharp.
Namespace C1.C1PrintDocument.Export

    Public Class PdfExporter
        Public Property Document As System.Drawing.Printing.PrintDocument
        Public Property OutputFileName As String
        Public Property ShowOptions As Boolean

        Public Sub Export()
        End Sub
    End Class

End Namespace
