Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography.X509Certificates
Imports Xunit

''' <summary>
''' Starts the EET stand-in on a free loopback port for all tests of the class.
''' </summary>
Public Class EetFixture
    Implements IDisposable

    Public ReadOnly Url As String = "http://127.0.0.1:" & VolnyPort() & "/eet/"
    Private ReadOnly stub As Process

    Public Sub New()
        stub = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(BPMFTests.Bin, "EetService.exe") & """ " & Url) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        stub.StandardOutput.ReadLine()
    End Sub

    ''' <summary>
    ''' Binding port 0 lets the system pick a free loopback port. The listener is stopped right away
    ''' so that the caller can bind the port.
    ''' </summary>
    Public Shared Function VolnyPort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        VolnyPort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        stub.Kill()
    End Sub
End Class

Public Class BPMFTests
    Implements IClassFixture(Of EetFixture), IDisposable

    Public Shared ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Shared ReadOnly Cert As String = Path.Combine(Bin, "test.p12")
    Const Plain As String = "CZ00000019|273|/5546/RO24|0/6460/ZQ42|2026-12-15T10:00:00+01:00|34113.00"

    Private ReadOnly eet As EetFixture
    ''' <summary>
    ''' The folder is the working directory of every BPMF run, and Dispose deletes it with all its
    ''' contents.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "bpmf-" & Guid.NewGuid.ToString)).FullName

    Public Sub New(ByVal fixture As EetFixture)
        eet = fixture
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' uuid_zpravy, dat_odesl, pkp and bkp are left empty so that the tests can check that BPMF
    ''' fills them in.
    ''' </summary>
    Private Function Trzba(ByVal datTrzby As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf &
            "<Trzba xmlns=""http://fs.mfcr.cz/eet/schema/v3"">" & vbCrLf &
            "  <Hlavicka uuid_zpravy="""" dat_odesl="""" prvni_zaslani=""true"" overeni=""false""/>" & vbCrLf &
            "  <Data dic_popl=""CZ00000019"" id_provoz=""273"" id_pokl=""/5546/RO24"" porad_cis=""0/6460/ZQ42"" dat_trzby=""" & datTrzby & """ celk_trzba=""34113.00"" rezim=""0""/>" & vbCrLf &
            "  <KontrolniKody>" & vbCrLf &
            "    <pkp digest=""SHA256"" cipher=""RSA2048"" encoding=""base64""></pkp>" & vbCrLf &
            "    <bkp digest=""SHA1"" encoding=""base16""></bkp>" & vbCrLf &
            "  </KontrolniKody>" & vbCrLf &
            "</Trzba>"
    End Function

    Private Sub Zapis(ByVal soubor As String, ByVal text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(dir, soubor)))
        File.WriteAllText(Path.Combine(dir, soubor), text)
    End Sub

    Private Function Cti(ByVal soubor As String) As String
        Return File.ReadAllText(Path.Combine(dir, soubor))
    End Function

    ''' <summary>
    ''' Every argument is quoted, including the plain text with its "|" separators. The process is
    ''' not awaited, and it runs in dir, so relative paths, Config.txt, Test.on and Výstup.xml are
    ''' resolved there.
    ''' </summary>
    Private Function Spust(ByVal ParamArray args() As String) As Process
        Dim lArgs As String = """" & Path.Combine(Bin, "BPMF.exe") & """"
        For Each a As String In args
            lArgs &= " """ & a & """"
        Next
        Return Process.Start(New ProcessStartInfo("mono", lArgs) With {.UseShellExecute = False, .WorkingDirectory = dir})
    End Function

    ''' <summary>
    ''' An exit code of 0 is required even in the error tests, because errors are reported in output
    ''' files.
    ''' </summary>
    Private Sub Bpmf(ByVal ParamArray args() As String)
        Dim p As Process = Spust(args)
        Assert.True(p.WaitForExit(60000))
        Assert.Equal(0, p.ExitCode)
    End Sub

    Private Sub Potvrzeno(ByVal soubor As String)
        Assert.Matches("<eet:Potvrzeni fik=""[0-9a-f-]{39}"" />", Cti(soubor))
    End Sub

    <Fact>
    Public Sub FewerThanSixArgumentsWriteTheUsage()
        ' With five arguments, the usage text goes to Výstup.xml instead of the named output file.
        Bpmf("-", Cert, "eet", "vstup.xml", "vystup.xml")
        Dim info As String = Cti("Výstup.xml")
        Assert.Contains("<Verze>BPMF 6.5", info)
        Assert.DoesNotContain("BPMFX", info)

        ' Výstup.xml that can't be written is given up, not retried until the stack overflows.
        File.Delete(Path.Combine(dir, "Výstup.xml"))
        ' A folder named Výstup.xml makes the write fail. The run only has to end with code 0
        ' within the time limit.
        Directory.CreateDirectory(Path.Combine(dir, "Výstup.xml"))
        Bpmf("-", Cert, "eet", "vstup.xml", "vystup.xml")
    End Sub

    <Fact>
    Public Sub SingleFileSaleIsSignedSentAndConfirmed()
        Zapis("vstup.xml", Trzba(""))
        Bpmf("-", Cert, "eet", "vstup.xml", "vystup.xml", eet.Url, "kopie.xml")
        Potvrzeno("vystup.xml")
        Dim kopie As String = Cti("kopie.xml")
        Assert.Contains("<wsse:BinarySecurityToken", kopie)
        Assert.Matches("uuid_zpravy=""[0-9a-f-]{36}"" dat_odesl=""\d{4}-\d\d-\d\dT\d\d:\d\d:\d\d[+-]\d\d:\d\d""", kopie)
        Assert.Matches("dat_trzby=""\d{4}-\d\d-\d\dT", kopie)
        ' 342 characters plus "==" make 344 Base64 characters, which encode 256 bytes, the length
        ' of an RSA 2048 signature.
        Assert.Matches("encoding=""base64"">[A-Za-z0-9+/]{342}==</pkp>", kopie)
        ' The BKP is a SHA-1 hash of 40 hex digits, written as five groups of eight joined with
        ' "-".
        Assert.Matches("encoding=""base16"">[0-9a-f]{8}(-[0-9a-f]{8}){4}</bkp>", kopie)

        ' The PKP plain text given as the first argument, with the same values as the Data.
        Zapis("vstup2.xml", Trzba("2026-12-15T10:00:00+01:00"))
        Bpmf(Plain, Cert, "eet", "vstup2.xml", "vystup2.xml", eet.Url)
        Potvrzeno("vystup2.xml")
    End Sub

    <Fact>
    Public Sub AutomaticModeSendsEveryFileOfTheFolder()
        ' The presence of auto.mat switches BPMF into the mode that watches the input folder.
        Zapis("auto.mat", "")
        Zapis(Path.Combine("vin", "a.xml"), Trzba(""))
        Zapis(Path.Combine("vin", "b.xml"), Trzba("2026-12-15T10:00:00+01:00"))
        Dim p As Process = Spust("-", Cert, "eet", "vin", "vout", eet.Url, "vcopy")
        Try
            Dim konec As Date = Now.AddSeconds(60)
            ' The loop waits until BPMF has emptied vin, or for at most 60 seconds.
            Do While Directory.GetFiles(Path.Combine(dir, "vin")).Length > 0 AndAlso Now < konec
                Threading.Thread.Sleep(100)
            Loop
            ' The process must still be running while auto.mat exists. It is expected to exit
            ' within 10 seconds once the file is deleted.
            Assert.False(p.HasExited)
        Finally
            File.Delete(Path.Combine(dir, "auto.mat"))
        End Try
        Assert.True(p.WaitForExit(10000))
        For Each soubor As String In {"a.xml", "b.xml"}
            Potvrzeno(Path.Combine("vout", soubor))
            Assert.Contains("<wsse:BinarySecurityToken", Cti(Path.Combine("vcopy", soubor)))
        Next
    End Sub

    <Fact>
    Public Sub ConfigTxtOverridesTheArguments()
        Zapis("vstup.xml", Trzba(""))
        Zapis("Config.txt", "URL=" & eet.Url & vbCrLf & "CERTPWD=eet" & vbCrLf)
        ' The password "wrong" and a URL on a free port with no listener would both fail, so a
        ' confirmation proves that Config.txt's URL and CERTPWD were used.
        Bpmf("-", Cert, "wrong", "vstup.xml", "vystup.xml", "http://127.0.0.1:" & EetFixture.VolnyPort() & "/none/")
        Potvrzeno("vystup.xml")

        ' An empty Config.txt changes nothing.
        Zapis("Config.txt", "")
        Bpmf("-", Cert, "eet", "vstup.xml", "vystup2.xml", eet.Url)
        Potvrzeno("vystup2.xml")
    End Sub

    <Fact>
    Public Sub AnUnreadableSaleDateIsReportedAndNothingIsSent()
        ' "neplatne" can't be converted to a date, so the error is written to the output file.
        ' Because no copy exists, no message was sent.
        Zapis("vstup.xml", Trzba("neplatne"))
        Bpmf("-", Cert, "eet", "vstup.xml", "vystup.xml", eet.Url, "kopie.xml")
        Assert.Contains("<Zprava Id=""1"">Conversion from string", Cti("vystup.xml"))
        Assert.False(File.Exists(Path.Combine(dir, "kopie.xml")))
    End Sub

    <Fact>
    Public Sub AFolderWhereAFileIsWantedIsAParameterError()
        ' A folder stands where the input file should be. The error goes to Výstup.xml, not to the
        ' named output file.
        Directory.CreateDirectory(Path.Combine(dir, "vstup.xml"))
        Bpmf("-", Cert, "eet", "vstup.xml", "vystup.xml", eet.Url)
        Assert.Contains("<Zprava Id=""1"">Chyba v parametrech soubor/cesta</Zprava>", Cti("Výstup.xml"))
    End Sub

    <Fact>
    Public Sub NoAnswerWithinTimeOutGivesTimeOutWithTheCodes()
        ' This listener never answers, so the request waits until TIMEOUT=1000 from Config.txt
        ' elapses. The output must still hold the computed pkp and bkp.
        Dim mlci As New TcpListener(IPAddress.Loopback, 0)
        mlci.Start()
        Try
            Zapis("vstup.xml", Trzba(""))
            Zapis("Config.txt", "TIMEOUT=1000" & vbCrLf)
            Bpmf("-", Cert, "eet", "vstup.xml", "vystup.xml", "http://127.0.0.1:" & CType(mlci.LocalEndpoint, IPEndPoint).Port & "/eet/")
        Finally
            mlci.Stop()
        End Try
        Dim vystup As String = Cti("vystup.xml")
        Assert.Contains("<Zprava Id=""1"">TimeOut</Zprava>", vystup)
        Assert.Matches("<bkp>[0-9a-f]{8}(-[0-9a-f]{8}){4}</bkp>", vystup)
        Assert.Matches("<pkp>[A-Za-z0-9+/]{342}==</pkp>", vystup)
    End Sub

    <Fact>
    Public Sub AWrongCertificatePasswordIsReportedInTheOutputFile()
        ' The same constructor call and flags give the exact message that BPMF is expected to
        ' write.
        Dim chyba As String = Assert.ThrowsAny(Of Exception)(Function() New X509Certificate2(Cert, "wrong", X509KeyStorageFlags.Exportable Or X509KeyStorageFlags.PersistKeySet)).Message
        Zapis("vstup.xml", Trzba(""))
        Bpmf("-", Cert, "wrong", "vstup.xml", "vystup.xml", eet.Url)
        Assert.Contains("<Zprava Id=""1"">" & chyba & "</Zprava>", Cti("vystup.xml"))
    End Sub

    <Fact>
    Public Sub TestOnWritesTestTxtInCodePage1250WithPasswordsHidden()
        ' The presence of Test.on switches on logging to Test.txt.
        Zapis("Test.on", "")
        Zapis("vstup.xml", Trzba(""))
        Zapis("Config.txt", "CERTPWD=eet" & vbCrLf & "PROXYPWD=tajne" & vbCrLf)
        Bpmf("-", Cert, "wrong", "vstup.xml", "vystup.xml", eet.Url)
        Dim log As String = Encoding.GetEncoding(1250).GetString(File.ReadAllBytes(Path.Combine(dir, "Test.txt")))
        Assert.Contains(" Načteni Config.txt", log)
        Assert.Contains(" Config.txt: CERTPWD=***", log)
        Assert.Contains(" Nastavení proxy heslo na ***", log)
        ' The proxy password value must never appear in the log, only ***.
        Assert.DoesNotContain("tajne", log)
        Assert.Contains(" Uložení odpovědi.", log)
    End Sub

End Class
