' Signs and sends XML messages to a remote web service, either once for a single input file or,
' while auto.mat exists, for every file placed in an input directory. Main reads positional
' arguments, lets Config.txt override them, checks the paths against the chosen mode, loads the
' certificate and its RSA key, then calls ZpracujEET once per message. ZpracujEET derives the pkp
' and bkp codes from a pipe-joined string, which comes from the command line or from GetPKPPlain.
' It fills those codes, a UUID and timestamps into the message text, signs it, posts it and stores
' the reply. All state lives in module-level fields shared by these routines, and errors are
' reported by filling the XmlErrConst template and writing it through Vystup.
Imports System
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Globalization
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Module BPMF

#Region "Define"

    Public _version As String = "6.5 (c) 2017 GARMERIA"
    Public _bkp As String = ""
    Public _pkp As String = ""
    Public _uuid As String = ""

    Public _TimeOut As Integer = 5000
    Public _ProxyStr As String = ""
    Public _ProxyUser As String = ""
    Public _ProxyPwd As String = ""
    Public bVysl
    Public _certb64 As String
    Public cert As X509Certificate2
    Public rsa256 As New RSACryptoServiceProvider
    Public X509 As New X509Certificate2
    Public _Proxy As WebProxy
    Public sha1Obj As New SHA1CryptoServiceProvider
    ''' <summary>
    ''' Evaluated once at module start against the current directory, so it fixes the mode for the
    ''' whole run; only the Automat loop looks at auto.mat again.
    ''' </summary>
    Public Automat As Boolean = File.Exists("auto.mat")
    Public _Now As String = ""
    Public _test As Boolean = False

    Public lData As String
    Public CertCesta As String
    Public CertHeslo As String
    Public UloXml As String
    Public XMLVstup As String
    Public LineIn As String
    Public LineOut As String
    Public lAdr As String
    Public XmlErr As String = ""
    Public XmlInfo = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf &
        "<Info>" & vbCrLf &
        "  <Verze>BPMFX " & _version & "</Verze>" & vbCrLf &
        "    <Vzor>" & vbCrLf &
        "         BPMFX.exe   PKPplain   Certifikat   Heslo   Vstupni.xml   Vystupni.xml   URL_sluzby   Zprava.xml (nepovinne)" & vbCrLf &
        "    </Vzor>" & vbCrLf &
        "    <Bat>" & vbCrLf &
        "        BPMFX.exe   CZ00000019|273|/5546/RO24|0/6460/ZQ42|2016-09-19T190637+01:00|34113.00   C:\eet\EET_CA1_Playground-CZ00000019.p12   eet   C:\eet\vstup.xml   C:\eet\vystup.xml   https://pg.eet.cz:443/eet/services/EETServiceSOAP/v3" & vbCrLf &
        "    </Bat>" & vbCrLf &
        "    <Bat>" & vbCrLf &
        "        BPMFX.exe   -   C:\eetEET_CA1_Playground-CZ00000019.p12   eet   C:\eet\vstup.xml   C:\eet\vystup.xml   https://pg.eet.cz:443/eet/services/EETServiceSOAP/v3" & vbCrLf &
        "    </Bat>" & vbCrLf &
        "    <PKPplain>" & vbCrLf &
        "        dic_popl | id_provoz | id_pokl | porad_cis | dat_trzby | celk_trzba" & vbCrLf &
        "    </PKPplain>" & vbCrLf &
        "    <Vzor>" & vbCrLf &
        "         BPMFX.exe   -   Certifikat   Heslo   Vstup_dir   Vystup_dir   URL_sluzby   Zprava_dir (nepovinne)" & vbCrLf &
        "    </Vzor>" & vbCrLf &
        "    " & vbCrLf &
        "</Info>"
    ''' <summary>
    ''' Error template with three placeholders. *pkp* and *bkp* are filled by ZpracujEET once the
    ''' codes exist, and *err* is filled when a failure is reported. Because Replace leaves nothing
    ''' to match afterwards, only the first message substituted into a given copy survives.
    ''' </summary>
    Public XmlErrConst As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf &
        "<Odpoved>" & vbCrLf &
        "  <Zprava Id=""1"">*err*</Zprava>" & vbCrLf &
        "  <KontrolniKody>" & vbCrLf &
        "    <bkp>*bkp*</bkp>" & vbCrLf &
        "    <pkp>*pkp*</pkp>" & vbCrLf &
        "  </KontrolniKody>" & vbCrLf &
        "</Odpoved>"
    Public UloZprava As String
    Public UloXmlD As String
    Public XMLVstupD As String
    Public UloZpravaD As String
    Public request As WebRequest

#End Region

    Sub Main(ByVal args() As String)

        XmlInfo = XmlInfo.Replace("BPMFX", "BPMF")
        ' With fewer than six arguments, nothing is processed and only the usage text is written
        ' to Výstup.xml, so Config.txt alone cannot start a run.
        If args.Length < 6 Then
            Vystup("Výstup.xml", XmlInfo)
        Else
            _test = File.Exists("Test.on")

            ' A value of "-" makes ZpracujEET build the pipe-joined string from the input file
            ' through GetPKPPlain.
            lData = args(0)                                 ' 0
            CertCesta = args(1)                             ' 1  Uživatelský certifikát
            CertHeslo = args(2)                             ' 2  Heslo k certifikátu
            XMLVstup = args(3)                              ' 3  Vstupní soubor/adresář
            UloXml = args(4)                                ' 4  Výstupní soubor/adresář
            lAdr = args(5)                                  ' 5  URI EET služby
            UloZprava = ""
            UloZpravaD = ""
            ' The copy target is taken only when there are exactly seven arguments, so an eighth
            ' argument leaves UloZprava empty.
            If args.Length = 7 Then UloZprava = args(6)       ' 6  Soupor/adresář pro kopii zprávy

            If File.Exists("Config.txt") Then
                TestTisk(" Načteni Config.txt")
                Dim lRd As StreamReader = New StreamReader("Config.txt", Encoding.Default)                          ' relativní nebo absolutní cesta
                Dim lRead As String
                lRead = lRd.ReadLine
                Do While Not lRead Is Nothing
                    ' Lines are split at the first '=', so a value may itself contain '='. A line
                    ' without '=', or one starting with '=', gives a position of 0 or less and is
                    ' logged as unknown.
                    Dim lPosSl As Integer = lRead.IndexOf("=")
                    ' Password lines are logged up to and including the '=' followed by ***, so
                    ' the secret never reaches Test.txt.
                    TestTisk(" Config.txt: " & If(lRead.ToUpper.StartsWith("PROXYPWD=") OrElse lRead.ToUpper.StartsWith("CERTPWD="), Left(lRead, lPosSl + 1) & "***", lRead))
                    If lPosSl > 0 Then
                        Dim lPar As String = Left(lRead, lPosSl).ToUpper
                        Select Case lPar
                            Case "TIMEOUT"
                                ' Val reads the leading number, so "TimeOut=3000ms" gives 3000 and
                                ' a non-numeric value gives 0.
                                _TimeOut = CInt(Val(Right(lRead, lRead.Length - lPosSl - 1)))
                                TestTisk(" Nastavení TimeOut na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "PROXYURL"
                                _ProxyStr = Right(lRead, lRead.Length - lPosSl - 1)
                                _Proxy = New WebProxy(_ProxyStr)
                                ' Credentials are taken from the user and password already read,
                                ' so PROXYUSER and PROXYPWD lines only take effect if they come
                                ' before PROXYURL.
                                _Proxy.Credentials = New NetworkCredential(_ProxyUser, _ProxyPwd)
                                TestTisk(" Nastavení proxy URI na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "PROXYUSER"
                                _ProxyUser = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení proxy uživatel na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "PROXYPWD"
                                _ProxyPwd = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení proxy heslo na ***")
                            Case "CERTPATH"
                                CertCesta = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení cesty k certifikátu na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "CERTPWD"
                                CertHeslo = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení hesla k certifikátu na ***")
                            Case "IN"
                                XMLVstup = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení vstupního souboru/adresáře na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "OUT"
                                UloXml = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení výstupního souboru/adresáře na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "COPY"
                                UloZprava = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení souboru/adresáře pro kopii na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case "URL"
                                lAdr = Right(lRead, lRead.Length - lPosSl - 1)
                                TestTisk(" Nastavení URI EET na " & Right(lRead, lRead.Length - lPosSl - 1))
                            Case Else
                                TestTisk(" Neznámý parametr. ")
                        End Select
                    Else
                        TestTisk(" Neznámý parametr. ")
                    End If
                    lRead = lRd.ReadLine
                Loop
                lRd.Close()
            End If

            ' The paths must match the mode. In Automat mode, an input, output or copy path that
            ' is an existing file is rejected because directories are expected. In one-shot mode,
            ' a path that is an existing directory is rejected because files are expected.
            If (Automat And (File.Exists(XMLVstup) OrElse File.Exists(UloXml) OrElse (Not String.IsNullOrEmpty(UloZprava) AndAlso File.Exists(UloZprava)))) _
            OrElse (Not Automat And (Directory.Exists(XMLVstup) OrElse Directory.Exists(UloXml) OrElse (Not String.IsNullOrEmpty(UloZprava) AndAlso Directory.Exists(UloZprava)))) _
             Then
                XmlErr = XmlErrConst.Replace("*err*", "Chyba v parametrech soubor/cesta")
                Vystup("Výstup.xml", XmlErr)
            Else
                TestTisk(" Kontrola parametrů OK.")

                If Automat Then
                    ' In Automat mode, the pipe-joined string always comes from each input file.
                    lData = "-"

                    If Not Directory.Exists(XMLVstup) Then
                        Directory.CreateDirectory(XMLVstup)
                        TestTisk(" Vytvoření vstupního adresáře.")
                    End If
                    ' Guarantees a trailing separator so that file names can be appended directly,
                    ' e.g. "C:\in" becomes "C:\in\" and "C:\in\a.xml" follows.
                    XMLVstupD = XMLVstup + IIf(Not XMLVstup.EndsWith(Path.DirectorySeparatorChar), Path.DirectorySeparatorChar, "")
                    ' Clearing the file paths makes a failure before the loop starts, such as a
                    ' bad certificate, fall back to Výstup.xml in the outer handler.
                    XMLVstup = ""

                    If Not Directory.Exists(UloXml) Then
                        Directory.CreateDirectory(UloXml)
                        TestTisk(" Vytvoření výstupního adresáře.")
                    End If
                    UloXmlD = UloXml + IIf(Not UloXml.EndsWith(Path.DirectorySeparatorChar), Path.DirectorySeparatorChar, "")
                    UloXml = ""

                    If Not String.IsNullOrEmpty(UloZprava) Then
                        If Not Directory.Exists(UloZprava) Then
                            Directory.CreateDirectory(UloZprava)
                            TestTisk(" Vytvoření adresáře pro kopie zpráv.")
                        End If
                        UloZpravaD = UloZprava + IIf(Not UloZpravaD.EndsWith(Path.DirectorySeparatorChar), Path.DirectorySeparatorChar, "")
                        UloZprava = ""
                    End If

                End If

                Try
                    ' Applies to every later WebRequest in the process, so the service is reached
                    ' over TLS 1.2.
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                    XmlErr = XmlErrConst

                    ' Exportable is required for ExportParameters(True) below to return the
                    ' private key. The key is then copied into rsa256, the provider that
                    ' ZpracujEET signs with.
                    cert = New X509Certificate2(CertCesta, CertHeslo, X509KeyStorageFlags.Exportable Or X509KeyStorageFlags.PersistKeySet)
                    _certb64 = Convert.ToBase64String(cert.RawData)
                    ' The cast throws when the certificate key is not an RSACryptoServiceProvider,
                    ' which lands in the general handler.
                    Dim csp As RSACryptoServiceProvider = CType(cert.PrivateKey, RSACryptoServiceProvider)
                    rsa256.ImportParameters(csp.ExportParameters(True))
                    TestTisk(" Načtení CryptoServiceProvider.")

                    _uuid = Guid.NewGuid.ToString

                    If Automat Then
                        TestTisk(" Režim Automat.")
                        Do
                            ' Each input file gets a fresh error template and UUID, so codes and
                            ' IDs from the previous file never leak into the next reply or error.
                            For Each lFil As String In Directory.GetFiles(XMLVstupD)
                                XmlErr = XmlErrConst
                                _uuid = Guid.NewGuid.ToString
                                TestTisk(" Zpracování souboru " & lFil)

                                lFil = Path.GetFileName(lFil)
                                UloXml = UloXmlD + lFil
                                XMLVstup = XMLVstupD + lFil
                                If Not String.IsNullOrEmpty(UloZpravaD) Then UloZprava = UloZpravaD + lFil
                                lData = "-"

                                Try
                                    TestTisk(" Volání procedury ZPracujEET.")
                                    ZpracujEET()

                                    ' Deletion happens only after ZpracujEET returns. A file that
                                    ' fails stays in the input directory, is picked up again on
                                    ' the next pass and overwrites its error output.
                                    File.Delete(XMLVstup)
                                    TestTisk(" Odstranění vstupního souboru.")

                                Catch ex As Exception
                                    ' Per-file errors, network failures included, are caught here,
                                    ' so one bad file does not stop the loop. The error is written
                                    ' under the same file name in the output directory.
                                    Vystup(UloXml, XmlErr.Replace("*err*", RemoveAsc(ex.Message.Replace(vbCrLf, ""))))
                                End Try
                            Next
                            If Not File.Exists("auto.mat") Then Exit Do
                            ' Polls the input directory every 250 ms until auto.mat is removed.
                            System.Threading.Thread.Sleep(250)
                        Loop
                    Else
                        TestTisk(" Jenorázová zpracování souboru " & XMLVstup)
                        ZpracujEET()
                    End If

                Catch ex As WebException
                    ' This handler is reached only in one-shot mode, because the Automat loop
                    ' catches everything per file. A timeout or cancellation is reported simply as
                    ' "TimeOut".
                    If ex.Status = WebExceptionStatus.Timeout OrElse ex.Status = WebExceptionStatus.RequestCanceled Then
                        XmlErr = XmlErr.Replace("*err*", "TimeOut")
                        Vystup(UloXml, XmlErr)
                    Else
                        XmlErr = XmlErr.Replace("*err*", "Communication Error: " & RemoveAsc(ex.Message.Replace(vbCrLf, "")))
                        Vystup(UloXml, XmlErr)
                    End If

                Catch ex As Exception
                    XmlErr = XmlErr.Replace("*err*", RemoveAsc(ex.Message.Replace(vbCrLf, "")))
                    ' UloXml is empty in Automat mode, or when the failure comes before any path
                    ' is set, so the error then goes to Výstup.xml.
                    Vystup(IIf(String.IsNullOrEmpty(UloXml), "Výstup.xml", UloXml), XmlErr)
                End Try
            End If
        End If
    End Sub

    Private Sub ZpracujEET()
        TestTisk(" Načtení vstupního souboru.")

        ' The text must be loaded before GetPKPPlain, which may rewrite dat_trzby inside LineIn.
        ' _Now must also be set first, because an empty dat_trzby takes that value.
        LineIn = File.ReadAllText(XMLVstup)
        _Now = Now().ToString("yyyy-MM-ddTHH:mm:sszzz")

        If lData = "-" Then
            lData = GetPKPPlain(XMLVstup)
            TestTisk(" Zpracování PKPPlain.")
        End If

        ' RSA signature with SHA-256 over the UTF-8 bytes of the pipe-joined string; its Base64
        ' form is the pkp code.
        bVysl = rsa256.SignData(Encoding.UTF8.GetBytes(lData), "SHA256")
        _pkp = Convert.ToBase64String(bVysl)
        TestTisk(" Výpočet PKP.")

        ' bkp is the SHA-1 of the raw signature bytes: 20 bytes give 40 lowercase hex characters.
        Dim bHash As Byte() = sha1Obj.ComputeHash(bVysl)
        Dim lBkp As String = ""
        For Each t As Byte In bHash
            lBkp += t.ToString("x2")
        Next
        ' Splits the 40 hex characters into five groups of eight, e.g. "0123456789abcdef…" becomes
        ' "01234567-89abcdef-…".
        _bkp = Left(lBkp, 8) & "-" & lBkp.Substring(8, 8) & "-" & lBkp.Substring(16, 8) & "-" & lBkp.Substring(24, 8) & "-" & lBkp.Substring(32, 8)
        TestTisk(" Výpočet BKP.")

        ' Only attributes written exactly as empty ("") or elements written empty are filled; a
        ' value already present in the input is left as it is.
        LineIn = LineIn.Replace("dat_odesl=""""", "dat_odesl=""" & _Now & """")
        LineIn = LineIn.Replace("dat_trzby=""""", "dat_trzby=""" & _Now & """")
        LineIn = LineIn.Replace("></pkp>", ">" & _pkp & "</pkp>")
        LineIn = LineIn.Replace("></bkp>", ">" & _bkp & "</bkp>")
        LineIn = LineIn.Replace("uuid_zpravy=""""", "uuid_zpravy=""" & _uuid & """")

        ' Fills the codes into the error template now, so a later signing or network failure still
        ' reports pkp and bkp.
        XmlErr = XmlErr.Replace("*pkp*", _pkp)
        XmlErr = XmlErr.Replace("*bkp*", _bkp)
        TestTisk(" Doplnění UUID, PKP, BKP, dat_trzby a dat_odesl.")

        LineOut = XmlSigner.SignXml(LineIn, cert)
        TestTisk(" Vytvoření podpisu zprávy.")

        ' The copy is saved before sending, so the outgoing message exists even when the request
        ' fails.
        If UloZprava <> "" Then
            Vystup(UloZprava, LineOut)
            TestTisk(" Uložení odesílané zprávy.")
        End If

        request = WebRequest.Create(lAdr)
        request.Method = "POST"
        request.Timeout = _TimeOut
        request.ContentType = "application/x-www-form-urlencoded"
        If _ProxyStr <> "" Then request.Proxy = _Proxy

        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(LineOut)
        ' The length is the UTF-8 byte count rather than the character count, which differs as
        ' soon as the message holds non-ASCII text.
        request.ContentLength = byteArray.Length
        Dim dataStream As Stream = request.GetRequestStream
        dataStream.Write(byteArray, 0, byteArray.Length)
        dataStream.Close()
        TestTisk(" Odesláno.")

        Dim response As WebResponse = request.GetResponse
        dataStream = response.GetResponseStream
        Dim reader As New StreamReader(dataStream)
        Dim responseFromServer As String = reader.ReadToEnd
        reader.Close()
        response.Close()
        TestTisk(" Odpověď.")

        TestTisk(" Uložení odpovědi.")
        ' The server's reply is stored verbatim. In Automat mode its file name matches the input
        ' file name.
        Vystup(UloXml, responseFromServer)
    End Sub

    ''' <summary>
    ''' Decomposes each character into its canonical form and drops the combining marks, so "Chyba
    ''' č." becomes "Chyba c."; this is used on exception text before it is placed in error XML.
    ''' </summary>
    Private Function RemoveAsc(ByVal lStr As String) As String

        Dim sb As New StringBuilder()

        For Each c In lStr.Normalize(NormalizationForm.FormD)
            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then
                sb.Append(c)
            End If
        Next

        Return sb.ToString
    End Function

    ''' <summary>
    ''' A failed write is reported into Výstup.xml instead, unless Výstup.xml itself fails.
    ''' </summary>
    Private Sub Vystup(ByRef Kam As String, ByRef Retez As String)
        ' The fallback to Výstup.xml recurses at most once, because a failure while writing
        ' Výstup.xml stops there.
        Try
            File.WriteAllText(Kam, Retez)
        Catch ex As Exception
            XmlErr = XmlErr.Replace("*err*", ex.Message)
            If Kam <> "Výstup.xml" Then Vystup("Výstup.xml", XmlErr)
        End Try
    End Sub

    Private Sub TestTisk(ltext)
        ' Logging is active only when Test.on existed at startup. Lines are timestamped to the
        ' millisecond and appended in code page 1250.
        If _test Then File.AppendAllText("Test.txt", Now.ToString("dd.MM.yyyy HH:mm:ss.fff") + ltext + vbCrLf, Encoding.GetEncoding(1250))
    End Sub

    ''' <summary>
    ''' Reads the attributes of the first Data element. Fields are joined in fixed order whatever
    ''' their order in the file. A missing field stays empty, and a read error is thrown to the
    ''' caller.
    ''' </summary>
    Private Function GetPKPPlain(Zdroj As String) As String
        Dim dp As String = ""
        Dim ip As String = ""
        Dim ip2 As String = ""
        Dim pc As String = ""
        Dim dt As String = ""
        Dim ct As String = ""
        Dim pocl As Integer = 0

        Dim oXmlReader As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(Zdroj)

        Try
            ' The reader stays on the attributes of the first Data element. pocl counts the
            ' recognised attributes, so the loop ends after six of them or when the attributes run
            ' out, and unrecognised attributes are skipped.
            oXmlReader.ReadToFollowing("Data")
            oXmlReader.MoveToFirstAttribute()
            Do While pocl < 6
                Select Case oXmlReader.Name
                    Case "dic_popl"
                        dp = oXmlReader.Value
                        pocl += 1
                        TestTisk(" PKPPlain - dic_popl.")
                    Case "id_provoz"
                        ip = oXmlReader.Value
                        pocl += 1
                        TestTisk(" PKPPlain - id_provoz.")
                    Case "id_pokl"
                        ip2 = oXmlReader.Value
                        pocl += 1
                        TestTisk(" PKPPlain - id_pokl.")
                    Case "porad_cis"
                        pc = oXmlReader.Value
                        pocl += 1
                        TestTisk(" PKPPlain - porad_cis.")
                    Case "dat_trzby"
                        dt = oXmlReader.Value
                        ' An empty value takes _Now, matching the value ZpracujEET later writes
                        ' into the empty dat_trzby attribute, so the signed string and the sent
                        ' message agree.
                        If String.IsNullOrEmpty(dt) Then
                            dt = _Now
                        ElseIf dt.Length < 20 Then
                            Dim tDatum As Date = CDate(dt)
                            Dim tPuvodni As String = dt
                            dt = tDatum.ToString("yyyy-MM-ddTHH:mm:sszzz")
                            If tPuvodni <> dt Then
                                LineIn = LineIn.Replace("dat_trzby=""" & tPuvodni & """", "dat_trzby=""" & dt & """")
                                TestTisk(" PKPPlain - dat_trzby.")
                            End If
                        End If
                        pocl += 1
                        TestTisk(" PKPPlain - dat_trzby.")
                    Case "celk_trzba"
                        ct = oXmlReader.Value
                        pocl += 1
                        TestTisk(" PKPPlain - celk_trzba.")
                End Select
                If Not oXmlReader.MoveToNextAttribute() Then Exit Do
            Loop
        Finally
            oXmlReader.Close()
        End Try
        ' With the sample attributes, the result is
        ' "CZ00000019|273|/5546/RO24|0/6460/ZQ42|2016-09-19T190637+01:00|34113.00".
        Return dp & "|" & ip & "|" & ip2 & "|" & pc & "|" & dt & "|" & ct
    End Function

End Module
