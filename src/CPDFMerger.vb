' Concatenates PDF documents, supplied as byte arrays, into a single PDF that is returned as
' bytes, using PdfSharp. Each source is opened in Import mode and its pages are appended in list
' order. The result is saved to a memory stream. The private constructor leaves MergeFiles as the
' only entry point. Any failure during reading or saving is rethrown as a new Exception that wraps
' the original.
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports System.IO
Imports System.Collections.Generic

Public NotInheritable Class CPdfMerger
    Private Sub New()
    End Sub

    Public Shared Function MergeFiles(ByVal sourceFiles As List(Of Byte())) As Byte()
        ' Instantiate new PDF document
        Dim document As PdfDocument = New PdfDocument()

        Dim stream As MemoryStream = New MemoryStream()

        Try
            For Each file As Byte() In sourceFiles
                Dim iCount As Int16
                Dim iPg As Int16

                Dim sourceStream As MemoryStream = New MemoryStream(file)

                ' Open the document to import pages from it.
                Dim sourceDocument As PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(sourceStream, PdfDocumentOpenMode.Import)
                Dim pg As PdfPage

                ' Iterate pages
                iCount = sourceDocument.PageCount
                For iPg = 0 To iCount - 1
                    ' Get the page from the external document...
                    pg = sourceDocument.Pages(iPg)
                    ' ...and add it to the output document.
                    document.AddPage(pg)
                Next
                sourceStream.Close()
            Next file

            document.Save(stream)
        Catch ex As Exception
            Throw New Exception("There has an unexpected exception occured during the pdf merging process.", ex)
        Finally
            ' The output document is closed whether or not merging succeeded.
            document.Close()
        End Try

        ' The MemoryStream is still open here, so ToArray returns the bytes saved above.
        Return stream.ToArray()
    End Function
End Class
