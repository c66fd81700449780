''' <summary>
''' Drives frmPrincipal as the program creates it; each test writes its own PDFs with PdfSharp.
''' </summary>
Public Class FenetreTests
    Implements IDisposable

    ''' <summary>The program's window, with a way to raise a drop as the window system does.</summary>
    Private Class frmDepot
        Inherits frmPrincipal

        ''' <summary>
        ''' Calls the protected OnDragDrop directly with a FileDrop data object holding the given
        ''' paths, so the form's drop handling runs without a real drag; the zeros are the key state
        ''' and the drop point.
        ''' </summary>
        Public Sub Depose(ByVal lFichiers() As String)
            OnDragDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, lFichiers), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        End Sub
    End Class

    ''' <summary>
    ''' Each test class instance gets its own random folder under the temp path, and xUnit creates
    ''' one instance per test, so tests never see each other's PDFs.
    ''' </summary>
    Private ReadOnly mDossier As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly mFenetre As New frmDepot

    ''' <summary>
    ''' The folder must exist before EcritPDF saves into it. The window is shown because
    ''' PerformClick only clicks a button that can be selected, and that requires a visible window.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(mDossier)
        mFenetre.Show()
    End Sub

    ''' <summary>
    ''' The folder is deleted recursively, so the sortie subfolder and every written PDF go with it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mFenetre.Dispose()
        IO.Directory.Delete(mDossier, True)
    End Sub

    ''' <summary>Writes a PDF whose page n is 100 + n points wide, so that pages can be told apart.</summary>
    Private Function EcritPDF(ByVal strNom As String, ByVal intPages As Integer) As String
        Dim strChemin As String = IO.Path.Combine(mDossier, strNom)
        Using pdf As New PdfSharp.Pdf.PdfDocument
            For intNr = 1 To intPages
                ' Widths run 101, 102 and so on, so a width read back names its source page: width
                ' 103 is page 3.
                pdf.AddPage().Width = 100 + intNr
            Next
            pdf.Save(strChemin)
        End Using
        Return strChemin
    End Function

    ''' <summary>The widths of the pages of a written PDF, which tell which source pages it holds.</summary>
    Private Shared Function Largeurs(ByVal strChemin As String) As Integer()
        ' Import mode is enough to read page sizes. The Using closes the file so that Dispose can
        ' delete the folder. CInt turns a width of 103.0 points into 103.
        Using pdf = PdfSharp.Pdf.IO.PdfReader.Open(strChemin, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Return pdf.Pages.Cast(Of PdfSharp.Pdf.PdfPage).Select(Function(p) CInt(p.Width.Point)).ToArray()
        End Using
    End Function

    Private Function Page(ByVal intNr As Integer) As TreeNode
        ' Pages are the children of the single root node. intNr is 1-based, so Page(1) is
        ' Nodes(0).
        Return mFenetre.twPages.Nodes(0).Nodes(intNr - 1)
    End Function

    ''' <summary>
    ''' The page is selected and the name typed before the click, because the tests expect the new
    ''' separator under that page, carrying that name.
    ''' </summary>
    Private Sub InsereSeparateur(ByVal intNr As Integer, ByVal strNom As String)
        mFenetre.twPages.SelectedNode = Page(intNr)
        mFenetre.tbNomFichierSortie.Text = strNom
        mFenetre.btnInsertionSeparateur.PerformClick()
    End Sub

    <Fact>
    Public Sub DemarrageDesactiveLesActions()
        Assert.False(mFenetre.btnDecoupe.Enabled)
        Assert.False(mFenetre.btnInsertionSeparateur.Enabled)
        Assert.False(mFenetre.btnRAZ.Enabled)
        Assert.False(mFenetre.btnSuppressionSeparateur.Enabled)
        Assert.False(mFenetre.btnSeparationPages.Enabled)
        ' The default destination is the user's Personal (Documents) folder.
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), mFenetre.lblDossierDestination.Text)
    End Sub

    <Fact>
    Public Sub ChoixSourceListeLesPages()
        ' Setting the label's text is all it takes to load a source. The expected output prefix is
        ' the file name without its extension plus an underscore: "rapport.pdf" gives "rapport_".
        mFenetre.lblNomFichier.Text = EcritPDF("rapport.pdf", 3)

        Dim ndRacine As TreeNode = mFenetre.twPages.Nodes(0)
        Assert.Equal("rapport.pdf", ndRacine.Text)
        Assert.Equal({"Page 1", "Page 2", "Page 3"}, ndRacine.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal("rapport_", mFenetre.tbNomFichierSortie.Text)
        Assert.True(mFenetre.btnInsertionSeparateur.Enabled)
        Assert.True(mFenetre.btnSeparationPages.Enabled)

        InsereSeparateur(1, "partie")
        ' Pointing the label at a file that does not exist, even after a separator was added, must
        ' empty the tree and disable cutting.
        mFenetre.lblNomFichier.Text = IO.Path.Combine(mDossier, "absent.pdf")
        Assert.Equal(0, mFenetre.twPages.Nodes.Count)
        Assert.False(mFenetre.btnDecoupe.Enabled)
    End Sub

    <Fact>
    Public Sub DepotChargeLePremierPDF()
        Dim strPDF As String = EcritPDF("depose.pdf", 2)
        ' The .txt path comes first and is never written. The test expects the first PDF in the
        ' list, depose.pdf, to load rather than autre.pdf.
        mFenetre.Depose({IO.Path.Combine(mDossier, "notes.txt"), strPDF, EcritPDF("autre.pdf", 1)})
        Assert.Equal(strPDF, mFenetre.lblNomFichier.Text)
        Assert.Equal("depose.pdf", mFenetre.twPages.Nodes(0).Text)

        ' A drop holding no PDF leaves the loaded source unchanged.
        mFenetre.Depose({IO.Path.Combine(mDossier, "notes.txt")})
        Assert.Equal(strPDF, mFenetre.lblNomFichier.Text)

        ' The dialog is preset to a real PDF, so the source would change if the dialog were
        ' accepted. The asserts check that cancelling keeps both the source and its separator.
        mFenetre.ofdFichierSource.FileName = EcritPDF("choisi.pdf", 1)
        InsereSeparateur(1, "partie")
        ' The file dialog is closed unanswered, as its Cancel button does.
        Dim tmAnnule As New Timer With {.Interval = 200}
        ' PerformClick blocks while the dialog is open. The tick fires during that wait and closes
        ' every open form except the main window.
        AddHandler tmAnnule.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot mFenetre).ToList().ForEach(Sub(f) f.Close())
        tmAnnule.Start()
        mFenetre.btnFichierSource.PerformClick()
        tmAnnule.Dispose()
        Assert.Equal(strPDF, mFenetre.lblNomFichier.Text)
        Assert.Equal("partie", Page(1).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub SelectionPageAfficheCettePage()
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 4)
        mFenetre.twPages.SelectedNode = Page(3)

        ' The preview is expected as temp.pdf in %temp%, holding only the selected page: width 103
        ' means page 3.
        Dim strApercu As String = Environment.ExpandEnvironmentVariables("%temp%") & "\temp.pdf"
        Assert.Equal({103}, Largeurs(strApercu))
        Assert.Equal(strApercu, mFenetre.visuPagePDF.Text)
        Assert.Equal("Page 3", mFenetre.tsslEnCours.Text)
        ' Only the selected page is marked in Crimson, and the other pages stay Black.
        Assert.Equal({Color.Black, Color.Black, Color.Crimson, Color.Black}, mFenetre.twPages.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.ForeColor))
    End Sub

    <Fact>
    Public Sub InsertionSeparateurSousLaPage()
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 3)
        InsereSeparateur(2, "partie")
        Assert.Equal("partie", Page(2).Nodes(0).Text)
        Assert.True(mFenetre.btnDecoupe.Enabled)
        Assert.True(mFenetre.btnRAZ.Enabled)
        Assert.True(mFenetre.btnSuppressionSeparateur.Enabled)

        ' With the root selected, inserting adds nothing, so the root still holds exactly its
        ' three pages.
        mFenetre.twPages.SelectedNode = mFenetre.twPages.Nodes(0)
        mFenetre.btnInsertionSeparateur.PerformClick()
        Assert.Equal(3, mFenetre.twPages.Nodes(0).Nodes.Count)
    End Sub

    <Fact>
    Public Sub SuppressionSeparateurSeulement()
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 2)
        InsereSeparateur(1, "partie")
        ' A page is still selected after insertion, so this click must leave the separator in
        ' place. Only once the separator itself is selected is it removed.
        mFenetre.btnSuppressionSeparateur.PerformClick()
        Assert.Equal(2, mFenetre.twPages.Nodes(0).Nodes.Count)
        Assert.Equal(1, Page(1).Nodes.Count)

        mFenetre.twPages.SelectedNode = Page(1).Nodes(0)
        mFenetre.btnSuppressionSeparateur.PerformClick()
        Assert.Equal(0, Page(1).Nodes.Count)
    End Sub

    <Fact>
    Public Sub SeparationDesPagesGardeLesSeparateurs()
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 3)
        InsereSeparateur(2, "garde")
        mFenetre.tbNomFichierSortie.Text = "doc_"
        ' Each page gets a separator named prefix + "p_" + its number, except page 2, which keeps
        ' its existing "garde".
        mFenetre.btnSeparationPages.PerformClick()
        Assert.Equal({"doc_p_1", "garde", "doc_p_3"}, mFenetre.twPages.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Nodes.Cast(Of TreeNode).Single().Text))
    End Sub

    <Fact>
    Public Sub RAZRetireLesSeparateurs()
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 2)
        InsereSeparateur(1, "partie")
        mFenetre.btnRAZ.PerformClick()
        ' GetNodeCount(True) counts every node: the root plus 2 pages makes 3, so no separator
        ' remains.
        Assert.Equal(3, mFenetre.twPages.GetNodeCount(True))
        Assert.False(mFenetre.btnRAZ.Enabled)
        Assert.False(mFenetre.btnDecoupe.Enabled)
        Assert.False(mFenetre.btnSuppressionSeparateur.Enabled)
    End Sub

    <Fact>
    Public Sub DecoupeEcritUnePartieParSeparateur()
        ' Five pages with separators under pages 2 and 4 give three parts. Pages 1–2 are named
        ' "a", but a.pdf and a(1).pdf already exist, so they become a(2).pdf. Pages 3–4 become
        ' b.pdf. Page 5, after the last separator, is named after the source, doc.pdf. That makes
        ' 2 existing files plus 3 new ones, 5 in all.
        Dim strSortie As String = IO.Directory.CreateDirectory(IO.Path.Combine(mDossier, "sortie")).FullName
        IO.File.WriteAllText(IO.Path.Combine(strSortie, "a.pdf"), "existant")
        IO.File.WriteAllText(IO.Path.Combine(strSortie, "a(1).pdf"), "existant")
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 5)
        mFenetre.lblDossierDestination.Text = strSortie
        InsereSeparateur(2, "a")
        InsereSeparateur(4, "b")

        mFenetre.btnDecoupe.PerformClick()

        Assert.Equal({101, 102}, Largeurs(IO.Path.Combine(strSortie, "a(2).pdf")))
        Assert.Equal({103, 104}, Largeurs(IO.Path.Combine(strSortie, "b.pdf")))
        Assert.Equal({105}, Largeurs(IO.Path.Combine(strSortie, "doc.pdf")))
        Assert.Equal("existant", IO.File.ReadAllText(IO.Path.Combine(strSortie, "a.pdf")))
        Assert.Equal(5, IO.Directory.GetFiles(strSortie).Length)
        Assert.Equal("traitement terminé", mFenetre.tsslEnCours.Text)
    End Sub

    <Fact>
    Public Sub RenommageSeparateurNommeLaPartie()
        mFenetre.lblNomFichier.Text = EcritPDF("doc.pdf", 2)
        mFenetre.lblDossierDestination.Text = mDossier
        InsereSeparateur(1, "partie")
        Dim ndSeparateur As TreeNode = Page(1).Nodes(0)
        mFenetre.twPages.SelectedNode = ndSeparateur
        ' Selecting a separator starts editing its label at once.
        Assert.True(ndSeparateur.IsEditing)

        ' While editing, the tree's only TextBox child is the edit box. EndEdit(False) commits its
        ' text instead of cancelling it.
        mFenetre.twPages.Controls.OfType(Of TextBox).Single().Text = "partie 2"
        ndSeparateur.EndEdit(False)
        Assert.Equal("partie 2", ndSeparateur.Text)
        mFenetre.btnDecoupe.PerformClick()
        ' The renamed label, not the name it was inserted with, names the written part.
        Assert.True(IO.File.Exists(IO.Path.Combine(mDossier, "partie 2.pdf")))
    End Sub

End Class
