''' <summary>The stake progressions, one chance at a time.</summary>
Public Class GestionnaireMontanteTests
    ''' <summary>
    ''' xUnit makes a new instance of this class for each test, so every test starts from a fresh
    ''' manager.
    ''' </summary>
    Private ReadOnly g As New GestionnaireMontante()

    ''' <summary>
    ''' Records the results in order and returns the next stake. State builds up across calls within
    ''' one test, so each assert depends on the ones before it.
    ''' </summary>
    Private Function After(chance As String, ParamArray results As Boolean()) As Decimal
        For Each gagne In results
            g.EnregistrerResultatPourChance(chance, gagne)
        Next
        Return g.ObtenirMisePourChance(chance)
    End Function

    <Fact>
    Public Sub MartingaleAndCustomClimbOnLossesResetOnAWinAndWrapAfterTheLastStep()
        g.TypeActuel = TypeMontante.Martingale
        ' With no custom sequence, Martingale doubles from 1: after two losses the stake goes 1,
        ' 2, 4.
        Assert.Equal(4D, After("red", False, False)) ' no sequence doubles
        ' The sequence 1, 2, 4 takes over. A win resets to 1, two losses reach 4, a third loss
        ' wraps to 1, and the next loss gives 2.
        g.SequencePerso = New List(Of Decimal) From {1, 2, 4}
        Assert.Equal(1D, After("red", True))
        Assert.Equal(4D, After("red", False, False))
        Assert.Equal(1D, After("red", False))
        Assert.Equal(2D, After("red", False))

        g.TypeActuel = TypeMontante.Personnalisee
        ' A custom type with an empty sequence still counts losses: four losses leave index 4, and
        ' a fifth loss resets it to 0.
        g.SequencePerso.Clear()
        After("even", False, False, False, False)
        Assert.Equal(4, g.ObtenirIndex("even"))
        After("even", False)
        Assert.Equal(0, g.ObtenirIndex("even"))
    End Sub

    <Fact>
    Public Sub AResultIsIgnoredWhileTheOppositeChanceIsClimbingExceptUnderFibonacci()
        g.TypeActuel = TypeMontante.DAlembert
        After("Red", False)
        ' Red has lost once, so a black loss is ignored: black stays at 1, and red keeps index 1
        ' when looked up as RED.
        Assert.Equal(1D, After("black", False))
        Assert.Equal(1, g.ObtenirIndex("RED"))

        g.TypeActuel = TypeMontante.Fibonacci
        ' Under Fibonacci the same black loss counts, and black moves to 2.
        Assert.Equal(2D, After("black", False))
    End Sub

    <Fact>
    Public Sub DAlembertAddsAUnitOnALossAndItsReverseOnAWinNeverBelowOne()
        g.TypeActuel = TypeMontante.DAlembert
        ' Each loss adds one, so 1 becomes 2, then 3. Three wins would go 2, 1, 0, but the stake
        ' stops at 1.
        Assert.Equal(3D, After("low", False, False))
        Assert.Equal(1D, After("low", True, True, True))

        g.TypeActuel = TypeMontante.ContreDAlembert
        ' The reverse: wins add one unit and losses take one away, with the same floor of 1.
        Assert.Equal(3D, After("high", True, True))
        Assert.Equal(1D, After("high", False, False, False))
    End Sub

    <Fact>
    Public Sub FibonacciStepsOnOnALossAndBackTwoOnAWin()
        g.TypeActuel = TypeMontante.Fibonacci
        ' Indexes 0 to 5 give 1, 2, 3, 5, 8, 13.
        Assert.Equal({1D, 2D, 3D, 5D, 8D, 13D}, Enumerable.Range(0, 6).Select(AddressOf g.ObtenirFibonacciValue))
        ' Four losses reach index 4, a stake of 8. A win steps back two places to 3, and another
        ' win steps back to 1, which the view marks in brackets.
        Assert.Equal(8D, After("odd", False, False, False, False))
        Assert.Equal(3D, After("odd", True))
        Assert.Equal(1D, After("odd", True))
        Assert.Equal("[1] - 2 - 3 - 5 - 8 - 13", g.ObtenirVisuelSequence("odd"))
    End Sub

    <Fact>
    Public Sub LabouchereAddsTheLostStakeAndStrikesBothEndsOnAWin()
        g.TypeActuel = TypeMontante.Labouchere
        ' The stake is the sum of the first and last list entries, so 1 + 4 = 5 before any result.
        Assert.Equal(5D, g.ObtenirMisePourChance("red"))
        Assert.Equal(6D, After("red", False)) ' 1,2,3,4,5
        Assert.Equal(6D, After("red", True)) ' 2,3,4
        Assert.Equal(3D, After("red", True)) ' 3
        Assert.Equal(5D, After("red", True)) ' emptied, then 1,2,3,4 again
        ' The view holds the upper-cased chance, the list and the stake between fixed texts.
        Assert.Equal(StringTable.GetString121() & "RED" & StringTable.GetString122() & "1, 2, 3, 4" & StringTable.GetString124() & "5", g.ObtenirVisuelSequence("red"))
    End Sub
End Class

''' <summary>The table's spots, the history's statistics and the streak counters.</summary>
Public Class RouletteRulesTests
    <Fact>
    Public Sub SpotsAreLookedUpWithoutRegardToCaseAndZeroIsInNoChance()
        ' The spot name is matched without regard to case, and an unknown spot simply gives False.
        Assert.True(RouletteRules.IsNumberInSpot(1, "RED"))
        Assert.False(RouletteRules.IsNumberInSpot(2, "red"))
        Assert.False(RouletteRules.IsNumberInSpot(1, "nowhere"))
        Assert.DoesNotContain(RouletteRules.ChancesAutorisees, Function(c) RouletteRules.IsNumberInSpot(0, c))
    End Sub

    <Fact>
    Public Sub ASpotLabelIsTheFirstSpotWithThatPrefixHoldingTheNumber()
        ' 14 lies in the second dozen, and since 14 mod 3 = 2 it lies in the second column.
        Assert.Equal("dozen2", RouletteRules.GetSpotLabel(14, "dozen"))
        Assert.Equal("column2", RouletteRules.GetSpotLabel(14, "column"))
        Assert.Equal(StringTable.GetString256(), RouletteRules.GetSpotLabel(0, "dozen"))
        ' Unlike IsNumberInSpot, the prefix is matched with case, so "Dozen" finds nothing and
        ' gives the same result as zero.
        Assert.Equal(StringTable.GetString256(), RouletteRules.GetSpotLabel(14, "Dozen"))
    End Sub

    <Fact>
    Public Sub EachSpinResetsItsGapCountsItsFrequencyAndWidensTheOthers()
        ' RouletteRules keeps shared state, so the test clears it before it records any spin.
        RouletteRules.HistoriqueChronologique.Clear()
        RouletteRules.DicoStats.Clear()
        For Each n In {5, 5, 17, 40}
            RouletteRules.EnregistrerNouveauTirageDansHistorique(n)
        Next
        Assert.Equal({5, 5, 17, 40}, RouletteRules.HistoriqueChronologique)
        ' After the spins 5, 5, 17, 40, number 5 has a gap of 2 (two spins since) and a frequency
        ' of 2, and 17 has a gap of 1.
        Assert.Equal(2, RouletteRules.DicoStats("5").Ecart)
        Assert.Equal(2, RouletteRules.DicoStats("5").Frequence)
        Assert.Equal(1, RouletteRules.DicoStats("17").Ecart)
        ' Zero is never drawn, so its gap widens on all four spins.
        Assert.Equal(4, RouletteRules.DicoStats("0").Ecart)
        Assert.Equal(2, RouletteRules.DicoStatsBlackliste("red").Frequence)
        Assert.Equal(1, RouletteRules.DicoStatsBlackliste("black").Frequence)
    End Sub

    <Fact>
    Public Sub AStreakCountsRepeatsOfTheChanceAndABreakZeroesIt()
        RouletteRules.HistoriqueChronologique.Clear()
        RouletteRules.ActuelsEcartsSeries("red") = 0
        RouletteRules.ActuelsEcartsAlternance("red") = 0
        Dim counts As New List(Of Integer)
        ' Spins 1, 3, 5 count 0, 1, 2 (the first hit starts the streak), zero breaks it to 0, and
        ' 7 after zero starts again at 0.
        For Each n In {1, 3, 5, 0, 7}
            RouletteRules.HistoriqueChronologique.Add(n)
            RouletteRules.CalculerAlternancesEtSeries(n, "red")
            counts.Add(RouletteRules.ActuelsEcartsSeries("red"))
            Assert.Equal(counts.Last(), RouletteRules.ActuelsEcartsAlternance("red"))
        Next
        Assert.Equal({0, 1, 2, 0, 0}, counts)
    End Sub
