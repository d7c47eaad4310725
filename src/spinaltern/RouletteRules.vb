' Holds shared state for tracking roulette draws and turns each new number into per-number
' statistics, per-bet counters and on-screen alerts. Spots is the central table: membership is
' decided through it, and the other keyed tables reuse its keys. For each draw,
' EnregistrerNouveauTirageDansHistorique has to run first, because it appends the number that
' CalculerAlternancesEtSeriesPourTirage and CalculerAlternancesEtSeries then compare with the
' entry before it. VerifierEtAfficherAlertes reads the counters of the active mode, settles any
' chance in play against Form1.lastNumSorti, starts play on chances whose counter reaches the
' form's threshold, and writes to Form1's list box and text box. Every member is Shared, so all
' callers work on the same dictionaries.
Imports TextResources
Namespace spinaltern
Public Class RouletteRules
    Public Shared MiseAfaire As Decimal
    Public Shared multiplicateurGain As Decimal

    ''' <summary>
    ''' Per-key statistics record. Ecart counts draws since the key last came out, and Frequence
    ''' counts how often it came out. Both start at 0.
    ''' </summary>
    Public Class StatistiqueNumero
        Public Property Numero As String
        Public Property Ecart As Integer = 0
        Public Property Frequence As Integer = 0
    End Class

    ''' <summary>
    ''' Keyed by the text "0" to "36". It is filled by InitialiserDicoStats and updated on each
    ''' draw.
    ''' </summary>
    Public Shared DicoStats As New Dictionary(Of String, StatistiqueNumero)
    ''' <summary>
    ''' Keyed by the lowercased Spots names. In this class only Frequence is updated, once per draw
    ''' for every spot holding the drawn number.
    ''' </summary>
    Public Shared DicoStatsBlackliste As New Dictionary(Of String, StatistiqueNumero)

    Public Shared DicoSnapshotsGain As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Every drawn number in arrival order. The counter routines treat the second-to-last entry as
    ''' the previous draw, so the current draw must already be appended when they run.
    ''' </summary>
    Public Shared HistoriqueChronologique As New List(Of Integer)
    ''' <summary>
    ''' Marks which chance is currently being played. The start branch of VerifierEtAfficherAlertes
    ''' sets one chance True and its opposite False, so at most one of a pair is active through that
    ''' path.
    ''' </summary>
    Public Shared EnCoursDeJeu As New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Counters for the two modes. VerifierEtAfficherAlertes reads one dictionary or the other
    ''' depending on Form1.modeSeriesActif.
    ''' </summary>
    Public Shared ActuelsEcartsSeries As New Dictionary(Of String, Integer)
    Public Shared ActuelsEcartsAlternance As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' One integer per key. For every key that also exists in Spots, the ratio times the spot's
    ''' size is 36: 18-number spots map to 2 (18×2) and 12-number spots map to 3 (12×3).
    ''' </summary>
    Public Shared ReadOnly Ratios As New Dictionary(Of String, Integer) From {
            {StringTable.GetString63(), 2}, {StringTable.GetString71(), 2}, {StringTable.GetString75(), 2}, {StringTable.GetString74(), 2},
            {StringTable.GetString72(), 2}, {StringTable.GetString73(), 2}, {StringTable.GetString185(), 3}, {StringTable.GetString186(), 3},
            {StringTable.GetString187(), 3}, {StringTable.GetString188(), 3}, {StringTable.GetString189(), 3}, {StringTable.GetString190(), 3}, {StringTable.GetString191(), 6},
            {StringTable.GetString192(), 12}, {StringTable.GetString193(), 9}, {StringTable.GetString194(), 18}, {StringTable.GetString195(), 36}, {StringTable.GetString196(), 36},
            {StringTable.GetString197(), 36}, {StringTable.GetString198(), 36}
        }

    ''' <summary>
    ''' GetString199 maps to 17, which matches the 17 numbers of its Spots entry. GetString200 maps
    ''' to 6, and every other key maps to 1.
    ''' </summary>
    Public Shared ReadOnly Pieces As New Dictionary(Of String, Integer) From {
            {StringTable.GetString63(), 1}, {StringTable.GetString71(), 1}, {StringTable.GetString75(), 1}, {StringTable.GetString74(), 1},
            {StringTable.GetString72(), 1}, {StringTable.GetString73(), 1}, {StringTable.GetString185(), 1}, {StringTable.GetString186(), 1},
            {StringTable.GetString187(), 1}, {StringTable.GetString188(), 1}, {StringTable.GetString189(), 1}, {StringTable.GetString190(), 1}, {StringTable.GetString191(), 1},
            {StringTable.GetString192(), 1}, {StringTable.GetString193(), 1}, {StringTable.GetString194(), 1}, {StringTable.GetString195(), 1}, {StringTable.GetString199(), 17},
            {StringTable.GetString200(), 6}
        }

    ''' <summary>
    ''' Every entry holds the Byte value 1. The keys cover the 6-, 3- and 4-number spots, the
    ''' twelve-number spots, the 18-number spots, and GetString193 and GetString195.
    ''' </summary>
    Public Shared nbElementsChance As New Dictionary(Of String, Byte) From {
            {StringTable.GetString201(), 1}, {StringTable.GetString202(), 1}, {StringTable.GetString203(), 1}, {StringTable.GetString204(), 1}, {StringTable.GetString205(), 1},
            {StringTable.GetString206(), 1}, {StringTable.GetString207(), 1}, {StringTable.GetString208(), 1}, {StringTable.GetString209(), 1}, {StringTable.GetString210(), 1},
            {StringTable.GetString211(), 1}, {StringTable.GetString212(), 1}, {StringTable.GetString213(), 1}, {StringTable.GetString214(), 1}, {StringTable.GetString215(), 1},
            {StringTable.GetString216(), 1}, {StringTable.GetString217(), 1}, {StringTable.GetString218(), 1}, {StringTable.GetString219(), 1}, {StringTable.GetString220(), 1},
            {StringTable.GetString221(), 1}, {StringTable.GetString222(), 1}, {StringTable.GetString223(), 1}, {StringTable.GetString224(), 1}, {StringTable.GetString225(), 1},
            {StringTable.GetString226(), 1}, {StringTable.GetString227(), 1}, {StringTable.GetString228(), 1}, {StringTable.GetString229(), 1}, {StringTable.GetString230(), 1},
            {StringTable.GetString231(), 1}, {StringTable.GetString232(), 1}, {StringTable.GetString188(), 1}, {StringTable.GetString189(), 1}, {StringTable.GetString190(), 1},
            {StringTable.GetString185(), 1}, {StringTable.GetString186(), 1}, {StringTable.GetString187(), 1}, {StringTable.GetString193(), 1}, {StringTable.GetString63(), 1},
            {StringTable.GetString71(), 1}, {StringTable.GetString75(), 1}, {StringTable.GetString74(), 1}, {StringTable.GetString72(), 1}, {StringTable.GetString73(), 1},
            {StringTable.GetString195(), 1}, {StringTable.GetString233(), 1}, {StringTable.GetString234(), 1}, {StringTable.GetString235(), 1}, {StringTable.GetString236(), 1},
            {StringTable.GetString237(), 1}, {StringTable.GetString238(), 1}, {StringTable.GetString239(), 1}, {StringTable.GetString240(), 1}, {StringTable.GetString241(), 1},
            {StringTable.GetString242(), 1}, {StringTable.GetString243(), 1}, {StringTable.GetString244(), 1}
        }

    ''' <summary>
    ''' The six 18-number keys. VerifierEtAfficherAlertes only considers keys in this set. The
    ''' comparer is the default case-sensitive one, unlike the case-insensitive Spots.
    ''' </summary>
    Public Shared ReadOnly ChancesAutorisees As New HashSet(Of String) From {
            StringTable.GetString63(), StringTable.GetString71(), StringTable.GetString75(), StringTable.GetString74(), StringTable.GetString72(), StringTable.GetString73()
        }

    ''' <summary>
    ''' TotalPertes, PalierActuel and DerniereMiseJouee are keyed per chance and get their starting
    ''' values from InitialiserDonneesPourChance.
    ''' </summary>
    Public Shared TotalPertes As New Dictionary(Of String, Decimal)

    Public Shared PalierActuel As New Dictionary(Of String, Integer)

    Public Shared DerniereMiseJouee As New Dictionary(Of String, Decimal)

    ''' <summary>
    ''' Number sets per bet key, looked up case-insensitively. Examples: GetString75 yields 2,4,…,36
    ''' (Range(1,18) doubled), GetString74 yields 1,3,…,35, and GetString188 holds numbers with
    ''' remainder 1 mod 3. GetString199, GetString200 and GetString245 (17, 12 and 8 numbers)
    ''' together cover 0 to 36 exactly once. Zero appears only there and in GetString211 and
    ''' GetString246, so IsNumberInSpot(0, k) is False for all six 18-number keys.
    ''' </summary>
    Public Shared Spots As New Dictionary(Of String, Integer())(StringComparer.OrdinalIgnoreCase) From {
            {StringTable.GetString75(), Enumerable.Range(1, 18).Select(Function(i) i * 2).ToArray()},
            {StringTable.GetString74(), Enumerable.Range(0, 18).Select(Function(i) i * 2 + 1).ToArray()},
            {StringTable.GetString63(), {1, 3, 5, 7, 9, 12, 14, 16, 18, 19, 21, 23, 25, 27, 30, 32, 34, 36}},
            {StringTable.GetString71(), {2, 4, 6, 8, 10, 11, 13, 15, 17, 20, 22, 24, 26, 28, 29, 31, 33, 35}},
            {StringTable.GetString199(), {22, 18, 29, 7, 28, 12, 35, 3, 26, 0, 32, 15, 19, 4, 21, 2, 25}},
            {StringTable.GetString200(), {27, 13, 36, 11, 30, 8, 23, 10, 5, 24, 16, 33}},
            {StringTable.GetString245(), {1, 20, 14, 31, 9, 17, 34, 6}},
            {StringTable.GetString72(), {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18}},
            {StringTable.GetString73(), {19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}},
            {StringTable.GetString185(), {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}},
            {StringTable.GetString186(), {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}},
            {StringTable.GetString187(), {25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36}},
            {StringTable.GetString188(), {1, 4, 7, 10, 13, 16, 19, 22, 25, 28, 31, 34}},
            {StringTable.GetString189(), {2, 5, 8, 11, 14, 17, 20, 23, 26, 29, 32, 35}},
            {StringTable.GetString190(), {3, 6, 9, 12, 15, 18, 21, 24, 27, 30, 33, 36}},
            {StringTable.GetString201(), {1, 2, 3, 4, 5, 6}},
            {StringTable.GetString202(), {7, 8, 9, 10, 11, 12}},
            {StringTable.GetString203(), {13, 14, 15, 16, 17, 18}},
            {StringTable.GetString204(), {19, 20, 21, 22, 23, 24}},
            {StringTable.GetString205(), {25, 26, 27, 28, 29, 30}},
            {StringTable.GetString206(), {31, 32, 33, 34, 35, 36}},
            {StringTable.GetString207(), {10, 11, 12, 13, 14, 15}},
            {StringTable.GetString208(), {16, 17, 18, 19, 20, 21}},
            {StringTable.GetString209(), {22, 23, 24, 25, 26, 27}},
            {StringTable.GetString210(), {28, 29, 30, 31, 32, 33}},
            {StringTable.GetString233(), {1, 2, 3}},
            {StringTable.GetString234(), {4, 5, 6}},
            {StringTable.GetString235(), {7, 8, 9}},
            {StringTable.GetString236(), {10, 11, 12}},
            {StringTable.GetString237(), {13, 14, 15}},
            {StringTable.GetString238(), {16, 17, 18}},
            {StringTable.GetString239(), {19, 20, 21}},
            {StringTable.GetString240(), {22, 23, 24}},
            {StringTable.GetString241(), {25, 26, 27}},
            {StringTable.GetString242(), {28, 29, 30}},
            {StringTable.GetString243(), {31, 32, 33}},
            {StringTable.GetString244(), {34, 35, 36}},
            {StringTable.GetString211(), {0, 1, 2, 3}},
            {StringTable.GetString212(), {1, 2, 4, 5}},
            {StringTable.GetString213(), {2, 3, 5, 6}},
            {StringTable.GetString214(), {5, 6, 8, 9}},
            {StringTable.GetString215(), {7, 8, 10, 11}},
            {StringTable.GetString216(), {8, 9, 11, 12}},
            {StringTable.GetString217(), {10, 11, 13, 14}},
            {StringTable.GetString218(), {11, 12, 14, 15}},
            {StringTable.GetString219(), {13, 14, 16, 17}},
            {StringTable.GetString220(), {14, 15, 17, 18}},
            {StringTable.GetString221(), {16, 17, 19, 20}},
            {StringTable.GetString222(), {17, 18, 20, 21}},
            {StringTable.GetString223(), {19, 20, 22, 23}},
            {StringTable.GetString224(), {20, 21, 23, 24}},
            {StringTable.GetString225(), {22, 23, 25, 26}},
            {StringTable.GetString226(), {23, 24, 26, 27}},
            {StringTable.GetString227(), {25, 26, 28, 29}},
            {StringTable.GetString228(), {26, 27, 29, 30}},
            {StringTable.GetString229(), {28, 29, 31, 32}},
            {StringTable.GetString230(), {29, 30, 32, 33}},
            {StringTable.GetString231(), {31, 32, 34, 35}},
            {StringTable.GetString232(), {32, 33, 35, 36}},
            {StringTable.GetString246(), {0, 10, 20, 30}},
            {StringTable.GetString247(), {1, 11, 21, 31}},
            {StringTable.GetString248(), {2, 12, 22, 32}},
            {StringTable.GetString249(), {3, 13, 23, 33}},
            {StringTable.GetString250(), {4, 14, 24, 34}},
            {StringTable.GetString251(), {5, 15, 25, 35}},
            {StringTable.GetString252(), {6, 16, 26, 36}},
            {StringTable.GetString253(), {7, 17, 27}},
            {StringTable.GetString254(), {8, 18, 28}},
            {StringTable.GetString255(), {9, 19, 29}}
        }

    Public Shared ActuelsEcarts As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Rebuilds ActuelsEcarts with a zero counter for each Spots key, stored lowercased.
    ''' </summary>
    Public Shared Sub InitialiserDictionnaireEcarts()
        ActuelsEcarts.Clear()
        For Each cleSpot As String In Spots.Keys
            ' ContainsKey guards Add, which would throw if two keys lowered to the same text.
            Dim cleMin As String = cleSpot.ToLower()
            If Not ActuelsEcarts.ContainsKey(cleMin) Then
                ActuelsEcarts.Add(cleMin, 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets DicoStats, DicoStatsBlackliste and DicoSnapshotsGain together. There are 37 number
    ''' entries, plus one blacklist entry per spot with all counters at 0.
    ''' </summary>
    Public Shared Sub InitialiserDicoStats()
        DicoStats.Clear()
        DicoStatsBlackliste.Clear()
        DicoSnapshotsGain.Clear()
        For i As Integer = 0 To 36
            DicoStats(i.ToString()) = New StatistiqueNumero With {.Numero = i.ToString()}
        Next
        For Each kvp As KeyValuePair(Of String, Integer()) In Spots
            Dim cleMin As String = kvp.Key.ToLower()
            ' Assigning through the indexer, rather than Add, means a repeated lowercased key
            ' overwrites the earlier entry instead of throwing.
            DicoStatsBlackliste(cleMin) = New StatistiqueNumero With {.Numero = cleMin, .Frequence = 0}
        Next
    End Sub

    ''' <summary>
    ''' Records one draw and updates the gap and frequency statistics. It does not touch the series
    ''' or alternance counters.
    ''' </summary>
    Public Shared Sub EnregistrerNouveauTirageDansHistorique(numeroSortant As Integer)
        HistoriqueChronologique.Add(numeroSortant)
        ' Initialises lazily, so the first draw works without an explicit setup call. If only one
        ' of the two dictionaries is empty, both are wiped, along with DicoSnapshotsGain.
        If DicoStats.Count = 0 OrElse DicoStatsBlackliste.Count = 0 Then
            InitialiserDicoStats()
        End If
        Dim numeroTexte As String = numeroSortant.ToString()
        ' The drawn number's gap resets to 0 and its frequency rises by 1, while every other
        ' number's gap grows by 1. Example: after 7, 12, 7, key "7" has Ecart 0 and Frequence 2,
        ' and key "12" has Ecart 1. A number outside 0–36 just ages all 37 entries.
        For i As Integer = 0 To 36
            Dim cle As String = i.ToString()
            If cle = numeroTexte Then
                DicoStats(cle).Ecart = 0
                DicoStats(cle).Frequence += 1
            Else
                DicoStats(cle).Ecart += 1
            End If
        Next
        ' A number inside several spots raises each of their frequencies. For example, 1 counts
        ' for GetString63, GetString74, GetString72, GetString185, GetString201 and more.
        For Each kvp As KeyValuePair(Of String, Integer()) In Spots
            If kvp.Value.Contains(numeroSortant) Then
                Dim cleMin As String = kvp.Key.ToLower()
                DicoStatsBlackliste(cleMin).Frequence += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' The lookup ignores case because of the Spots comparer. An unknown spot name gives False
    ''' instead of throwing.
    ''' </summary>
    Public Shared Function IsNumberInSpot(numero As Integer, spotName As String) As Boolean
        If Spots.ContainsKey(spotName) Then
            Return Spots(spotName).Contains(numero)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the first key met while enumerating Spots that starts with prefixe (a case-sensitive
    ''' StartsWith) and contains numero. The key keeps its stored casing.
    ''' </summary>
    Public Shared Function GetSpotLabel(numero As Integer, prefixe As String) As String
        For Each cleSpot As String In Spots.Keys
            If cleSpot.StartsWith(prefixe) AndAlso Spots(cleSpot).Contains(numero) Then
                Return cleSpot
            End If
        Next
        ' Fallback when no spot matches both the prefix and the number.
        Return StringTable.GetString256()
    End Function

    ''' <summary>
    ''' Walks the counters of the current mode and, for each allowed chance, either settles the bet
    ''' already in play or starts a new one once the counter reaches the threshold. It rebuilds the
    ''' alert list and the sequence banner from scratch on each call.
    ''' </summary>
    Public Shared Sub VerifierEtAfficherAlertes()
        Form1.listBoxAlertes.Items.Clear()
        Dim lignesBandeau As New List(Of String)
        ' Records chances that were started during this pass. When the loop later reaches the
        ' opposite key, that chance is skipped rather than settled against the same number that
        ' triggered it.
        Dim dejaTraitees As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim dicoEcarts As Dictionary(Of String, Integer)
        Dim modeLabel As String = StringTable.GetString105()
        If Form1.modeSeriesActif Then
            dicoEcarts = ActuelsEcartsSeries
            modeLabel = StringTable.GetString257()
        Else
            dicoEcarts = ActuelsEcartsAlternance
            modeLabel = StringTable.GetString258()
        End If

        ' Iterates over a copy of the keys because the win branch writes into ActuelsEcartsSeries
        ' or ActuelsEcartsAlternance, which may be the dictionary being walked.
        For Each cleOriginale As String In dicoEcarts.Keys.ToArray()
            Dim cle As String = cleOriginale.ToLower()
            ' Keys are lowercased before the check, so only the six entries of ChancesAutorisees
            ' get past this point.
            If ChancesAutorisees.Contains(cle) Then
                Dim autorisee As Boolean = True
                If cle.Contains(StringTable.GetString63()) OrElse cle.Contains(StringTable.GetString71()) Then
                    If Not Form1.joueCouleurs Then
                        autorisee = False
                    End If
                End If
                If cle.Contains(StringTable.GetString75()) AndAlso Not Form1.joueParites Then
                    autorisee = False
                End If
                If cle.Contains(StringTable.GetString74()) AndAlso Not Form1.joueParites Then
                    autorisee = False
                End If
                If cle.Contains(StringTable.GetString72()) AndAlso Not Form1.joueRange Then
                    autorisee = False
                End If
                If cle.Contains(StringTable.GetString73()) AndAlso Not Form1.joueRange Then
                    autorisee = False
                End If

                If autorisee Then
                    ' The threshold is the form value minus one, and the alert shows ecart + 1.
                    ' Example: SeuilCouleurs = 5 gives seuil 4, so play starts when the counter
                    ' reaches 4 and the message shows 5.
                    Dim seuil As Integer = 0
                    If cle = StringTable.GetString63() OrElse cle = StringTable.GetString71() Then
                        seuil = Form1.SeuilCouleurs - 1
                    End If
                    If cle = StringTable.GetString75() OrElse cle = StringTable.GetString74() Then
                        seuil = Form1.SeuilParites - 1
                    End If
                    If cle = StringTable.GetString72() OrElse cle = StringTable.GetString73() Then
                        seuil = Form1.SeuilRange - 1
                    End If

                    Dim ecart As Integer = dicoEcarts(cleOriginale)
                    ' Finding the opposite lets a pair share one active flag, so that at most one
                    ' side of it is played.
                    Dim oppose As String = Form1.MonGestionnaire.ObtenirOppose(cle)
                    Dim chanceEnJeu As String = String.Empty
                    ' The key itself takes priority. The opposite is chosen only when the key is
                    ' not active.
                    If EnCoursDeJeu.ContainsKey(cle) AndAlso EnCoursDeJeu(cle) Then
                        chanceEnJeu = cle
                    ElseIf Not String.IsNullOrEmpty(oppose) AndAlso EnCoursDeJeu.ContainsKey(oppose) AndAlso EnCoursDeJeu(oppose) Then
                        chanceEnJeu = oppose
                    End If

                    ' The branch is entered when nothing is in play, or when the active chance was
                    ' not started in this same pass.
                    If String.IsNullOrEmpty(chanceEnJeu) OrElse Not dejaTraitees.Contains(chanceEnJeu) Then
                        If Not String.IsNullOrEmpty(chanceEnJeu) Then
                            ' Only the side that is actually in play is settled. When the opposite
                            ' is active, this key does nothing here and the opposite is handled on
                            ' its own iteration.
                            If chanceEnJeu = cle Then
                                Dim gagne As Boolean = IsNumberInSpot(Form1.lastNumSorti, cle)
                                Form1.MonGestionnaire.EnregistrerResultatPourChance(cle, gagne)
                                Dim visuel As String = Form1.MonGestionnaire.ObtenirVisuelSequence(cle)
                                ' A win ends play for both sides, zeroes their counter in the
                                ' active mode (in series mode only the winning key's), and resets
                                ' the manager state of both chances.
                                If gagne Then
                                    EnCoursDeJeu(cle) = False
                                    If Not String.IsNullOrEmpty(oppose) Then
                                        EnCoursDeJeu(oppose) = False
                                    End If
                                    If modeLabel = StringTable.GetString257() Then
                                        ActuelsEcartsSeries(cle) = 0
                                    Else
                                        ActuelsEcartsAlternance(cle) = 0
                                        If Not String.IsNullOrEmpty(oppose) Then
                                            ActuelsEcartsAlternance(oppose) = 0
                                        End If
                                    End If
                                    Form1.MonGestionnaire.ResetChance(cle, False)
                                    If Not String.IsNullOrEmpty(oppose) Then
                                        Form1.MonGestionnaire.ResetChance(oppose, False)
                                    End If
                                Else
                                    ' A loss keeps play going and refreshes the banner line for
                                    ' this chance. Any existing line starting with the same prefix
                                    ' is replaced, so each chance appears at most once.
                                    Dim prefixeLigne As String = cle.ToUpper() & StringTable.GetString259()
                                    Dim ligne As String = prefixeLigne & StringTable.GetString260() & visuel
                                    Dim indexLigne As Integer = -1
                                    For idx As Integer = 0 To lignesBandeau.Count - 1
                                        If lignesBandeau(idx).StartsWith(prefixeLigne) Then
                                            indexLigne = idx
                                            Exit For
                                        End If
                                    Next
                                    If indexLigne >= 0 Then
                                        lignesBandeau(indexLigne) = ligne
                                    Else
                                        lignesBandeau.Add(ligne)
                                    End If
                                End If
                            End If
                        ElseIf Not ((EnCoursDeJeu.ContainsKey(cle) AndAlso EnCoursDeJeu(cle)) OrElse (Not String.IsNullOrEmpty(oppose) AndAlso EnCoursDeJeu.ContainsKey(oppose) AndAlso EnCoursDeJeu(oppose))) AndAlso ecart >= seuil Then
                            ' Starting play: in series mode the chance whose counter crossed the
                            ' threshold is played, and in alternance mode its opposite is played
                            ' instead, when there is one.
                            Dim chanceAJouer As String = cle
                            If modeLabel = StringTable.GetString258() AndAlso Not String.IsNullOrEmpty(oppose) Then
                                chanceAJouer = oppose
                            End If
                            ' The chosen side is flagged active and the other side inactive, so
                            ' the pair has a single side in play until a win clears both.
                            EnCoursDeJeu(chanceAJouer) = True
                            Dim autreChance As String = If(chanceAJouer = cle, oppose, cle)
                            If Not String.IsNullOrEmpty(autreChance) Then
                                EnCoursDeJeu(autreChance) = False
                            End If
                            dejaTraitees.Add(chanceAJouer)

                            ' For progression types other than Fibonacci and Labouchere, the
                            ' manager state of both sides is reset when play starts. Those two
                            ' types keep whatever state they already had.
                            If Form1.MonGestionnaire.TypeActuel <> TypeMontante.Fibonacci AndAlso Form1.MonGestionnaire.TypeActuel <> TypeMontante.Labouchere Then
                                Form1.MonGestionnaire.ResetChance(chanceAJouer, False)
                                If Not String.IsNullOrEmpty(oppose) Then
                                    Form1.MonGestionnaire.ResetChance(oppose, False)
                                End If
                            End If

                            Dim visuelSequence As String = Form1.MonGestionnaire.ObtenirVisuelSequence(chanceAJouer)
                            If modeLabel = StringTable.GetString257() Then
                                ' The two modes differ only in the message's opening text and the
                                ' text that follows the chance name.
                                Form1.listBoxAlertes.Items.Add(StringTable.GetString261() & modeLabel & StringTable.GetString262() & chanceAJouer.ToUpper() & StringTable.GetString263() & CStr(ecart + 1) & StringTable.GetString127())
                            Else
                                Form1.listBoxAlertes.Items.Add(StringTable.GetString264() & modeLabel & StringTable.GetString262() & chanceAJouer.ToUpper() & StringTable.GetString265() & CStr(ecart + 1) & StringTable.GetString127())
                            End If

                            ' The same upsert as in the loss branch, so a chance started and later
                            ' updated in one pass still keeps a single banner line.
                            Dim prefixeAlerte As String = chanceAJouer.ToUpper() & StringTable.GetString259()
                            Dim ligneAlerte As String = prefixeAlerte & StringTable.GetString260() & visuelSequence
                            Dim indexAlerte As Integer = -1
                            For idx As Integer = 0 To lignesBandeau.Count - 1
                                If lignesBandeau(idx).StartsWith(prefixeAlerte) Then
                                    indexAlerte = idx
                                    Exit For
                                End If
                            Next
                            If indexAlerte >= 0 Then
                                lignesBandeau(indexAlerte) = ligneAlerte
                            Else
                                lignesBandeau.Add(ligneAlerte)
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' The text box receives only the lines collected in this pass, which replaces everything
        ' shown before.
        Form1.TextBandeauSequence.Lines = lignesBandeau.ToArray()
    End Sub

    ''' <summary>
    ''' Adds the starting values for a chance (losses 0, tier 1, last stake 0) only where they are
    ''' missing. Calling it again never overwrites progress that has already been recorded.
    ''' </summary>
    Public Shared Sub InitialiserDonneesPourChance(cle As String)
        If Not TotalPertes.ContainsKey(cle) Then
            TotalPertes.Add(cle, 0D)
        End If
        If Not PalierActuel.ContainsKey(cle) Then
            PalierActuel.Add(cle, 1)
        End If
        If Not DerniereMiseJouee.ContainsKey(cle) Then
            DerniereMiseJouee.Add(cle, 0D)
        End If
    End Sub

    ''' <summary>
    ''' Updates one chance's two counters from the current and previous draw. Both counters follow
    ''' the same rule: they grow when both draws fall in the spot and reset to 0 otherwise.
    ''' </summary>
    Public Shared Sub CalculerAlternancesEtSeries(num As Integer, chance As String)
        Dim dansSpot As Boolean = IsNumberInSpot(num, chance)
        ' With fewer than two draws there is no previous number, so the counters are left
        ' untouched.
        If HistoriqueChronologique.Count >= 2 Then
            Dim precedentDansSpot As Boolean = IsNumberInSpot(HistoriqueChronologique(HistoriqueChronologique.Count - 2), chance)
            ' The compound += reads the current value first, so the chance must already be a key
            ' in ActuelsEcartsSeries, or the read throws KeyNotFoundException.
            If dansSpot AndAlso precedentDansSpot Then
                ActuelsEcartsSeries(chance) += 1
            Else
                ActuelsEcartsSeries(chance) = 0
            End If
            If dansSpot AndAlso precedentDansSpot Then
                ActuelsEcartsAlternance(chance) += 1
            Else
                ActuelsEcartsAlternance(chance) = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the series and alternance counters for three fixed pairs of chances by comparing the
    ''' current and previous draw. Only membership in the first chance of each pair is tested, and
    ''' the opposite's counters follow from that result.
    ''' </summary>
    Public Shared Sub CalculerAlternancesEtSeriesPourTirage(numeroSortant As Integer)
        If HistoriqueChronologique.Count >= 2 Then
            Dim numeroPrecedent As Integer = HistoriqueChronologique(HistoriqueChronologique.Count - 2)
            ' The pair table is built on every call. Its keys and values are the six 18-number
            ' keys.
            Dim paires As New Dictionary(Of String, String) From {
                {StringTable.GetString63(), StringTable.GetString71()},
                {StringTable.GetString75(), StringTable.GetString74()},
                {StringTable.GetString72(), StringTable.GetString73()}
            }
            For Each paire As KeyValuePair(Of String, String) In paires
                Dim chance As String = paire.Key
                Dim opposee As String = paire.Value
                Dim actuelDansSpot As Boolean = IsNumberInSpot(numeroSortant, chance)
                Dim precedentDansSpot As Boolean = IsNumberInSpot(numeroPrecedent, chance)

                ' Missing counters are created at 0 first, so the increments below never hit an
                ' absent key.
                If Not ActuelsEcartsSeries.ContainsKey(chance) Then
                    ActuelsEcartsSeries(chance) = 0
                End If
                If Not ActuelsEcartsSeries.ContainsKey(opposee) Then
                    ActuelsEcartsSeries(opposee) = 0
                End If
                If Not ActuelsEcartsAlternance.ContainsKey(chance) Then
                    ActuelsEcartsAlternance(chance) = 0
                End If
                If Not ActuelsEcartsAlternance.ContainsKey(opposee) Then
                    ActuelsEcartsAlternance(opposee) = 0
                End If

                ' "Same" means both draws are in, or both are out of, the first chance. Example
                ' with GetString63: previous 3, current 5 puts both in, so that chance's series
                ' goes 0→1 and its alternance +1, the opposite's series becomes 0 and its
                ' alternance +1. Since 0 is outside that spot, previous 0 and current 2 also count
                ' as same.
                If actuelDansSpot = precedentDansSpot Then
                    ActuelsEcartsSeries(chance) += 1
                    ActuelsEcartsAlternance(chance) += 1
                    ActuelsEcartsSeries(opposee) = 0
                    ActuelsEcartsAlternance(opposee) += 1
                Else
                    ' A change of membership restarts the chance's series at 1 and clears the
                    ' other three counters. Example: previous 5, current 2 for GetString63.
                    ActuelsEcartsSeries(chance) = 1
                    ActuelsEcartsAlternance(chance) = 0
                    ActuelsEcartsSeries(opposee) = 0
                    ActuelsEcartsAlternance(opposee) = 0
                End If
            Next
        End If
    End Sub

End Class
End Namespace
