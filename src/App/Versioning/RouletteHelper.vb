' Maps a winning roulette number to bet names: one function lists every spot containing the
' number, the other turns a bet label into the specific outcome that number satisfies. Both read
' spot membership from spinaltern.RouletteRules.Spots, whose values are queried with Contains.
Namespace App.Versioning
Module RouletteHelper
    ''' <summary>
    ''' Collects, in the enumeration order of Spots, the lowercased key of each spot whose value
    ''' contains x, then appends one entry for x itself, so the list is never empty.
    ''' </summary>
    Public Function GetBetsForNumber(ByVal x As Integer) As List(Of String)
        Dim bets As New List(Of String)

        ' Parcourt les événements et garde uniquement ceux contenant x
        For Each spot In spinaltern.RouletteRules.Spots
            Dim spotName = spot.Key.ToLower()
            If spot.Value.Contains(x) Then
                bets.Add(spotName)
            End If
        Next

        ' Ajoute le chiffre lui-même comme un événement (ex: 0, 1, 2, ..., 36)
        bets.Add(TextResources.StringTable.GetString174() & CStr(x))

        Return bets
    End Function

    Public Function ResolveBetName(ByVal s As String, ByVal x As Integer) As String
        Dim label = s.ToLower().Trim()

        ' 🔹 Extraction du chiffre (ex: "0" -> 0, "19" -> 19, "13" -> 13)
        Dim stringNumber As String = TextResources.StringTable.GetString105()
        ' Drops the first 2 characters for one prefix or the first 7 for the other; the second
        ' test runs last, so if both match its substring wins.
        If label.StartsWith(TextResources.StringTable.GetString175()) Then stringNumber = label.Substring(2)
        If label.StartsWith(TextResources.StringTable.GetString176()) Then stringNumber = label.Substring(7)
        Dim number As Integer

        ' 🔹 Vérifie si le format est correct et extrait le numéro
        If Integer.TryParse(stringNumber, number) Then
            ' The label is rebuilt from the parsed integer, so a remainder of 07 yields 7 and
            ' leading zeros disappear.
            Return TextResources.StringTable.GetString175() & number
        End If

        ' 📌 Règles des mises extérieures
        Select Case label.ToUpper()
            Case TextResources.StringTable.GetString177()
                If x = 0 Then Return TextResources.StringTable.GetString182()
                Return If(spinaltern.RouletteRules.Spots(TextResources.StringTable.GetString63()).Contains(x), TextResources.StringTable.GetString63(), TextResources.StringTable.GetString71())
            Case TextResources.StringTable.GetString178() ' Pair
                If x = 0 Then Return TextResources.StringTable.GetString182()
                Return If(x Mod 2 = 0, TextResources.StringTable.GetString184(), TextResources.StringTable.GetString183())
            Case TextResources.StringTable.GetString179() ' Douzaine
                If x = 0 Then Return TextResources.StringTable.GetString182()
                ' With x = 17, x <= 12 fails and x <= 24 holds, so the second dozen's label is
                ' returned.
                If x <= 12 Then Return TextResources.StringTable.GetString185()
                If x <= 24 Then Return TextResources.StringTable.GetString186()
                Return TextResources.StringTable.GetString187()
            Case TextResources.StringTable.GetString180() ' Colonne
                If x = 0 Then Return TextResources.StringTable.GetString182()
                ' With x = 17, 17 Mod 3 is 2, giving the second column; multiples of 3 such as 36
                ' fall through to the third.
                If x Mod 3 = 1 Then Return TextResources.StringTable.GetString188()
                If x Mod 3 = 2 Then Return TextResources.StringTable.GetString189()
                Return TextResources.StringTable.GetString190()
            Case TextResources.StringTable.GetString181() ' Manque
                If x = 0 Then Return TextResources.StringTable.GetString182()

                If x <= 18 Then Return TextResources.StringTable.GetString72() Else Return TextResources.StringTable.GetString73()
            Case Else
                ' Unrecognised labels come back lowercased and trimmed, the same text as label.
                Return s.ToLower().Trim()
        End Select
    End Function
End Module
End Namespace