End Class

''' <summary>The bets that cover a number, and bet labels resolved for a spin.</summary>
Public Class RouletteHelperTests
    <Fact>
    Public Sub TheBetsForANumberAreItsSpotsThenTheNumberItself()
        Dim bets = RouletteHelper.GetBetsForNumber(5)
        Assert.Subset(New HashSet(Of String)(bets), New HashSet(Of String) From {"red", "odd", "low", "dozen1", "column2"})
        Assert.DoesNotContain("black", bets)
        ' The number itself comes last, under its prefix.
        Assert.Equal(StringTable.GetString174() & "5", bets.Last())
    End Sub

    <Theory>
    <InlineData("Color", 5, "red")>
    <InlineData("color", 40, "black")>
    <InlineData("parity", 4, "GetString184")>
    <InlineData("parity", 5, "GetString183")>
    <InlineData("dozen", 12, "dozen1")>
    <InlineData("dozen", 13, "dozen2")>
    <InlineData("dozen", 25, "dozen3")>
    <InlineData("column", 4, "column1")>
    <InlineData("column", 5, "column2")>
    <InlineData("column", 6, "column3")>
    <InlineData("range", 18, "low")>
    <InlineData("range", 19, "high")>
    <InlineData("n_17", 0, "n_17")>
    <InlineData(" Number_05 ", 0, "n_5")>
    <InlineData(" Split ", 0, "split")>
    Public Sub ABetLabelResolvesForTheSpin(label As String, spin As Integer, expected As String)
        ' Outside bets are matched without regard to case and resolved against the spin. Number
        ' labels are trimmed and lose leading zeros (" Number_05 " gives n_5). Other labels are
        ' only trimmed and lower-cased.
        Assert.Equal(expected, RouletteHelper.ResolveBetName(label, spin))
    End Sub

    <Fact>
    Public Sub EveryOutsideBetResolvesZeroAlike()
        For Each label In {"color", "parity", "dozen", "column", "range"}
            ' Zero resolves all five outside labels to the same single value.
            Assert.Equal(StringTable.GetString182(), RouletteHelper.ResolveBetName(label, 0))
        Next
    End Sub
End Class
