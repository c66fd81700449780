<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.visuPagePDF = New AxAcroPDFLib.AxAcroPDF()
        Me.lblNomFichier = New System.Windows.Forms.Label()
        Me.lblDossierDestination = New System.Windows.Forms.Label()
        Me.twPages = New System.Windows.Forms.TreeView()
        Me.ofdFichierSource = New System.Windows.Forms.OpenFileDialog()
        Me.ssInfos = New System.Windows.Forms.StatusStrip()
        Me.tspbDecoupe = New System.Windows.Forms.ToolStripProgressBar()
        Me.tsslEnCours = New System.Windows.Forms.ToolStripStatusLabel()
        Me.fbdDossierDestination = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnFichierSource = New System.Windows.Forms.Button()
        Me.btnDossierDestination = New System.Windows.Forms.Button()
        Me.btnInsertionSeparateur = New System.Windows.Forms.Button()
        Me.btnDecoupe = New System.Windows.Forms.Button()
        Me.btnRAZ = New System.Windows.Forms.Button()
        Me.btnSuppressionSeparateur = New System.Windows.Forms.Button()
        Me.tbNomFichierSortie = New System.Windows.Forms.TextBox()
        Me.lblNomFichierGénéré = New System.Windows.Forms.Label()
        Me.lblExtensionPDF = New System.Windows.Forms.Label()
        Me.btnSeparationPages = New System.Windows.Forms.Button()
        CType(Me.visuPagePDF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssInfos.SuspendLayout()
        Me.SuspendLayout()
        '
        'visuPagePDF
        '
        Me.visuPagePDF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.visuPagePDF.Enabled = True
        Me.visuPagePDF.Location = New System.Drawing.Point(261, 127)
        Me.visuPagePDF.Name = "visuPagePDF"
        Me.visuPagePDF.OcxState = CType(resources.GetObject("visuPagePDF.OcxState"), System.Windows.Forms.AxHost.State)
        Me.visuPagePDF.Size = New System.Drawing.Size(496, 462)
        Me.visuPagePDF.TabIndex = 0
        '
        'lblNomFichier
        '
        Me.lblNomFichier.AutoSize = True
        Me.lblNomFichier.Location = New System.Drawing.Point(156, 21)
        Me.lblNomFichier.Name = "lblNomFichier"
        Me.lblNomFichier.Size = New System.Drawing.Size(166, 13)
        Me.lblNomFichier.TabIndex = 1
        Me.lblNomFichier.Text = "<nom du fichier PDF à découper>"
        '
        'lblDossierDestination
        '
        Me.lblDossierDestination.AutoSize = True
        Me.lblDossierDestination.Location = New System.Drawing.Point(155, 55)
        Me.lblDossierDestination.Name = "lblDossierDestination"
        Me.lblDossierDestination.Size = New System.Drawing.Size(121, 13)
        Me.lblDossierDestination.TabIndex = 2
        Me.lblDossierDestination.Text = "<dossier de destination>"
        '
        'twPages
        '
        Me.twPages.FullRowSelect = True
        Me.twPages.LineColor = System.Drawing.Color.DarkRed
        Me.twPages.Location = New System.Drawing.Point(12, 127)
        Me.twPages.Name = "twPages"
        Me.twPages.Size = New System.Drawing.Size(243, 462)
        Me.twPages.TabIndex = 3
        '
        'ofdFichierSource
        '
        Me.ofdFichierSource.Filter = "Fichier PDF|*.pdf"
        Me.ofdFichierSource.Title = "Sélection du fichier source"
        '
        'ssInfos
        '
        Me.ssInfos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspbDecoupe, Me.tsslEnCours})
        Me.ssInfos.Location = New System.Drawing.Point(0, 659)
        Me.ssInfos.Name = "ssInfos"
        Me.ssInfos.Size = New System.Drawing.Size(757, 22)
        Me.ssInfos.TabIndex = 4
        Me.ssInfos.Text = "<infos>"
        '
        'tspbDecoupe
        '
        Me.tspbDecoupe.Name = "tspbDecoupe"
        Me.tspbDecoupe.Size = New System.Drawing.Size(100, 16)
        '
        'tsslEnCours
        '
        Me.tsslEnCours.Name = "tsslEnCours"
        Me.tsslEnCours.Size = New System.Drawing.Size(141, 17)
        Me.tsslEnCours.Text = "<en attente de découpe>"
        '
        'fbdDossierDestination
        '
        Me.fbdDossierDestination.Description = "Sélectionnez le dossier de destination"
        '
        'btnFichierSource
        '
        Me.btnFichierSource.Location = New System.Drawing.Point(22, 15)
        Me.btnFichierSource.Name = "btnFichierSource"
        Me.btnFichierSource.Size = New System.Drawing.Size(132, 24)
        Me.btnFichierSource.TabIndex = 5
        Me.btnFichierSource.Text = "Fichier source"
        Me.btnFichierSource.UseVisualStyleBackColor = True
        '
        'btnDossierDestination
        '
        Me.btnDossierDestination.Location = New System.Drawing.Point(22, 50)
        Me.btnDossierDestination.Name = "btnDossierDestination"
        Me.btnDossierDestination.Size = New System.Drawing.Size(131, 23)
        Me.btnDossierDestination.TabIndex = 6
        Me.btnDossierDestination.Text = "Dossier de destination"
        Me.btnDossierDestination.UseVisualStyleBackColor = True
        '
        'btnInsertionSeparateur
        '
        Me.btnInsertionSeparateur.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnInsertionSeparateur.Location = New System.Drawing.Point(3, 633)
        Me.btnInsertionSeparateur.Name = "btnInsertionSeparateur"
        Me.btnInsertionSeparateur.Size = New System.Drawing.Size(135, 23)
        Me.btnInsertionSeparateur.TabIndex = 7
        Me.btnInsertionSeparateur.Text = "Insertion séparateur"
        Me.btnInsertionSeparateur.UseVisualStyleBackColor = True
        '
        'btnDecoupe
        '
        Me.btnDecoupe.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDecoupe.BackColor = System.Drawing.Color.LightGreen
        Me.btnDecoupe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecoupe.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.btnDecoupe.Location = New System.Drawing.Point(626, 633)
        Me.btnDecoupe.Name = "btnDecoupe"
        Me.btnDecoupe.Size = New System.Drawing.Size(131, 23)
        Me.btnDecoupe.TabIndex = 8
        Me.btnDecoupe.Text = "Découpe"
        Me.btnDecoupe.UseVisualStyleBackColor = False
        '
        'btnRAZ
        '
        Me.btnRAZ.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRAZ.Location = New System.Drawing.Point(423, 633)
        Me.btnRAZ.Name = "btnRAZ"
        Me.btnRAZ.Size = New System.Drawing.Size(75, 23)
        Me.btnRAZ.TabIndex = 9
        Me.btnRAZ.Text = "RAZ"
        Me.btnRAZ.UseVisualStyleBackColor = True
        '
        'btnSuppressionSeparateur
        '
        Me.btnSuppressionSeparateur.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSuppressionSeparateur.Location = New System.Drawing.Point(141, 633)
        Me.btnSuppressionSeparateur.Name = "btnSuppressionSeparateur"
        Me.btnSuppressionSeparateur.Size = New System.Drawing.Size(135, 23)
        Me.btnSuppressionSeparateur.TabIndex = 10
        Me.btnSuppressionSeparateur.Text = "Suppression séparateur"
        Me.btnSuppressionSeparateur.UseVisualStyleBackColor = True
        '
        'tbNomFichierSortie
        '
        Me.tbNomFichierSortie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbNomFichierSortie.ForeColor = System.Drawing.Color.DarkRed
        Me.tbNomFichierSortie.Location = New System.Drawing.Point(158, 91)
        Me.tbNomFichierSortie.Name = "tbNomFichierSortie"
        Me.tbNomFichierSortie.Size = New System.Drawing.Size(281, 20)
        Me.tbNomFichierSortie.TabIndex = 15
        Me.tbNomFichierSortie.Text = "_nom du fichier généré_"
        '
        'lblNomFichierGénéré
        '
        Me.lblNomFichierGénéré.AutoSize = True
        Me.lblNomFichierGénéré.Location = New System.Drawing.Point(37, 94)
        Me.lblNomFichierGénéré.Name = "lblNomFichierGénéré"
        Me.lblNomFichierGénéré.Size = New System.Drawing.Size(117, 13)
        Me.lblNomFichierGénéré.TabIndex = 16
        Me.lblNomFichierGénéré.Text = "Nom du fichier généré :"
        Me.lblNomFichierGénéré.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExtensionPDF
        '
        Me.lblExtensionPDF.AutoSize = True
        Me.lblExtensionPDF.Location = New System.Drawing.Point(445, 94)
        Me.lblExtensionPDF.Name = "lblExtensionPDF"
        Me.lblExtensionPDF.Size = New System.Drawing.Size(31, 13)
        Me.lblExtensionPDF.TabIndex = 17
        Me.lblExtensionPDF.Text = ".PDF"
        Me.lblExtensionPDF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSeparationPages
        '
        Me.btnSeparationPages.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSeparationPages.Enabled = False
        Me.btnSeparationPages.Location = New System.Drawing.Point(282, 633)
        Me.btnSeparationPages.Name = "btnSeparationPages"
        Me.btnSeparationPages.Size = New System.Drawing.Size(135, 23)
        Me.btnSeparationPages.TabIndex = 18
        Me.btnSeparationPages.Text = "Séparation des pages"
        Me.btnSeparationPages.UseVisualStyleBackColor = True
        '
        'frmPrincipal
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(757, 681)
        Me.Controls.Add(Me.btnSeparationPages)
        Me.Controls.Add(Me.lblExtensionPDF)
        Me.Controls.Add(Me.lblNomFichierGénéré)
        Me.Controls.Add(Me.tbNomFichierSortie)
        Me.Controls.Add(Me.btnSuppressionSeparateur)
        Me.Controls.Add(Me.btnRAZ)
        Me.Controls.Add(Me.btnDecoupe)
        Me.Controls.Add(Me.btnInsertionSeparateur)
        Me.Controls.Add(Me.btnDossierDestination)
        Me.Controls.Add(Me.btnFichierSource)
        Me.Controls.Add(Me.ssInfos)
        Me.Controls.Add(Me.twPages)
        Me.Controls.Add(Me.lblDossierDestination)
        Me.Controls.Add(Me.lblNomFichier)
        Me.Controls.Add(Me.visuPagePDF)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrincipal"
        Me.Text = "Découpe PDF"
        CType(Me.visuPagePDF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssInfos.ResumeLayout(False)
        Me.ssInfos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents visuPagePDF As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents lblNomFichier As System.Windows.Forms.Label
    Friend WithEvents lblDossierDestination As System.Windows.Forms.Label
    Friend WithEvents twPages As System.Windows.Forms.TreeView
    Friend WithEvents ofdFichierSource As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ssInfos As System.Windows.Forms.StatusStrip
    Friend WithEvents fbdDossierDestination As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnFichierSource As System.Windows.Forms.Button
    Friend WithEvents btnDossierDestination As System.Windows.Forms.Button
    Friend WithEvents btnInsertionSeparateur As System.Windows.Forms.Button
    Friend WithEvents btnDecoupe As System.Windows.Forms.Button
    Friend WithEvents btnRAZ As System.Windows.Forms.Button
    Friend WithEvents tsslEnCours As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tspbDecoupe As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnSuppressionSeparateur As System.Windows.Forms.Button
    Friend WithEvents tbNomFichierSortie As System.Windows.Forms.TextBox
    Friend WithEvents lblNomFichierGénéré As System.Windows.Forms.Label
    Friend WithEvents lblExtensionPDF As System.Windows.Forms.Label
    Friend WithEvents btnSeparationPages As System.Windows.Forms.Button
End Class
