' Builds a machine fingerprint from WMI data, derives a 16-character key from a string with
' SHA-256, and talks to a licence server over HTTP. GetHardwareID feeds EnvoyerDemandeDemarrage,
' which posts it with the user's identity, while checkLIcence posts the licence saved in
' My.Settings and accepts it only on one precise reply. Both network functions set
' ServicePointManager.SecurityProtocol, a process-wide setting, before their WebClient call, and
' report outcomes through message boxes rather than exceptions.
Imports System.Management
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Namespace spinaltern
Public Module ModuleLicence

    ' ✅ Fonction principale pour obtenir l'ID matériel unique
    Public Function GetHardwareID() As String
        Try
            ' Each part starts with a fallback so the ID can still be built when a query returns
            ' no object or a null property.
            Dim cpuId As String = TextResources.StringTable.GetString128()
            Dim diskSerial As String = TextResources.StringTable.GetString129()
            Dim machineGuid As String = TextResources.StringTable.GetString130()  ' Valeur par défaut si inaccessible

            ' 📌 Récupération de l'UUID de la carte mère
            Dim searcherProduct As New ManagementObjectSearcher(TextResources.StringTable.GetString131())
            ' Every returned object overwrites the value, so with several results the last
            ' non-null one is kept.
            For Each obj As ManagementObject In searcherProduct.Get()
                If obj(TextResources.StringTable.GetString132()) IsNot Nothing Then
                    cpuId = obj(TextResources.StringTable.GetString132()).ToString().Trim()
                End If
            Next

            ' 📌 Récupération du numéro de série du disque
            Dim searcherDisk As New ManagementObjectSearcher(TextResources.StringTable.GetString133())
            For Each obj As ManagementObject In searcherDisk.Get()
                If obj(TextResources.StringTable.GetString134()) IsNot Nothing Then
                    diskSerial = obj(TextResources.StringTable.GetString134()).ToString().Trim()
                End If
            Next

            ' 📌 Lecture du MachineGuid depuis le Registre
            Try
                ' This read has its own Try, so a refused read only replaces machineGuid instead
                ' of triggering the outer sentinel; a null property keeps the first default.
                Dim key As New ManagementObject(TextResources.StringTable.GetString135())
                key.Get()
                If key(TextResources.StringTable.GetString136()) IsNot Nothing Then
                    machineGuid = key(TextResources.StringTable.GetString136()).ToString().Trim()
                End If
            Catch
                machineGuid = TextResources.StringTable.GetString137()  ' Si Wine bloque l'accès à la base de registre
            End Try

            ' 📌 Correction des valeurs invalides
            If cpuId.Contains(TextResources.StringTable.GetString138()) Then cpuId = TextResources.StringTable.GetString139()
            If diskSerial.ToUpper().Contains(TextResources.StringTable.GetString140()) OrElse diskSerial.ToUpper().Contains(TextResources.StringTable.GetString141()) Then diskSerial = TextResources.StringTable.GetString142()

            ' 🎯 Génération du HardwareID stable
            Return cpuId & TextResources.StringTable.GetString143() & diskSerial & TextResources.StringTable.GetString143() & machineGuid
        Catch ex As Exception
            ' Any other failure returns this sentinel, which EnvoyerDemandeDemarrage compares
            ' against to refuse sending a request.
            Return TextResources.StringTable.GetString144()
        End Try
    End Function

    ' ✅ Fonction pour générer une clé de licence unique
    Public Function GenererCle(ByVal input As String) As String
        Dim nomLogiciel As String = My.Application.Info.ProductName
        Dim h As String = TextResources.StringTable.GetString145()
        Dim seed As String = TextResources.StringTable.GetString146()
        Dim produit As String = nomLogiciel
        ' The key depends on the product name, so the same input gives a different key under
        ' another ProductName.
        Dim keyBase As String = h & seed & produit

        Dim bytes = Encoding.UTF8.GetBytes(input & keyBase)
        Dim hash = SHA256.Create().ComputeHash(bytes)

        ' The 32-byte hash encodes to 44 Base64 characters; the first 16 are kept and uppercased,
        ' giving the same key for the same input and product.
        Return Convert.ToBase64String(hash).Substring(0, 16).ToUpper()
    End Function

    ''' Envoie une demande de licence Founissant le HardwareID au serveur distant qui la signera et l'enregistrera dans la base de données 
    Public Function EnvoyerDemandeDemarrage(ByVal nom As String, ByVal prenom As String, ByVal email As String, ByVal nomLogiciel As String) As Boolean
        Dim hardwareID As String = GetHardwareID()

        ' 📌 VALIDATION DU HARDWARE ID
        If hardwareID = TextResources.StringTable.GetString144() Then
            MsgBox(TextResources.StringTable.GetString147(), MsgBoxStyle.OkOnly)
            Return False
        End If

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13

            Using client As New WebClient()
                Dim values As New System.Collections.Specialized.NameValueCollection
                values(TextResources.StringTable.GetString148()) = nom.Trim()
                values(TextResources.StringTable.GetString149()) = prenom.Trim()
                values(TextResources.StringTable.GetString150()) = email.Trim()
                values(TextResources.StringTable.GetString151()) = hardwareID.Trim()
                ' The software name is trimmed and lowercased here, whereas checkLIcence sends
                ' ProductName unchanged.
                values(TextResources.StringTable.GetString152()) = nomLogiciel.Trim().ToLower()

                Dim response = client.UploadValues(TextResources.StringTable.GetString153(), TextResources.StringTable.GetString154(), values)
                Dim json = JObject.Parse(Encoding.UTF8.GetString(response))

                ' The null-conditional operators turn a missing field into Nothing instead of
                ' throwing, so an incomplete reply reaches the last branch.
                Dim status As String = json(TextResources.StringTable.GetString155())?.ToString()
                Dim message As String = json(TextResources.StringTable.GetString156())?.ToString()

                If status = TextResources.StringTable.GetString157() Then
                    MessageBox.Show(TextResources.StringTable.GetString158(), TextResources.StringTable.GetString159(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                ElseIf status = TextResources.StringTable.GetString160() Then
                    MessageBox.Show(message & TextResources.StringTable.GetString161(), TextResources.StringTable.GetString162(), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                Else
                    MessageBox.Show(TextResources.StringTable.GetString163() & message, TextResources.StringTable.GetString164(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Environment.Exit ends the process, so the following Return is never reached
                    ' on this path.
                    Environment.Exit(0)
                    Return False
                End If
            End Using
        Catch ex As Exception
            ' Network failures, a non-JSON body or a JSON reply that is not an object all throw
            ' and end here with False.
            MsgBox(TextResources.StringTable.GetString165() & ex.Message, MsgBoxStyle.OkOnly)
            Return False
        End Try

    End Function

    Public Function checkLIcence() As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13

        Try
            Dim licence As String = My.Settings.licence
            Dim nomLogiciel = My.Application.Info.ProductName

            ' 🔹 Vérification de l'existence de la licence en local
            If String.IsNullOrWhiteSpace(licence) Then
                ' No stored licence means False without any network call.
                Return False
            End If

            ' 🔹 Vérification côté serveur
            Using client As New WebClient()
                Dim nvc As New Specialized.NameValueCollection
                nvc.Add(TextResources.StringTable.GetString166(), licence)
                nvc.Add(TextResources.StringTable.GetString152(), nomLogiciel)
                Dim response = client.UploadValues(TextResources.StringTable.GetString167(), TextResources.StringTable.GetString154(), nvc)
                Dim jsonResponse = JsonConvert.DeserializeObject(Of JObject)(Encoding.UTF8.GetString(response))

                ' Unlike the start request, a missing status field throws on ToString and is
                ' reported by the outer Catch as a failure.
                If jsonResponse(TextResources.StringTable.GetString155()).ToString() = TextResources.StringTable.GetString168() Then
                    ' ✅ Licence valide
                    If CBool(jsonResponse(TextResources.StringTable.GetString169())) Then
                        ' Even with the matching status, a true value in this second field rejects
                        ' the licence; True comes back only when the status matches and the flag
                        ' is false.
                        Return False
                    Else
                        Return True
                    End If
                Else
                    ' ❌ Licence refusée, mais on ne modifie pas la valeur locale
                    MessageBox.Show(TextResources.StringTable.GetString170() & Environment.NewLine & jsonResponse(TextResources.StringTable.GetString156()).ToString(), TextResources.StringTable.GetString171(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End Using

        Catch ex As Exception
            ' Every error path returns False, so callers cannot tell a refused licence from an
            ' unreachable server by the return value alone.
            MessageBox.Show(TextResources.StringTable.GetString172() & Environment.NewLine & Environment.NewLine & ex.Message, TextResources.StringTable.GetString173(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
End Module
End Namespace
