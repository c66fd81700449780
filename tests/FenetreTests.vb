''' <summary>
''' Drives frmPrincipal as the program creates it; each test writes its own PDFs with PdfSharp.
''' </summary>
Public Class FenetreTests
    Implements IDisposable

    Private ReadOnly mDossier As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly mFenetre As New frmPrincipal

    Public Sub New()
        IO.Directory.CreateDirectory(mDossier)
        mFenetre.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mFenetre.Dispose()
        IO.Directory.Delete(mDossier, True)
    End Sub

    ''' <summary>Writes a PDF whose page n is 100 + n points wide, so that pages can be told apart.</summary>
    Private Function EcritPDF(ByVal strNom As String, ByVal intPages As Integer) As String
        Dim strChemin As String = IO.Path.Combine(mDossier, strNom)
        Using pdf As New PdfSharp.Pdf.PdfDocument
            For intNr = 1 To intPages
                pdf.AddPage().Width = 100 + intNr
            Next
            pdf.Save(strChemin)
        End Using
        Return strChemin
    End Function

    <Fact>
    Public Sub ChoixSourceListeLesPages()
        mFenetre.lblNomFichier.Text = EcritPDF("rapport.pdf", 3)

        Dim ndRacine As TreeNode = mFenetre.twPages.Nodes(0)
        Assert.Equal("rapport.pdf", ndRacine.Text)
        Assert.Equal({"Page 1", "Page 2", "Page 3"}, ndRacine.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Sub

End Class
