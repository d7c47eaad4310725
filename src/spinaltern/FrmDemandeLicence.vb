' Handles a licence request dialog. One button sends name, first name and mail, with the product
' name, through ModuleLicence, then ends the process whatever the result. The other compares the
' typed key with a key generated from the hardware ID and saves it when they match.
Namespace spinaltern
Public Class FrmDemandeLicence
    Private Sub BtnEnvoyer_Click(sender As Object, e As EventArgs) Handles BtnEnvoyer.Click

        Dim nom As String = txtNom.Text.Trim()
        Dim prenom As String = txtPrenom.Text.Trim()
        Dim mail As String = txtMail.Text.Trim()

        ' Verification basique que tout est rempli
        If nom = TextResources.StringTable.GetString105() OrElse prenom = TextResources.StringTable.GetString105() OrElse mail = TextResources.StringTable.GetString105() Then
            MsgBox(TextResources.StringTable.GetString106(), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim Session As String = My.Application.Info.ProductName
        ' Envoi via ModuleLicence
        If ModuleLicence.EnvoyerDemandeDemarrage(nom, prenom, mail, Session) Then
            MsgBox(TextResources.StringTable.GetString107(), MsgBoxStyle.Information)
            Me.Close()
            ' Environment.Exit ends the whole process on either outcome, so this form never hands
            ' control back to its caller.
            Environment.Exit(0)
        Else
            MsgBox(TextResources.StringTable.GetString108(), MsgBoxStyle.Critical)
            Environment.Exit(0)
        End If

    End Sub

    Private Sub BtnValiderCle_Click(sender As Object, e As EventArgs) Handles BtnValiderCle.Click

        Dim CleGenere As String = ModuleLicence.GenererCle(ModuleLicence.GetHardwareID())
        Dim CleSaisie As String = TextBoxCleSaisie.Text.Trim()

        ' The comparison is exact and case-sensitive. Only spaces around the key are removed, by
        ' Trim.
        If CleSaisie = CleGenere Then
            My.Settings.licence = CleSaisie
            My.Settings.Save()
            MessageBox.Show(TextResources.StringTable.GetString109(), TextResources.StringTable.GetString110(), MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' A caller using ShowDialog sees OK. A mismatch leaves the form open for another try.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show(TextResources.StringTable.GetString111(), TextResources.StringTable.GetString90(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
End Class
End Namespace
