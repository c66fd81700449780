Module modDecoupePDF

    ' --- Ouverture d'un fichier PDF

    ''' <summary>
    ''' Charge un fichier PDF et alimente le treeview
    ''' </summary>
    ''' <param name="strNomFichier">Nom du fichier PDF à charger</param>
    ''' <param name="twAffichage">Pointeur vers le treeview d'affichage</param>
    Public Sub ChargePDF( _
            ByVal strNomFichier As String, _
            ByVal twAffichage As TreeView, _
            ByVal tspbProgression As System.Windows.Forms.ToolStripProgressBar)

        ' --- Declaration des variables locales ---
        Dim intNr As Integer
        Dim ndNoeudPrincipal As TreeNode

        ' Failures are only traced: if opening fails, pdfDoc stays an empty new document and the
        ' tree is emptied to match it.
        Try
            ' --- Ouverture du fichier PDF ---
            pdfDoc = New PdfSharp.Pdf.PdfDocument

            ' --- Ouverture en mode import pour la copie des pages ---
            pdfDoc = PdfSharp.Pdf.IO.PdfReader.Open(strNomFichier, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)

            ' --- Dimensionnement de la barre d'avancement ---
            tspbProgression.Minimum = 1
            tspbProgression.Maximum = pdfDoc.PageCount
            tspbProgression.Value = 1

            ' --- Ajout du nom de fichier pour la decoupe ---
            twAffichage.Nodes.Clear()
            ' The root node's children map one-to-one, in order, to the pages; DecoupePDF relies
            ' on this.
            ndNoeudPrincipal = twAffichage.Nodes.Add(IO.Path.GetFileName(strNomFichier))

            For intNr = 1 To pdfDoc.PageCount
                ndNoeudPrincipal.Nodes.Add("Page " & intNr)
                tspbProgression.Value = intNr
            Next

            twAffichage.ExpandAll()

        Catch ex As Exception
            Trace.WriteLine("Erreur ChargePDF : " & ex.Message)
            twAffichage.Nodes.Clear()
        End Try


    End Sub

    ' --- Decoupage d'un fichier PDF

    ''' <summary>
    ''' Decoupe un fichier PDF
    ''' </summary>
    ''' <param name="strNomFichier">Nom du fichier PDF à traiter</param>
    ''' <param name="strDossierDestination">Dossier de destination pour les fichiers résultats</param>
    Public Sub DecoupePDF( _
            ByVal strNomFichier As String, _
            ByVal strDossierDestination As String, _
            ByVal twAffichage As TreeView, _
            ByVal tsslInfos As System.Windows.Forms.ToolStripStatusLabel, _
            ByVal tspbProgression As System.Windows.Forms.ToolStripProgressBar)

        ' --- Declarations des variables ---
        Dim ndNoeudLu As TreeNode
        Dim strNomSortie As String
        Dim strSortie As String
        Dim intPageDepart As Integer
        Dim intPageTraitement As Integer
        Dim ndCollections As TreeNodeCollection
        Dim intAvancement As Integer
        Dim intRevision As Integer

        ' --- Initialisation de la collection de noeuds a traiter ---
        ndCollections = twAffichage.Nodes(0).Nodes

        tspbProgression.Minimum = 1
        tspbProgression.Maximum = ndCollections.Count
        tspbProgression.Value = 1

        ' --- Recuperation du nom de fichier de sortie ---
        strNomSortie = IO.Path.GetFileNameWithoutExtension(strNomFichier)
        strNomSortie = strDossierDestination & "\" & strNomSortie

        ' --- Ouverture du premier fichier de sortie ---
        Dim pdfNouveauDoc As New PdfSharp.Pdf.PdfDocument
        pdfNouveauDoc.Version = pdfDoc.Version
        pdfNouveauDoc.Info.Title = pdfDoc.Info.Title

        ' --- Initialisation de la premiere page ---
        intPageDepart = 1
        ' Zero-based index into pdfDoc.Pages while node labels are one-based: the third node adds
        ' Pages(2).
        intPageTraitement = 0

        tsslInfos.Text = "Démarrage de la découpe"

        intAvancement = 1

        ' Each node consumes exactly one page, so node order must match page order.
        For Each ndNoeudLu In ndCollections

            tspbProgression.Value = intAvancement

            ' --- Ajout de la page ---
            pdfNouveauDoc.AddPage(pdfDoc.Pages(intPageTraitement))
            intPageTraitement = intPageTraitement + 1

            ' A page node with a child ends a part, and the child's text names the file. The last
            ' page ends the last part, named after the source file when it has no child.
            If Not ndNoeudLu.FirstNode Is Nothing OrElse ndNoeudLu.NextNode Is Nothing Then

                If Not ndNoeudLu.FirstNode Is Nothing Then
                    strNomSortie = strDossierDestination & "\" & ndNoeudLu.FirstNode.Text
                Else
                    strNomSortie = strDossierDestination & "\" & IO.Path.GetFileNameWithoutExtension(strNomFichier)
                End If
                strSortie = strNomSortie & ".pdf"
                intRevision = 0

                ' Existing files are never overwritten: if Part.pdf exists, Part(1).pdf is tried,
                ' then Part(2).pdf.
                Do While IO.File.Exists(strSortie)
                    intRevision = intRevision + 1
                    strSortie = strNomSortie & "(" & intRevision & ").pdf"
                Loop

                ' --- Enregistrement du nouveau fichier ---
                pdfNouveauDoc.Save(strSortie)
                pdfNouveauDoc.Dispose()

                ' A fresh document for the next part, keeping the source version and title.
                pdfNouveauDoc = New PdfSharp.Pdf.PdfDocument
                pdfNouveauDoc.Version = pdfDoc.Version
                pdfNouveauDoc.Info.Title = pdfDoc.Info.Title

                intPageDepart = intPageTraitement + 1

            End If

            intAvancement = intAvancement + 1

        Next

        pdfNouveauDoc.Dispose()

        tsslInfos.Text = "traitement terminé"

    End Sub

    ''' <summary>
    ''' Prépare une page du PDF chargé pour l'envoi au visionneur
    ''' </summary>
    ''' <param name="intNrPage">Numéro de la page à afficher</param>
    ''' <param name="axVisualiseurPDF">Pointeur vers le visualiseur PDF</param>
    Public Sub AffichagePagePDF(ByVal intNrPage As Integer, ByVal axVisualiseurPDF As AxAcroPDFLib.AxAcroPDF)

        ' intNrPage is a zero-based index into pdfDoc.Pages.
        Dim pdfNouveauDoc As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument
        Dim strNomFichier As String

        pdfNouveauDoc.Version = pdfDoc.Version
        pdfNouveauDoc.Info.Title = pdfDoc.Info.Title

        ' --- Ajout de la page ---
        pdfNouveauDoc.AddPage(pdfDoc.Pages(intNrPage))

        ' --- Recuperation du nom de fichier de sortie ---
        strNomFichier = System.Environment.ExpandEnvironmentVariables("%temp%") & "\temp.pdf"

        ' The same temp file is rewritten on each call, so only the latest previewed page is kept.
        pdfNouveauDoc.Save(strNomFichier)

        axVisualiseurPDF.LoadFile(strNomFichier)

    End Sub

End Module
