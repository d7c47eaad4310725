Imports App.Versioning
Imports TextResources

Namespace spinaltern
Public Class Form1
    Public MonGestionnaire As New GestionnaireMontante() ' Instance unique du gestionnaire
    Public IsLicenceValide As Boolean = False
    Private mouseDownLocation As Object = Nothing
    Private lastClickLocation As Point = Point.Empty ' Pour stocker où l'utilisateur a cliqué
    Private showFeedback As Boolean = False ' Drapeau pour savoir si le point de clic doit être affiché
    Private tempoBouclage As Integer = 200 ' Valeur par défaut (200ms)
    Private tempoJeu As Integer = 500
    Public lastNumSorti As Integer
    Public Shared joueCouleurs As Boolean = False
    Public Shared joueParites As Boolean = False
    Public Shared joueRange As Boolean = False
    Public SeuilCouleurs As Integer = 3
    Public SeuilParites As Integer = 5
    Public SeuilRange As Integer = 4
    Public modeSeriesActif As Boolean = True
    Public modeAlternanceActif As Boolean = False

    Dim monApp As New GestionnaireMontante()


    ' --- GESTION DE LA LICENCE --- 
    ''' <summary>
    ''' Gestionnaire de l'initialisation du Formulaire
    ''' </summary>

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' --- INITIALISATION UNIQUE (set and forget) ---
        '  --- INITIALISATION DE LA LICENCE ET FICHIER CONFIG APPSETTINGS ---
        If My.Settings.UpgradeRequired Then
            Try
                ' If Upgrade throws, UpgradeRequired stays True, so the upgrade is tried again at
                ' the next start. Loading continues either way.
                My.Settings.Upgrade()
                My.Settings.UpgradeRequired = False
                My.Settings.Save()
            Catch ex As Exception
                MessageBox.Show(StringTable.GetString61() & ex.Message, StringTable.GetString62(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If

        ' ---------------------------------------------------------
        ' PROCEDURES DE VERIFICATION DE LICENCE (set & forget)
        ' ---------------------------------------------------------

        lstHistorique.DrawMode = DrawMode.OwnerDrawFixed
        ' Peuplement de ChoixMontante
        cbxChoixMontante.DataSource = System.Enum.GetValues(GetType(TypeMontante))
        If cbxChoixMontante.Items.Count > 0 Then cbxChoixMontante.SelectedIndex = 0
        LabelVisuelSequence.Text = MonGestionnaire.ObtenirVisuelSequence(StringTable.GetString63())


        Try
            ' The expected key is derived from this machine's hardware ID, so a licence stored on
            ' another machine does not match.
            Dim motDePasseGenere As String = GenererCle(GetHardwareID())
            If My.Settings.licence <> motDePasseGenere Then
                Dim frm As New FrmDemandeLicence()
                If frm.ShowDialog() = DialogResult.OK Then
                    ' My.Settings.licence is read again after the dialog closes. Anything but a
                    ' match ends the process.
                    If My.Settings.licence = motDePasseGenere Then
                        IsLicenceValide = True
                    Else
                        IsLicenceValide = False
                        Me.Text = My.Application.Info.ProductName & My.Settings.version & StringTable.GetString64()
                        Environment.Exit(0)
                    End If
                Else
                    IsLicenceValide = False
                    Environment.Exit(0)
                End If
            Else
                IsLicenceValide = True
            End If

            If IsLicenceValide Then
                ' A matching key must also pass checkLIcence before the title is set. A failure
                ' ends the process.
                If Not checkLIcence() Then
                    IsLicenceValide = False
                    MsgBox(StringTable.GetString65(), MsgBoxStyle.Information)
                    Me.Close()
                    Environment.Exit(0)
                End If
            End If

            If IsLicenceValide Then
                Me.Text = My.Application.Info.ProductName & My.Settings.version & StringTable.GetString66()
            End If

        Catch ex As Exception
            ' Any exception during the licence steps ends the process.
            IsLicenceValide = False
            MsgBox(StringTable.GetString67(), MsgBoxStyle.Critical)
            Environment.Exit(0)
        End Try

        ' Setting Value from code does not raise Scroll, so each label is written here from the
        ' same threshold.
        trkCouleurs.Value = SeuilCouleurs
        lblCouleurs.Text = StringTable.GetString68() & SeuilCouleurs
        trkParites.Value = SeuilParites
        lblParites.Text = StringTable.GetString69() & SeuilParites
        trkManquePasse.Value = SeuilRange
        lblRange.Text = StringTable.GetString70() & SeuilRange
        '--- CETTE PROCEDURE DOIT ÊTRE EN DERNIER CADRE
        CenterToScreen()
        ' This runs only after the licence checks, which end the process on failure.
        InitialiserDictionnaires()
    End Sub

    'Préparation et vérif. du tirage
    Private Sub TraiterTirage(sorti As Integer)

        lblDansBandeau.Visible = False
        ' Draws are refused and the process ends when the licence was not accepted at load.
        If Not IsLicenceValide Then
            System.Environment.Exit(0)
            Return
        End If

        If Not showFeedback Then
            showFeedback = True
        End If

        lblAffHisto.Visible = False 'quand la boucle tourne, il faut cacher le msg début de séquence
        EnregistrerTirage(sorti)

        EnregistrerNouveauTirageDansHistorique(sorti)
        For Each chance In ChancesAutorisees
            CalculerAlternancesEtSeries(sorti, chance)
        Next

        VerifierEtAfficherAlertes()
        RouletteHelper.GetBetsForNumber(sorti)

    End Sub


    Private Sub PicTapis_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PicTapis.Paint
        ' --- Elargissement gauche-droite mais léger. Travail sur tapis_V4.png ---
        Dim displayWidth As Integer = PicTapis.ClientSize.Width
        Dim displayHeight As Integer = PicTapis.ClientSize.Height

        ' Point.Empty means no marker is shown. A real click at (0, 0) cannot collide with it,
        ' since the click handler rejects anything left of 0.14.
        If lastClickLocation <> Point.Empty Then
            ' Utiliser AntiAlias pour un meilleur rendu PDF/Affichage
            e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

            ' 1. DESSIN DU CADRE (Le cadre de la zone de combat)
            Using penTapis As Pen = New Pen(Color.Cyan, 2)
                ' This frame, 0.13 to 0.87 wide, is only drawn. Hit-testing uses the separate 0.14
                ' to 0.86 bounds in PicTapis_MouseClick, so moving one does not move the other.
                Dim gameZone As New Rectangle(
                CInt(displayWidth * 0.13),
                CInt(displayHeight * 0.02),
                CInt(displayWidth * 0.74),
                CInt(displayHeight * 0.96)
                    )
                e.Graphics.DrawRectangle(penTapis, gameZone)
            End Using

            ' 2. DESSIN DU FEEDBACK DE CLIC CIBLE
            Dim feedbackSize As Integer = 35 ' Diamètre de la cible, taille en unité de pixels
            ' feedbackSize \ 2 is integer division, so the 35-pixel circle starts 17 pixels up and
            ' left of the click.
            Dim feedbackRect As New Rectangle(
            lastClickLocation.X - feedbackSize \ 2,
            lastClickLocation.Y - feedbackSize \ 2,
            feedbackSize, feedbackSize
                )

            ' Rappel : Brush et Pen nécessitent 'using' pour disposer correctement
            Using brush As New SolidBrush(Color.FromArgb(200, 212, 175, 55)) ' Gold transparent
                e.Graphics.FillEllipse(brush, feedbackRect)
            End Using

            Using penFeedback As New Pen(Color.White, 2)
                e.Graphics.DrawEllipse(penFeedback, feedbackRect)
            End Using
        End If
    End Sub


    ' --- GESTION DU CLIC SUR LE TAPIS ---
    Private Sub PicTapis_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PicTapis.MouseClick
        Dim displayWidth As Double = PicTapis.ClientSize.Width
        Dim displayHeight As Double = PicTapis.ClientSize.Height
        ' Positions are fractions of the control's client area, not of the image drawn inside it
        ' with Zoom. Every bound below is therefore relative to the control.
        Dim clickX As Double = e.X / displayWidth
        Dim clickY As Double = e.Y / displayHeight

        ' 1. VÉRIFIER SI LE CLIC EST DANS LA ZONE DE JEU ACTIVE (ignorer le fond/hors jeu)
        If clickX < 0.14 Or clickX > (0.14 + 0.72) Or clickY < 0.01 Or clickY > 0.99 Then
            Exit Sub ' Clic hors zone de jeu, ignoré
        End If

        ' Necessaire pour que la cible reste visible
        lastClickLocation = e.Location
        ' Invalidate triggers PicTapis_Paint, which draws the marker only while lastClickLocation
        ' is set.
        Me.PicTapis.Invalidate()
        feedbackTimer.Start()

        ' 2. GÉRER LA ZONE ZÉRO (Haut du tapis) - Action s'effectue quand le clic cible le bloc zéro
        If clickY < 0.10 Then ' Zone zéro
            ' The zero cell spans the top 10 percent of the height across the whole active width.
            ' It returns before column and row are computed.
            lastNumSorti = 0
            TraiterTirage(0)
            Exit Sub
        End If

        ' 3. DÉTERMINER LA COLONNE BASÉE SUR X (3 colonnes)
        Dim posColonne As Double = (clickX - 0.14) / 0.72
        Dim colonne As Integer = 0
        If posColonne < 0.333 Then
            colonne = 1
        ElseIf posColonne < 0.666 Then
            colonne = 2
        Else
            colonne = 3
        End If

        ' 4. DÉTERMINER LA RANGÉE BASÉE SUR Y
        ' Le tapis a 12 blocs de chiffres verticaux

        Dim digitOffsetY As Double = clickY - 0.10

        'Hauteur d'une rangée de chiffres
        Dim zoneHauteurChance As Double = 0.07333333333333333

        ' Trouver l'indice du chiffre cliqué (0-11)
        Dim rowIndex As Integer = CInt(Math.Floor(digitOffsetY / zoneHauteurChance))

        ' Assurer que l'index reste dans la plage (0 à 11)
        If rowIndex > 11 Then rowIndex = 11
        ' The twelve rows share the band from 0.10 to 0.98 (0.88 / 12 = 0.0733 each). A click
        ' between 0.98 and 0.99 gives index 12, which the clamp above folds into the last row.
        If rowIndex < 0 Then rowIndex = 0


        ' The row and column give the table number. A click at x 0.5, y 0.30 gives posColonne 0.5,
        ' so column 2, and row floor(0.20 / 0.0733) = 2, so 2 * 3 + 2 = 8. Rows 0 to 11 and
        ' columns 1 to 3 keep the result between 1 and 36.
        Dim tirage As Integer = rowIndex * 3 + colonne

        ' 5. APPEL DE LA PROCEDURE PRINCIPALE pour vérifs.
        lastNumSorti = tirage
        TraiterTirage(tirage)
    End Sub

    Private Sub EnregistrerTirage(numero As Integer)
        Dim libelle As String = StringTable.GetString76()
        If numero = 0 Then
            libelle = StringTable.GetString77()
        ElseIf IsNumberInSpot(numero, StringTable.GetString63()) Then
            libelle = StringTable.GetString78()
        End If

        Dim etiquette1 As String = GetSpotLabel(numero, StringTable.GetString79())
        Dim etiquette2 As String = GetSpotLabel(numero, StringTable.GetString80())
        Dim largeur As Integer = 6
        ' Fields are padded to fixed widths, so 7 becomes "07". PadLeft and PadRight never
        ' truncate, so a longer label widens its line.
        Dim numTexte As String = numero.ToString().PadLeft(2, "0"c)
        Dim libelleTexte As String = libelle.PadRight(largeur)
        Dim etiquette1Texte As String = etiquette1.PadRight(5)
        Dim ligne As String = String.Format(StringTable.GetString81(), numTexte, libelleTexte, etiquette1Texte, etiquette2)
        ' Inserting at 0 keeps the newest draw at the top.
        lstHistorique.Items.Insert(0, ligne)
    End Sub

    ''' <summary>
    ''' Only missing keys are added, so a second call keeps the totals already stored for each
    ''' chance.
    ''' </summary>
    Public Shared Sub InitialiserDictionnaires()
        For Each cle In ChancesAutorisees
            If Not TotalPertes.ContainsKey(cle) Then TotalPertes.Add(cle, 0)
            If Not PalierActuel.ContainsKey(cle) Then PalierActuel.Add(cle, 0)
            If Not DerniereMiseJouee.ContainsKey(cle) Then DerniereMiseJouee.Add(cle, 0)
            If Not ActuelsEcarts.ContainsKey(cle) Then ActuelsEcarts.Add(cle, 0)
            If Not ActuelsEcartsSeries.ContainsKey(cle) Then ActuelsEcartsSeries.Add(cle, 0)
            If Not ActuelsEcartsAlternance.ContainsKey(cle) Then ActuelsEcartsAlternance.Add(cle, 0)
        Next
    End Sub

    Private Sub lstHistorique_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstHistorique.DrawItem
        e.DrawBackground() ' Garde le fond par défaut (bleu si sélectionné)
        ' Index is -1 when there is no item to draw. The background is still painted first.
        If e.Index < 0 Then Exit Sub
        Dim item As String = lstHistorique.Items(e.Index).ToString()

        ' Par défaut, du texte blanc (contraste avec le fond sombre)
        Dim brush As Brush = Brushes.White

        ' On teste le FLAG de sélection . item "Selected" est un flag (enum bit case)
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            ' Fond Bleu de sélection
            e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            ' Brushes.White is a shared system brush and must not be disposed, unlike the brushes
            ' created with Using in PicTapis_Paint.
            brush = Brushes.White ' Texte blanc pour le contraste
        End If

        ' Dessin du texte
        e.Graphics.DrawString(item, e.Font, brush, e.Bounds.X, e.Bounds.Y)
        e.DrawFocusRectangle() ' Trace le cadre de focus s'il y en a un
    End Sub

    Private Sub chkRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkRange.CheckedChanged
        joueRange = Not joueRange
    End Sub


    Private Sub chkCouleurs_CheckedChanged(sender As Object, e As EventArgs) Handles chkCouleurs.CheckedChanged
        joueCouleurs = Not joueCouleurs
    End Sub

    Private Sub chkParites_CheckedChanged(sender As Object, e As EventArgs) Handles chkParites.CheckedChanged
        joueParites = Not joueParites
    End Sub


    ''' <summary>
    ''' The timer is one-shot: it stops itself, clears the marker and repaints. The marker therefore
    ''' stays for one Interval, which the designer sets to 500 ms.
    ''' </summary>
    Private Sub feedbackTimer_Tick(sender As Object, e As EventArgs) Handles feedbackTimer.Tick
        feedbackTimer.Stop()
        lastClickLocation = Point.Empty
        Me.PicTapis.Invalidate()
    End Sub

    ''' <summary>
    ''' The threshold range of 0 to 50 comes from the TrackBar Maximum set in the designer.
    ''' </summary>
    Private Sub trkManquePasse_Scroll(sender As Object, e As EventArgs) Handles trkManquePasse.Scroll
        lblRange.Text = StringTable.GetString82() & trkManquePasse.Value
        SeuilRange = trkManquePasse.Value
    End Sub

    Private Sub trkCouleurs_Scroll(sender As Object, e As EventArgs) Handles trkCouleurs.Scroll
        lblCouleurs.Text = StringTable.GetString68() & trkCouleurs.Value
        SeuilCouleurs = trkCouleurs.Value
    End Sub


    Private Sub trkParites_Scroll(sender As Object, e As EventArgs) Handles trkParites.Scroll
        lblParites.Text = StringTable.GetString69() & trkParites.Value
        SeuilParites = trkParites.Value
    End Sub

    Private Sub cbxChoixMontante_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxChoixMontante.SelectedIndexChanged
        If cbxChoixMontante.SelectedItem IsNot Nothing Then
            ' On peut directement utiliser l'objet sélectionné car on a mis TypeMontante en DataSource
            MonGestionnaire.TypeActuel = CType(cbxChoixMontante.SelectedItem, TypeMontante)

            LabelVisuelSequence.Text = MonGestionnaire.ObtenirVisuelSequence(StringTable.GetString63())
            If cbxChoixMontante.SelectedItem AndAlso _
                cbxChoixMontante.SelectedItem.ToString().Equals(StringTable.GetString83(), StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show(StringTable.GetString84(), StringTable.GetString85(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub RadioButtonSeries_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSeries.CheckedChanged
        ' Both radio handlers fire when the choice changes. The Checked test lets only the newly
        ' checked button set the flags, which keeps the two modes exclusive.
        If RadioButtonSeries.Checked Then
            'séries concrètes de montantes
            modeSeriesActif = True
            modeAlternanceActif = False
        End If
    End Sub

    Private Sub RadioButtonAlternance_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAlternance.CheckedChanged
        If RadioButtonAlternance.Checked Then

            modeAlternanceActif = True
            modeSeriesActif = False
        End If
    End Sub


    Private Sub BtnValiderSequence_Click(sender As Object, e As EventArgs) Handles BtnValiderSequence.Click
        Try
            ' 1. On sépare la chaîne par les virgules
            Dim parts As String() = TextBoxSequencePerso.Text.Split(
                New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim tempList As New List(Of Decimal)

            ' Parsing stops at the first bad item, so SequencePerso is replaced only when every
            ' item parses. Empty entries, as in "1,,2", are dropped.
            For Each p As String In parts
                ' 2. ALLÈGEMENT : On accepte le point et le virgule pour le décimal (optionnel)
                Dim val As Decimal
                ' Note : InvariantCulture permet d'accepter '.' pour le décimal
                If Decimal.TryParse(p.Trim(), System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.InvariantCulture, val) OrElse
               Decimal.TryParse(p.Trim(), val) Then
                    tempList.Add(val)
                Else
                    ' 3. RÉACTIVITÉ : On affiche l'élément fautif et on arrête tout
                    MessageBox.Show(String.Format(StringTable.GetString86(), p), StringTable.GetString87(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next

            ' 4. Si TOUT est correct, on valide
            If tempList.Count > 0 Then
                MonGestionnaire.SequencePerso = tempList
                LabelVisuelSequence.Text = MonGestionnaire.ObtenirVisuelSequence(StringTable.GetString63())
            Else
                MessageBox.Show(StringTable.GetString88(), StringTable.GetString87(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Sécurité supplémentaire en cas d'erreur inattendue
            MessageBox.Show(StringTable.GetString89() & ex.Message, StringTable.GetString90(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The method returns to the message loop at each Await. The form, including table clicks,
    ''' stays usable while a file is being played.
    ''' </summary>
    Private Async Sub btnChargerFichier_Click(sender As Object, e As EventArgs) Handles btnChargerFichier.Click

        Using openFileDialog As New OpenFileDialog()
            openFileDialog.Title = StringTable.GetString283()
            openFileDialog.Filter = StringTable.GetString284()

            If openFileDialog.ShowDialog() = DialogResult.OK Then
                Try
                    ' Lecture du fichier : supporte le format "1,15,30\n0,5,22" ou tout sur une ligne
                    Dim tousLesNumeros As String = System.IO.File.ReadAllText(openFileDialog.FileName)
                    ' Numbers may be separated by line breaks, commas, semicolons or spaces. Items
                    ' that are not integers from 0 to 36 are skipped and not counted.
                    Dim numeros() As String = tousLesNumeros.Split(New Char() {vbCr, vbLf, ","c, ";"c, " "c}, StringSplitOptions.RemoveEmptyEntries)

                    Dim nbTirages As Integer = 0
                    For Each numStr In numeros
                        Dim num As Integer
                        If Integer.TryParse(numStr.Trim(), num) AndAlso num >= 0 AndAlso num <= 36 Then
                            ' 1. Affichage visuel unique
                            lblAffHisto.Text = num.ToString()
                            lblAffHisto.Visible = True

                            ' 2. Traitement avec donnée en revue et tempo
                            lastNumSorti = num
                            TraiterTirage(num)

                            ' 3. Rafraîchissement de l'interface
                            System.Windows.Forms.Application.DoEvents()
                            nbTirages += 1

                            ' 4. Tempo au choix
                            Await Task.Delay(tempoJeu)
                        End If
                    Next

                    MessageBox.Show(String.Format(StringTable.GetString285(), nbTirages), StringTable.GetString286(), MessageBoxButtons.OK, MessageBoxIcon.Information)

                Catch ex As Exception
                    MessageBox.Show(StringTable.GetString287() & ex.Message, StringTable.GetString90(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End Using
    End Sub

    Private Sub nrcTempo_ValueChanged(sender As Object, e As EventArgs) Handles nrcTempo.ValueChanged
        tempoJeu = Convert.ToInt32(nrcTempo.Value)
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        ' The six keys are the same strings matched in TraiterTirage.
        Me.MonGestionnaire.ResetChance(StringTable.GetString72(), True)
        Me.MonGestionnaire.ResetChance(StringTable.GetString73(), True)
        Me.MonGestionnaire.ResetChance(StringTable.GetString63(), True)
        Me.MonGestionnaire.ResetChance(StringTable.GetString71(), True)
        Me.MonGestionnaire.ResetChance(StringTable.GetString74(), True)
        Me.MonGestionnaire.ResetChance(StringTable.GetString75(), True)


        ' Only the display lists and the banner are cleared. Thresholds and the selected
        ' progression stay as set.
        lstHistorique.Items.Clear()
        listBoxAlertes.Items.Clear()
        TextBandeauSequence.Clear()
    End Sub
End Class
End Namespace
