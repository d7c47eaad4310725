''' <summary>
''' The main window's jobs, through the program's own default Form1, driven as a player would.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' xUnit creates a new instance of the class for each test, so each test gets its own window
    ''' from Ui.BehindTheGate.
    ''' </summary>
    Private ReadOnly f As Form1 = Ui.BehindTheGate()

    ' Where a click lands on the table: columns 1 to 3, rows 0 to 11 of 0.0733 below the zero cell.
    Private Sub Play(column As Integer, row As Integer)
        ' Column c lands at 0.14 + 0.72 × (c - 0.5) / 3 and row r at 0.1 + 0.88 × (r + 0.5) / 12,
        ' the centre of the cell. For example, Play(1, 0) clicks (0.26, about 0.137), the cell of
        ' 1, and Play(2, 1) clicks the cell of 5, since the number is row × 3 + column.
        Ui.ClickTable(f, 0.14 + 0.72 * (column - 0.5) / 3, 0.1 + 0.88 * (row + 0.5) / 12)
    End Sub

    Private Function BannerOf(chance As String, sequence As String) As String
        Return chance & StringTable.GetString259() & StringTable.GetString260() & sequence
    End Function

    <Fact>
    Public Sub AClickOnTheTableRecordsTheNumberUnderIt()
        ' The point (0.5, 0.3) falls in row 2, column 2, which is the cell of 8. The point (0.5,
        ' 0.05) lies above the rows, on zero, and (0.13, 0.5) lies left of the table, where a
        ' click records nothing.
        Ui.ClickTable(f, 0.5, 0.3)
        Assert.Equal("08 GetString76 dozen1 column2", f.lstHistorique.Items(0))
        Ui.ClickTable(f, 0.5, 0.05)
        Assert.Equal("00 GetString77 GetString256 GetString256", f.lstHistorique.Items(0))
        Ui.ClickTable(f, 0.13, 0.5)
        Assert.Equal(2, f.lstHistorique.Items.Count)
        ' The history keeps play order, oldest first, while the list box shows the newest spin at
        ' index 0.
        Assert.Equal({8, 0}, RouletteRules.HistoriqueChronologique)
    End Sub

    <Fact>
    Public Sub ARunOfRedsRaisesAnAlertAndTheNextSpinsMoveItsProgression()
        f.cbxChoixMontante.SelectedItem = TypeMontante.Fibonacci
        Play(1, 0) ' 1
        Play(3, 0) ' 3
        Assert.Empty(f.listBoxAlertes.Items)
        ' The third red in a row reaches the threshold and raises exactly one alert, and the
        ' banner opens the Fibonacci sequence at its first step.
        Play(2, 1) ' 5
        Assert.Equal(StringTable.GetString261() & StringTable.GetString257() & StringTable.GetString262() & "RED" & StringTable.GetString263() & "3" & StringTable.GetString127(), Assert.Single(f.listBoxAlertes.Items))
        Assert.Equal({BannerOf("RED", "[1] - 2 - 3 - 5 - 8 - 13")}, f.TextBandeauSequence.Lines)

        ' Zero counts as a loss for red and moves the marker one step. The next red win ends the
        ' run, clears the banner and resets the red index to 0.
        Ui.ClickTable(f, 0.5, 0.05) ' 0 loses
        Assert.Equal({BannerOf("RED", "1 - [2] - 3 - 5 - 8 - 13")}, f.TextBandeauSequence.Lines)
        Play(1, 0) ' 1 wins
        Assert.Empty(f.TextBandeauSequence.Lines)
        Assert.Equal(0, f.MonGestionnaire.ObtenirIndex("red"))
    End Sub

    <Fact>
    Public Sub TheSettingsTabSetsThresholdsChancesAndMode()
        ' Setting Value raises no Scroll event, so OnScroll is raised by hand to refresh the
        ' label.
        f.trkCouleurs.Value = 2
        Ui.Raise(f.trkCouleurs, "OnScroll", EventArgs.Empty)
        Assert.Equal(StringTable.GetString68() & "2", f.lblCouleurs.Text)

        ' With colours unchecked, reds 1 and 3 raise nothing even at threshold 2. The run is still
        ' counted, so after re-checking, the next red, 5, alerts with a count of 3.
        f.chkCouleurs.Checked = False
        Play(1, 0) ' 1
        Play(3, 0) ' 3
        Assert.Empty(f.listBoxAlertes.Items)

        f.chkCouleurs.Checked = True
        f.RadioButtonAlternance.Checked = True
        Play(2, 1) ' 5
        Assert.Equal(StringTable.GetString264() & StringTable.GetString258() & StringTable.GetString262() & "BLACK" & StringTable.GetString265() & "3" & StringTable.GetString127(), Assert.Single(f.listBoxAlertes.Items))
    End Sub

    <Fact>
    Public Sub TheProgressionTabShowsEachProgressionAndTakesOnlyAValidSequence()
        Dim before = f.LabelVisuelSequence.Text
        f.TextBoxSequencePerso.Text = "1, x, 3"
        Assert.Equal({String.Format(StringTable.GetString86(), " x")}, Ui.MessagesOf(Sub() Ui.Raise(f.BtnValiderSequence, "OnClick", EventArgs.Empty)))
        Assert.Equal(before, f.LabelVisuelSequence.Text)
        f.TextBoxSequencePerso.Text = ",,"
        Assert.Equal({StringTable.GetString88()}, Ui.MessagesOf(Sub() Ui.Raise(f.BtnValiderSequence, "OnClick", EventArgs.Empty)))
        f.TextBoxSequencePerso.Text = "2, 4,6.5"
        Ui.Raise(f.BtnValiderSequence, "OnClick", EventArgs.Empty)
        Assert.Equal("[2] - 4 - 6.5", f.LabelVisuelSequence.Text)

        Dim dAlembert = StringTable.GetString114() & "RED" & StringTable.GetString115() & "1" & StringTable.GetString116() & "1" & StringTable.GetString117()
        Dim shown As New Dictionary(Of TypeMontante, String) From {
            {TypeMontante.Martingale, "[2] - 4 - 6.5"},
            {TypeMontante.DAlembert, StringTable.GetString113() & dAlembert},
            {TypeMontante.ContreDAlembert, StringTable.GetString112() & dAlembert},
            {TypeMontante.Fibonacci, "[1] - 2 - 3 - 5 - 8 - 13"},
            {TypeMontante.Labouchere, StringTable.GetString121() & "RED" & StringTable.GetString122() & "1, 2, 3, 4" & StringTable.GetString124() & "5"},
            {TypeMontante.Personnalisee, "[2] - 4 - 6.5"}
        }
        For Each choice In shown
            Dim messages = Ui.MessagesOf(Sub() f.cbxChoixMontante.SelectedItem = choice.Key, If(choice.Key = TypeMontante.Martingale, 1, 0))
            Assert.Equal(If(choice.Key = TypeMontante.Martingale, {StringTable.GetString84()}, {}), messages)
            Assert.Equal(choice.Value, f.LabelVisuelSequence.Text)
        Next
    End Sub

    <Fact>
    Public Sub ResetClearsHistoryAlertsBannerAndStatistics()
        ' With a threshold of 1, the single red 1 is enough to put an alert on the list before the
        ' reset.
        f.SeuilCouleurs = 1
        Play(1, 0)
        Assert.NotEmpty(f.listBoxAlertes.Items)
        Ui.Raise(f.btnReset, "OnClick", EventArgs.Empty)
        Assert.Empty(f.lstHistorique.Items)
        Assert.Empty(f.listBoxAlertes.Items)
        Assert.Empty(f.TextBandeauSequence.Lines)
        Assert.Empty(RouletteRules.HistoriqueChronologique)
        Assert.Equal(0, RouletteRules.DicoStats("1").Frequence)
        Assert.False(RouletteRules.EnCoursDeJeu.ContainsValue(True))
    End Sub

    <Fact>
    Public Sub AFileOfSpinsIsPlayedAtTheChosenTempo()
        Dim file = Path.GetTempFileName()
        IO.File.WriteAllText(file, "7" & vbLf & "12, x; 0")
        f.nrcTempo.Value = 800
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Try
            Assert.Equal({String.Format(StringTable.GetString285(), 3)}, Ui.MessagesOf(Sub() Ui.Raise(f.btnChargerFichier, "OnClick", EventArgs.Empty), fileName:=file))
        Finally
            IO.File.Delete(file)
        End Try
        ' Three spins at 800 ms each take at least 2400 ms, so a shorter time means the tempo was
        ' not applied.
        Assert.True(clock.ElapsedMilliseconds >= 2400, clock.ElapsedMilliseconds & " ms")
        Assert.Equal({7, 12, 0}, RouletteRules.HistoriqueChronologique)
        ' The last spin, 0, is listed first, padded to 00.
        Assert.StartsWith("00 ", f.lstHistorique.Items(0))
    End Sub
End Class
