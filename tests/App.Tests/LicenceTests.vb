''' <summary>
''' The licence stand-in server, started for the tests that post to it; it prints each form it reads.
''' </summary>
Public NotInheritable Class LicenceServerProcess
    Implements IDisposable

    ''' <summary>
    ''' Owned by this fixture alone: it is started in the constructor and killed in Dispose.
    ''' </summary>
    Private ReadOnly server As Process

    Public Sub New()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenceServer.exe")
        ' Runs LicenceServer.exe from the test output folder under mono, quoting the path so that
        ' spaces survive. Standard output is redirected so that NextRequest can read the lines the
        ' server prints.
        server = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server prints its first line and throws that line away, so later
        ' NextRequest calls start with the lines after it.
        server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>The line the server printed for the next request it read.</summary>
    Public Function NextRequest() As String
        ' Blocks until another line arrives. Because the stream is shared, a test that causes a
        ' request must read its line, or a later test reads that line instead of its own.
        Return server.StandardOutput.ReadLine()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill comes before Dispose, because Dispose alone releases the handle and leaves the
        ' process running.
        server.Kill()
        server.Dispose()
    End Sub
End Class

''' <summary>
''' As a class fixture, xUnit builds one server for every test in this class and disposes it after
''' them, so request lines come out in the order the tests run.
''' </summary>
Public Class LicenceTests
    Implements IClassFixture(Of LicenceServerProcess)

    Private ReadOnly server As LicenceServerProcess

    Public Sub New(server As LicenceServerProcess)
        Me.server = server
    End Sub

    <Fact>
    Public Sub EnvoyerWithABlankFieldWarnsAndSendsNothing()
        Using frm As New FrmDemandeLicence()
            frm.txtPrenom.Text = "  "
            ' A first name of spaces alone must raise exactly one message box; MessagesOf waits
            ' for one by default.
            Assert.Equal({StringTable.GetString106()}, Ui.MessagesOf(Sub() Ui.Raise(frm.BtnEnvoyer, "OnClick", EventArgs.Empty)))
        End Using
    End Sub

    <Fact>
    Public Sub ARequestReachesTheServerWhichRefusesIt()
        Dim sent As Boolean = True
        ' sent starts True, so the later False shows that the call really returned it. The padded
        ' surname and software name come back trimmed, and the software name comes back
        ' lower-cased.
        Dim messages = Ui.MessagesOf(Sub() sent = ModuleLicence.EnvoyerDemandeDemarrage(" Doe ", "John", "john@example.org", " SpinAltern "))

        Assert.False(sent)
        Assert.Equal({"No licence is issued for spinaltern here." & StringTable.GetString161()}, messages)
        Dim request = server.NextRequest()
        Assert.StartsWith("/demande ", request)
        ' Each field is matched after a space, so their order in the request line is free but each
        ' must begin a space-separated field.
        For Each field In {"nom=Doe", "email=john@example.org", "hardware_id=" & ModuleLicence.GetHardwareID(), "logiciel=spinaltern"}
            Assert.Contains(" " & field, request)
        Next
    End Sub

    <Fact>
    Public Sub AWrongKeyIsRefusedAndTheDialogStaysOpen()
        ' Saved so that the final assert shows a refused key leaves the stored licence untouched.
        Dim stored = My.Settings.licence
        Using frm As New FrmDemandeLicence()
            frm.Show()
            frm.TextBoxCleSaisie.Text = "NOT-THE-KEY"
            Assert.Equal({StringTable.GetString111()}, Ui.MessagesOf(Sub() Ui.Raise(frm.BtnValiderCle, "OnClick", EventArgs.Empty)))
            Assert.True(frm.Visible)
            Assert.Equal(DialogResult.None, frm.DialogResult)
        End Using
        Assert.Equal(stored, My.Settings.licence)
    End Sub

    <Fact>
    Public Sub TheLicenceCheckFailsWhenBlankWithoutTheServerAndOnItsRefusal()
        Dim stored = My.Settings.licence
        Try
            Dim valid As Boolean = True
            My.Settings.licence = " "
            ' With expected:=0, MessagesOf returns without waiting, so the empty list proves a
            ' blank licence fails without any message box.
            Assert.Empty(Ui.MessagesOf(Sub() valid = ModuleLicence.checkLIcence(), expected:=0))
            Assert.False(valid)

            valid = True
            My.Settings.licence = "STORED-LICENCE"
            Assert.Equal({StringTable.GetString170() & Environment.NewLine & "No licence is valid here."}, Ui.MessagesOf(Sub() valid = ModuleLicence.checkLIcence()))
            Assert.False(valid)
            ' The verification line carries the stored licence and the application's ProductName.
            Assert.Equal("/verification licence=STORED-LICENCE logiciel=" & My.Application.Info.ProductName, server.NextRequest())
        Finally
            ' Restored even on failure, so other tests see the original setting.
            My.Settings.licence = stored
        End Try
    End Sub

    <Fact>
    Public Sub TheHardwareIdJoinsThreePartsTheSameEachTime()
        Dim id = ModuleLicence.GetHardwareID()
        Assert.Equal(id, ModuleLicence.GetHardwareID())
        Assert.NotEqual(StringTable.GetString144(), id)
        Assert.EndsWith(StringTable.GetString143() & StringTable.GetString137(), id)
        ' Splitting on the separator gives at least three pieces, and the last piece is the fixed
        ' tail checked above.
        Assert.True(id.Split({StringTable.GetString143()}, StringSplitOptions.None).Length >= 3)
    End Sub
End Class
