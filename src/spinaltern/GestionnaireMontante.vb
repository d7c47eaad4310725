Namespace spinaltern
''' <summary>
''' Gère les chances de mise et leur progression (Martingale, Fibonacci...)
''' </summary>
Public Class GestionnaireMontante

    ' --- PROPRIETES ---
    Public Property TypeActuel As TypeMontante = TypeMontante.Martingale

    ' Liste pour la séquence perso de Martingale (si choisie)
    Public Property SequencePerso As New List(Of Decimal)

    ' --- DICTIONNAIRES D'ETAT ---
    ' On stocke l'index de progression pour chaque chance (clé = nom minuscule)
    Private ReadOnly LevelMap As New Dictionary(Of String, Integer)

    ' Pour Labouchere, chaque chance a sa propre liste (clé = nom minuscule, valeur = liste des unités)
    Private ReadOnly ListesLabouchere As New Dictionary(Of String, List(Of Decimal))

    Public Sub New()
        ' Initialisation si besoin
    End Sub

    ''' <summary>
    ''' Initialisation interne de la liste Labouchere avec 1,2,3,4 pour une clé donnée
    ''' </summary>
    Private Sub ReinitialiserListeLabouchere(cle As String)
        ' This replaces any existing list for the key with a fresh 1,2,3,4, whose first stake is
        ' 1+4 = 5.
        ListesLabouchere(cle) = New List(Of Decimal)({1, 2, 3, 4})
    End Sub

    ''' <summary>
    ''' Recupere l'index actuel pour une chance
    ''' </summary>
    Public Function ObtenirIndex(cle As String) As Integer
        ' On force en minuscule pour eviter les doublons de clé à cause de la casse
        Dim cleMin As String = cle.ToLower()
        ' Reading a key registers it at level 0, so this getter also grows LevelMap. Keys are
        ' lowercased, so "Red" and "red" share one level.
        If Not LevelMap.ContainsKey(cleMin) Then
            LevelMap(cleMin) = 0
        End If
        Return LevelMap(cleMin)
    End Function

    ''' <summary>
    ''' Met à jour l'index après un résultat (victoire/défaite)
    ''' </summary>
    Public Sub EnregistrerResultatPourChance(cle As String, gagne As Boolean)
        Dim cleMin As String = cle.ToLower()

        ' Verif opposes (Rouge/Noir, Pair/Impair) pour ne pas avancer deux fois sur le meme cycle
        If TypeActuel <> TypeMontante.Fibonacci Then
            Dim opposeCle As String = ObtenirOppose(cleMin)
            ' When the opposite chance from ObtenirOppose is already past level 0, this result is
            ' ignored entirely and no level is written back. Fibonacci skips this check. Calling
            ' ObtenirIndex here also registers the opposite key at 0 if it had no entry.
            If Not String.IsNullOrEmpty(opposeCle) AndAlso ObtenirIndex(opposeCle) > 0 Then
                ' Si l'opportunité opposée a deja perdu, on ne compte pas cette perte
                Exit Sub
            End If
        End If

        Dim level As Integer = ObtenirIndex(cleMin)

        Select Case TypeActuel
            Case TypeMontante.Martingale
                ' A missing or empty SequencePerso falls back to 1,2,4,8,16,32,64, here to find
                ' the wrap point, as in ObtenirMisePourChance for the stake.
                Dim seq As List(Of Decimal) = If(SequencePerso Is Nothing OrElse SequencePerso.Count <= 0, New List(Of Decimal)({1, 2, 4, 8, 16, 32, 64}), SequencePerso)
                ' Stratégie Perso ou Standard
                If gagne Then
                    level = 0 ' Reset à la victoire
                Else
                    level += 1
                    ' After seq.Count consecutive losses the level wraps back to 0. With the
                    ' 7-entry fallback, the seventh loss wraps it.
                    If level >= seq.Count Then level = 0 ' On reset apres la dernière case
                End If

            Case TypeMontante.DAlembert
                If gagne Then
                    level = Math.Max(0, level - 1)
                Else
                    level += 1
                End If

            Case TypeMontante.ContreDAlembert
                If gagne Then
                    ' This is D'Alembert inverted: wins raise the level, and losses lower it,
                    ' never below 0.
                    level += 1
                Else
                    level = Math.Max(0, level - 1)
                End If

            Case TypeMontante.Fibonacci
                If gagne Then
                    ' A win steps back two places and a loss steps forward one, floored at 0. With
                    ' 1,2,3,5,8, level 3 stakes 5. A loss moves it to 8, and a win moves it to 2.
                    level = Math.Max(0, level - 2)
                Else
                    level += 1
                End If

            Case TypeMontante.Personnalisee
                ' Idem Martingale mais avec séquence perso forcée
                Dim seq As List(Of Decimal) = If(SequencePerso Is Nothing OrElse SequencePerso.Count <= 0, New List(Of Decimal)({1, 2, 4, 8, 16}), SequencePerso)
                If gagne Then
                    level = 0
                Else
                    level += 1
                    If level >= seq.Count Then level = 0
                End If

            Case TypeMontante.Labouchere
                ' Logique Labouchere dediee
                ' Gestion de la liste de CETTE chance uniquement
                Dim liste As List(Of Decimal) = ObtenirListeLabouchere(cleMin)

                If gagne Then
                    ' Victoire = on enlève les deux extrémités
                    If liste.Count >= 2 Then
                        ' A win removes both ends, so 1,2,3,4,5 becomes 2,3,4. A one-element list
                        ' is cleared instead, and an empty list is refilled with 1,2,3,4 below, so
                        ' a win never leaves the list empty.
                        liste.RemoveAt(0)
                        liste.RemoveAt(liste.Count - 1)
                    ElseIf liste.Count = 1 Then
                        liste.Clear()
                    End If

                    ' Si liste vide, on reset à l'initial
                    If liste.Count = 0 Then
                        ReinitialiserListeLabouchere(cleMin)
                    End If
                Else
                    ' Défaite = on rajoute la mise perdue à la fin (Somme des extrêmes)
                    Dim misePerdue As Decimal = ObtenirMisePourChance(cleMin)
                    liste.Add(misePerdue)
                End If
        End Select

        ' Every type writes its level back here. Labouchere leaves it unchanged because its state
        ' lives in its own list.
        LevelMap(cleMin) = level
    End Sub

    ''' <summary>
    ''' Récupère ou crée la liste Labouchere spécifique à une chance
    ''' </summary>
    Private Function ObtenirListeLabouchere(cle As String) As List(Of Decimal)
        If Not ListesLabouchere.ContainsKey(cle) Then
            ListesLabouchere(cle) = New List(Of Decimal)({1, 2, 3, 4})
        End If
        Return ListesLabouchere(cle)
    End Function

    ''' <summary>
    ''' Calcule la mise a passer pour une chance donnee selon son cycle
    ''' </summary>
    Public Function ObtenirMisePourChance(cle As String) As Decimal
        Dim cleMin As String = cle.ToLower()
        Dim level As Integer = ObtenirIndex(cleMin)
        Select Case TypeActuel
            Case TypeMontante.Martingale
                ' 0,1,2,3... Si index >= taille, on prend le max possible
                Dim seq As List(Of Decimal) = If(SequencePerso Is Nothing OrElse SequencePerso.Count <= 0, New List(Of Decimal)({1, 2, 4, 8, 16, 32, 64}), SequencePerso)
                ' The level is clamped to the last entry, so with 1,2,4 a level of 5 still stakes
                ' 4. An empty sequence doubles along 1,2,4,8,16,32,64, the steps the level wraps on.
                Return seq(Math.Max(0, Math.Min(level, seq.Count - 1)))

            Case TypeMontante.Personnalisee
                If SequencePerso.Count = 0 Then Return 1
                Return SequencePerso(Math.Max(0, Math.Min(level, SequencePerso.Count - 1)))

            Case TypeMontante.DAlembert
                ' One unit plus one per level, so level 3 stakes 4. The level never drops below 0,
                ' so the minimum stake is 1.
                Return 1 + level

            Case TypeMontante.ContreDAlembert
                Return Math.Max(1D, 1 + level)

            Case TypeMontante.Fibonacci
                Return ObtenirFibonacciValue(level)

            Case TypeMontante.Labouchere
                ' Mise = somme des extrêmes (première + dernière)
                Dim liste As List(Of Decimal) = ObtenirListeLabouchere(cleMin)
                If liste.Count = 0 Then Return 1
                If liste.Count = 1 Then Return liste(0)
                ' The stake is first plus last, so 1,2,3,4 stakes 5. A single remaining value is
                ' staked as is.
                Return liste(0) + liste(liste.Count - 1)

            Case Else
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' Genere une chaine visuelle de la progression pour l'interface
    ''' </summary>
    Public Function ObtenirVisuelSequence(Optional cle As String = "red") As String
        Dim level As Integer = ObtenirIndex(cle)

        Select Case TypeActuel
            Case TypeMontante.DAlembert, TypeMontante.ContreDAlembert

                Dim prefixe As String = If(TypeActuel = TypeMontante.DAlembert, TextResources.StringTable.GetString113(), TextResources.StringTable.GetString112())
                Return prefixe & TextResources.StringTable.GetString114() & cle.ToUpper() & TextResources.StringTable.GetString115() & CStr(level + 1) & TextResources.StringTable.GetString116() & CStr(ObtenirMisePourChance(cle)) & TextResources.StringTable.GetString117()

            Case TypeMontante.Personnalisee, TypeMontante.Martingale, TypeMontante.Fibonacci
                ' Affichage de la suite [1,2,4,8,16]
                Dim baseSeq As List(Of Decimal)

                If TypeActuel = TypeMontante.Fibonacci Then

                    baseSeq = New List(Of Decimal)
                    ' The list shows at least indices 0 to 5 and always three past the current
                    ' level. Level 4 lists 8 values, indices 0 to 7.
                    For i = 0 To Math.Max(5, level + 3)
                        baseSeq.Add(ObtenirFibonacciValue(i))
                    Next
                ElseIf TypeActuel = TypeMontante.Martingale Then
                    baseSeq = If(SequencePerso IsNot Nothing AndAlso SequencePerso.Count > 0, SequencePerso, New List(Of Decimal)({1, 2, 4, 8, 16, 32, 64}))
                Else
                    baseSeq = If(SequencePerso IsNot Nothing AndAlso SequencePerso.Count > 0, SequencePerso, New List(Of Decimal)({1, 3, 5, 7, 11}))
                End If

                Dim txtList As New List(Of String)
                For i As Integer = 0 To baseSeq.Count - 1
                    ' Only the entry at the current level is marked. A level past the end of the
                    ' list marks nothing.
                    If i = level Then
                        txtList.Add(TextResources.StringTable.GetString118() & CStr(baseSeq(i)) & TextResources.StringTable.GetString119())
                    Else
                        txtList.Add(baseSeq(i).ToString())
                    End If
                Next

                Return String.Join(TextResources.StringTable.GetString120(), txtList)

            Case TypeMontante.Labouchere
                ' Affichage visuel de la liste actuelle de la chance
                Dim liste As List(Of Decimal) = ObtenirListeLabouchere(cle.ToLower())
                Return TextResources.StringTable.GetString121() & cle.ToUpper() & TextResources.StringTable.GetString122() & String.Join(TextResources.StringTable.GetString123(), liste) & TextResources.StringTable.GetString124() & CStr(ObtenirMisePourChance(cle))

            Case Else
                Return TextResources.StringTable.GetString125() & CStr(level + 1) & TextResources.StringTable.GetString126() & CStr(ObtenirMisePourChance(cle)) & TextResources.StringTable.GetString127()
        End Select
    End Function

    ''' <summary>
    ''' Calcule la N-ieme valeur Fibonacci
    ''' </summary>
    Public Function ObtenirFibonacciValue(index As Integer) As Decimal
        ' The sequence starts 1,2 rather than 1,1, so indices 0 to 4 give 1,2,3,5,8. Any negative
        ' index returns 1.
        If index <= 0 Then Return 1
        If index = 1 Then Return 2
        Dim a As Decimal = 1
        Dim b As Decimal = 2
        For i As Integer = 2 To index
            Dim c As Decimal = a + b
            a = b
            b = c
        Next
        Return b
    End Function

    ''' <summary>
    ''' Recupere la chance opposee pour eviter de compter une perte double sur le meme tirage
    ''' </summary>
    Public Function ObtenirOppose(cle As String) As String
        Dim cleMin As String = cle.ToLower()
        Select Case cleMin
            Case TextResources.StringTable.GetString63() : Return TextResources.StringTable.GetString71()
            Case TextResources.StringTable.GetString71() : Return TextResources.StringTable.GetString63()
            Case TextResources.StringTable.GetString75() : Return TextResources.StringTable.GetString74()
            Case TextResources.StringTable.GetString74() : Return TextResources.StringTable.GetString75()
            Case TextResources.StringTable.GetString72() : Return TextResources.StringTable.GetString73()
            Case TextResources.StringTable.GetString73() : Return TextResources.StringTable.GetString72()
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Remet a zero les index de progression pour une chance ou toutes
    ''' </summary>
    Public Sub ResetChance(cle As String, Optional force As Boolean = False)
        Dim cleMin As String = cle.ToLower()
        ' A forced reset also clears the shared history and statistics in RouletteRules and Form1,
        ' not only this object's progressions.
        If force Then
            RouletteRules.EnCoursDeJeu.Clear()
            RouletteRules.HistoriqueChronologique.Clear()
            RouletteRules.InitialiserDicoStats()
            RouletteRules.InitialiserDictionnaireEcarts()
            Form1.InitialiserDictionnaires()

            ' Reset de toutes les variables de Montantes
            Dim keys = New List(Of String)(LevelMap.Keys)
            ' The loop iterates a copy of the keys, because changing values while enumerating
            ' LevelMap.Keys directly throws on .NET Framework. Keys are kept, and only their
            ' levels return to 0.
            For Each k In keys
                LevelMap(k) = 0
            Next
        Else
            ' Without force, only Martingale or Personnalisee resets a single chance. Other types
            ' keep their level.
            If TypeActuel = TypeMontante.Martingale OrElse TypeActuel = TypeMontante.Personnalisee Then
                If LevelMap.ContainsKey(cleMin) Then LevelMap(cleMin) = 0
            End If
        End If

        If TypeActuel = TypeMontante.Labouchere Then
            ' A forced reset refills every existing Labouchere list with 1,2,3,4. Otherwise an
            ' existing list is kept, and a missing one is created.
            If force Then
                Dim keys = New List(Of String)(ListesLabouchere.Keys)
                For Each k In keys
                    ListesLabouchere(k) = New List(Of Decimal)({1, 2, 3, 4})
                Next
            ElseIf Not ListesLabouchere.ContainsKey(cleMin) Then
                ' S'il n'a pas encore été initialisé, on l'initialise, sinon on le conserve
                ReinitialiserListeLabouchere(cleMin)
            End If
        End If
    End Sub
End Class
End Namespace
