' Drives a form for splitting a PDF: a file chosen by dialog or dropped on the form is written
' into lblNomFichier, and that label's change event loads it into twPages through ChargePDF. Under
' the tree's first root, level-1 nodes are pages and level-2 children hold output names marking
' split points, added per page or for all pages, renamed in place and removed. Selecting a page
' shows it in visuPagePDF, and the split button passes the tree, source path and destination
' folder to DecoupePDF. Buttons are enabled step by step to follow this order.
Imports System.IO

Public Class frmPrincipal
    Private Sub btnCoupureApres_Click(sender As Object, e As EventArgs) Handles btnInsertionSeparateur.Click
        '' détermination du noeud actif dans le TreeView
        If Not (twPages.SelectedNode Is Nothing) Then
            ' Only page nodes (level 1) accept a separator. It is inserted at index 0, so a page
            ' that already has one gets another placed ahead of it.
            Dim lNoeudActif As TreeNode = twPages.SelectedNode
            If (lNoeudActif.Level = 1) Then
                lNoeudActif.Nodes.Insert(0, tbNomFichierSortie.Text)
                lNoeudActif.ExpandAll()

                '' activation du bouton de découpe
                btnDecoupe.Enabled = True
                btnRAZ.Enabled = True
                btnSuppressionSeparateur.Enabled = True
            End If
        End If
    End Sub

    Private Sub frmPrincipal_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        Try
            ' The data is null when no files were dropped, which the check below handles.
            Dim lListeFichiers() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim lPDFTrouve As Boolean = False
            ''recherche du premier fichier PDF dans la liste des fichiers glissés 
            Dim lFichierPDF As String = "non défini"
            If Not (IsNothing(lListeFichiers)) Then
                For Each fichier In lListeFichiers
                    lFichierPDF = fichier
                    ' The extension is lowercased, so ".PDF" also matches. Only the first PDF in
                    ' the list is kept. Other files are ignored, and if none is a PDF the label is
                    ' left unchanged.
                    If (LCase(Path.GetExtension(lFichierPDF)) = ".pdf") Then lPDFTrouve = True : Exit For
                Next
                ''nom de fichier PDF trouvé
                If (lPDFTrouve) Then lblNomFichier.Text = lFichierPDF
                ''remontée de la fenêtre principale
                Me.Show()
            End If
        Catch ex As Exception
            ' Errors are only traced, so a failed drop leaves the current file loaded.
            Trace.WriteLine("Error in DragDrop : " & ex.Message)
        End Try

    End Sub


    Private Sub frmPrincipal_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Any file drop is accepted here. The PDF filter is applied later, in DragDrop.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''inactivation des boutons d'action
        btnDecoupe.Enabled = False
        ' Nothing can be split or marked until a file is loaded, and lblNomFichier_TextChanged
        ' enables these buttons.
        btnInsertionSeparateur.Enabled = False
        btnRAZ.Enabled = False
        btnSuppressionSeparateur.Enabled = False
        btnSeparationPages.Enabled = False

        ''réglage des paramètres d'affichage
        visuPagePDF.setPageMode("none")
        visuPagePDF.setLayoutMode("SinglePage")
        lblDossierDestination.Text = System.Environment.ExpandEnvironmentVariables("%temp%")
        lblDossierDestination.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)


    End Sub

    Private Sub btnFichierSource_Click(sender As Object, e As EventArgs) Handles btnFichierSource.Click
        If (ofdFichierSource.ShowDialog() <> DialogResult.OK) Then Exit Sub
        ''changement de fichier ?
        If (Len(ofdFichierSource.FileName) > 0) Then
            ' Setting the label is enough: its TextChanged handler loads the file and resets the
            ' tree.
            lblNomFichier.Text = ofdFichierSource.FileName
        End If
    End Sub

    Private Sub btnDossierDestination_Click(sender As Object, e As EventArgs) Handles btnDossierDestination.Click
        fbdDossierDestination.ShowDialog()
        ''changement de dossier de destination ?
        If (Len(fbdDossierDestination.SelectedPath) > 0) Then
            lblDossierDestination.Text = fbdDossierDestination.SelectedPath
        End If
    End Sub

    Private Sub btnRAZ_Click(sender As Object, e As EventArgs) Handles btnRAZ.Click
        ' Reloads the current file with the same call used for a new file. The buttons then return
        ' to the state they have before any separator is inserted.
        ChargePDF(lblNomFichier.Text, twPages, tspbDecoupe)
        btnRAZ.Enabled = False
        btnDecoupe.Enabled = False
        btnSuppressionSeparateur.Enabled = False
        tspbDecoupe.Value = tspbDecoupe.Minimum
    End Sub

    Private Sub btnSuppressionSeparateur_Click(sender As Object, e As EventArgs) Handles btnSuppressionSeparateur.Click
        '' détermination du noeud actif dans le TreeView
        If Not (twPages.SelectedNode Is Nothing) Then
            Dim lNoeudActif As TreeNode = twPages.SelectedNode
            ' Only separator nodes (level 2) are removed. Pages and the root are ignored. The
            ' split button stays enabled even if no separator is left.
            If (lNoeudActif.Level = 2) Then lNoeudActif.Remove()
        End If
    End Sub

    Private Sub twPages_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles twPages.AfterLabelEdit
        '' contrôle de la validité de la saisie pour contrôle des caractères interdits
        Dim lControleSaisie As New System.Text.RegularExpressions.Regex("(\w(\s)?)+")
        If Not (e.Label Is Nothing) Then
            If (e.Label.Length > 0) Then
                If (lControleSaisie.Match(e.Label).Value = e.Label) Then
                    e.Node.EndEdit(False)
                Else
                    e.CancelEdit = True
                    MessageBox.Show("Nom incorrect." & vbNewLine & "Seuls des lettres et des chiffres sont autorisés", "Saisie de libellé", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Node.BeginEdit()
                End If
            Else
                e.CancelEdit = True
                MessageBox.Show("Nom vide." & vbNewLine & "Veuillez saisir un texte", "Saisie de libellé", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            End If
        End If
    End Sub

    Private Sub twPages_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles twPages.AfterSelect
        '' détermination du noeud actif dans le TreeView
        If Not (twPages.SelectedNode Is Nothing) Then
            Dim lNoeudActif As TreeNode = twPages.SelectedNode
            If (lNoeudActif.Level = 1) Then
                ' Page labels must parse as an integer from their sixth character on. Mid is
                ' 1-based, so if that tail reads "12", the zero-based index passed to the viewer
                ' is 11. A label that does not parse there throws.
                Dim lNumeroPage As Integer = CInt(Mid(lNoeudActif.Text, 6)) - 1
                tsslEnCours.Text = lNoeudActif.Text
                AffichagePagePDF(lNumeroPage, visuPagePDF)
                ' Editing is allowed only while a separator is selected, so page labels, which the
                ' index above depends on, cannot be renamed.
                twPages.LabelEdit = False
            End If
            ''mise en place de l'édition en ligne en cas de coupure
            If (lNoeudActif.Level = 2) Then
                twPages.LabelEdit = True
                lNoeudActif.BeginEdit()
            End If
            ''coloration de la branche active
            If (lNoeudActif.Level = 1) Then
                ' Only the pages under the first root are reset to black before the selected page
                ' is highlighted.
                For Each lNoeud As TreeNode In twPages.Nodes(0).Nodes()
                    lNoeud.ForeColor = Color.Black
                Next
                lNoeudActif.ForeColor = Color.Crimson
            End If
        End If

    End Sub

    Private Sub btnDecoupe_Click(sender As Object, e As EventArgs) Handles btnDecoupe.Click
        ' The split uses whatever separators and names the tree holds at click time.
        modDecoupePDF.DecoupePDF(lblNomFichier.Text, lblDossierDestination.Text, twPages, tsslEnCours, tspbDecoupe)
    End Sub

    Private Sub twNomFichier_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs)
        '' contrôle de la validité de la saisie pour contrôle des caractères interdits
        Dim lControleSaisie As New System.Text.RegularExpressions.Regex("(\w(\s)?)+")
        If Not (e.Label Is Nothing) Then
            If (e.Label.Length > 0) Then
                If (lControleSaisie.Match(e.Label).Value = e.Label) Then
                    e.Node.EndEdit(False)
                Else
                    e.CancelEdit = True
                    MessageBox.Show("Libellé incorrect." & vbNewLine & "Seuls des lettres et des chiffres sont autorisés", "Saisie de libellé", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Node.BeginEdit()
                End If
            Else
                e.CancelEdit = True
                MessageBox.Show("Libellé vide." & vbNewLine & "Veuillez saisir un texte", "Saisie de libellé", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            End If
        End If

    End Sub

    Private Sub lblNomFichier_TextChanged(sender As Object, e As EventArgs) Handles lblNomFichier.TextChanged
        ChargePDF(lblNomFichier.Text, twPages, tspbDecoupe)
        ' A new file has no split points yet, so there is nothing to split until one is inserted.
        btnDecoupe.Enabled = False
        ''activation des boutons de découpe
        btnInsertionSeparateur.Enabled = True
        tspbDecoupe.Value = tspbDecoupe.Minimum
        btnSeparationPages.Enabled = True
        Try
            ''proposition automatique du nom du fichier de sortie
            tbNomFichierSortie.Text = Path.GetFileNameWithoutExtension(lblNomFichier.Text) & "_"
        Catch ex As Exception
            Trace.WriteLine("Changement nom fichier source : " & ex.Message)
        End Try

    End Sub

    Private Sub btnSeparationPages_Click(sender As Object, e As EventArgs) Handles btnSeparationPages.Click
        If (twPages.Nodes.Count > 0) Then
            Dim lNoeuds As TreeNodeCollection = twPages.Nodes(0).Nodes
            ' Counts every page node, including pages that already have a separator, so numbers
            ' follow page positions.
            Dim lCompteurPages As Integer = 0
            ''ajout de série de page en page
            For Each lNoeud As TreeNode In lNoeuds
                If (lNoeud.Level = 1) Then
                    lCompteurPages = lCompteurPages + 1
                    ' A separator is added only to pages without children. With prefix "rapport_",
                    ' the third page gets "rapport_p_3", and existing separators are kept.
                    If (lNoeud.Nodes.Count = 0) Then lNoeud.Nodes.Insert(0, tbNomFichierSortie.Text & "p_" & lCompteurPages) : lNoeud.ExpandAll()
                End If
            Next
            ''l'insertion de noeud admet de valider par défaut le bouton de découpe
            btnDecoupe.Enabled = True
            btnRAZ.Enabled = True
            btnSuppressionSeparateur.Enabled = True
        End If
    End Sub


End Class
