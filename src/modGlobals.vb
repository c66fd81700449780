''' <summary>
''' Opened in Import mode by ChargePDF; splitting and preview both copy pages from it.
''' </summary>
Module modGlobals

    ' --- gestion du PDF en cours de traitement ---
    Public pdfDoc As PdfSharp.Pdf.PdfDocument

End Module
