''' <summary>
''' Creates the main form through the protected OnCreateMainForm and checks that it is the default
''' Form1 with its table image. With the colour threshold at 1, one click on the table must then
''' give a single RED alert and a banner line that starts with RED.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub TheStartOpensTheDefaultForm1WhereASpinReachesAlertsAndBanner()
        Dim app = My.MyProject.Application
        Dim hidden = BindingFlags.Instance Or BindingFlags.NonPublic
        GetType(My.MyApplication).GetMethod("OnCreateMainForm", hidden).Invoke(app, Nothing)
        Dim f = Ui.BehindTheGate()
        Assert.Same(f, app.GetType().GetProperty("MainForm", hidden).GetValue(app))
        Assert.Equal(New Drawing.Size(131, 273), f.PicTapis.Image.Size)

        f.SeuilCouleurs = 1
        Ui.ClickTable(f, 0.5, 0.3)

        Assert.Contains("RED", Assert.Single(f.listBoxAlertes.Items).ToString())
        Assert.StartsWith("RED", Assert.Single(f.TextBandeauSequence.Lines))
    End Sub
End Class
