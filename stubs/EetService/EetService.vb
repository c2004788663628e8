' A stand-in for the EET service, the tax authority's sale registration web service, which can't be
' had here. It listens on the loopback prefix it is given and answers each POSTed message as the
' service does: it checks the XML signature over the SOAP Body with the sender's certificate, the PKP
' and the BKP of the sale, then confirms it with a new fik or answers a Chyba naming the failed check.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Text.RegularExpressions
Imports BPMF

Module EetService

    Const NsEet As String = "http://fs.mfcr.cz/eet/schema/v3"

    Sub Main(ByVal args() As String)
        If args.Length <> 1 Then
            Console.WriteLine("mono EetService.exe http://127.0.0.1:8080/eet/")
            Return
        End If
        Dim listener As New HttpListener
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("EET stand-in listening on " & args(0))
        Do
            Dim ctx As HttpListenerContext = listener.GetContext
            Dim lOdpoved As Byte() = Encoding.UTF8.GetBytes(Odpovez(New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd))
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.OutputStream.Write(lOdpoved, 0, lOdpoved.Length)
            ctx.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' Checks one signed message in the order the service does and builds its reply.
    ''' </summary>
    Function Odpovez(ByVal lZprava As String) As String
        Dim uuid As String = ""
        Dim doc As New XmlDocument With {.PreserveWhitespace = True}
        Dim trzba, data, kody As XmlElement
        Dim cert As X509Certificate2
        Dim podpis As WsuSignedXml
        Dim pkp As Byte()
        Try
            doc.LoadXml(lZprava)
            trzba = doc.GetElementsByTagName("Trzba", NsEet)(0)
            uuid = trzba("Hlavicka", NsEet).GetAttribute("uuid_zpravy")
            data = trzba("Data", NsEet)
            kody = trzba("KontrolniKody", NsEet)
            pkp = Convert.FromBase64String(kody("pkp", NsEet).InnerText)
            cert = New X509Certificate2(Convert.FromBase64String(doc.GetElementsByTagName("BinarySecurityToken", NsWsse)(0).InnerText))
            podpis = New WsuSignedXml(doc)
            podpis.LoadXml(doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)(0))
        Catch ex As Exception
            Return Chyba(uuid, 3, "Zprava je necitelna: " & ex.Message)
        End Try

        ' The one reference must be the Body that holds the sale.
        Dim body As XmlElement = trzba.ParentNode
        If podpis.SignedInfo.References.Count <> 1 OrElse podpis.SignedInfo.References(0).Uri <> "#" & body.GetAttribute("Id", NsWsu) _
            OrElse body.LocalName <> "Body" OrElse Not podpis.CheckSignature(cert, True) Then
            Return Chyba(uuid, 4, "Neplatny podpis SOAP zpravy")
        End If

        Dim lPlain As String = String.Join("|", From a In {"dic_popl", "id_provoz", "id_pokl", "porad_cis", "dat_trzby", "celk_trzba"} Select data.GetAttribute(a))
        If Not CType(cert.PublicKey.Key, RSACryptoServiceProvider).VerifyData(Encoding.UTF8.GetBytes(lPlain), "SHA256", pkp) Then
            Return Chyba(uuid, 5, "Neplatny podpisovy kod poplatnika (PKP)")
        End If

        Dim bkp As String = Regex.Replace(BitConverter.ToString(SHA1.Create.ComputeHash(pkp)).Replace("-", "").ToLower, "(.{8})(?!$)", "$1-")
        If kody("bkp", NsEet).InnerText <> bkp Then
            Return Chyba(uuid, 6, "Neplatny bezpecnostni kod poplatnika (BKP)")
        End If

        Return Obalka(<eet:Odpoved xmlns:eet="http://fs.mfcr.cz/eet/schema/v3">
                          <eet:Hlavicka uuid_zpravy=<%= uuid %> bkp=<%= bkp %> dat_prij=<%= Now.ToString("yyyy-MM-ddTHH:mm:sszzz") %>/>
                          <eet:Potvrzeni fik=<%= Guid.NewGuid.ToString & "-" & Guid.NewGuid.ToString("N").Substring(0, 2) %>/>
                      </eet:Odpoved>)
    End Function

    Function Chyba(ByVal uuid As String, ByVal kod As Integer, ByVal text As String) As String
        Return Obalka(<eet:Odpoved xmlns:eet="http://fs.mfcr.cz/eet/schema/v3">
                          <eet:Hlavicka uuid_zpravy=<%= uuid %> dat_odmit=<%= Now.ToString("yyyy-MM-ddTHH:mm:sszzz") %>/>
                          <eet:Chyba kod=<%= kod %>><%= text %></eet:Chyba>
                      </eet:Odpoved>)
    End Function

    Function Obalka(ByVal odpoved As XElement) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf &
            <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body><%= odpoved %></soap:Body></soap:Envelope>.ToString
    End Function

End Module
