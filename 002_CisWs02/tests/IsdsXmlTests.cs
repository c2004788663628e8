/*
 * Round-trips ISDS v20 XML through the serializable envelope, file, hash and reply classes with
 * XmlSerializer, and runs the example program as a child process. Every serializer is built with a
 * root element name placed in the ISDS namespace. Read tests pass only the inner XML, and Read<T>
 * wraps it in that root before deserializing. The write test serializes to a string, parses it
 * with XElement and looks elements up by namespace-qualified name.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using System.Xml.Serialization;
using CisWs02.WSDataBoxService;
using MelteNo.ISDSSignedwebService;
using Xunit;

public class IsdsXmlTests {
    const string Isds = "http://isds.czechpoint.cz/v20";
    /// <summary>
    /// The string converts implicitly to an XNamespace, so V20 + "dmFile" gives the qualified name
    /// needed by Element and Elements.
    /// </summary>
    static readonly XNamespace V20 = Isds;

    /// <summary>
    /// A new serializer is built on each call, and the XmlRootAttribute overrides the root name the
    /// type would otherwise get, such as dmDelivery for tDelivery.
    /// </summary>
    static XmlSerializer Serializer<T>(string root) =>
        new XmlSerializer(typeof(T), new XmlRootAttribute(root) { Namespace = Isds });

    static T Read<T>(string root, string xml) =>
        (T)Serializer<T>(root).Deserialize(new StringReader("<" + root + " xmlns=\"" + Isds + "\">" + xml + "</" + root + ">"));

    [Fact]
    public void AMessageToSeveralRecipientsIsWrittenAsIsdsXml() {
        var request = new tMultipleMessageCreateInput {
            dmRecipients = new[] { new tRecipients { dbIDRecipient = "abc1234" }, new tRecipients { dbIDRecipient = "xyz5678" } },
            dmEnvelope = new tMultipleMessageCreateInputDmEnvelope { dmAnnotation = "Faktura", dmType = "V" },
            dmFiles = new[] {
                new tFilesArrayDmFile { dmMimeType = "application/pdf", dmFileMetaType = tFilesArrayDmFileDmFileMetaType.enclosure,
                    dmFileDescr = "priloha.pdf", Item = Encoding.ASCII.GetBytes("%PDF") },
            },
        };
        var writer = new StringWriter();
        Serializer<tMultipleMessageCreateInput>("CreateMultipleMessage").Serialize(writer, request);
        var xml = XElement.Parse(writer.ToString());

        Assert.Equal(new[] { "abc1234", "xyz5678" }, xml.Element(V20 + "dmRecipients").Elements(V20 + "dmRecipient").Select(r => (string)r.Element(V20 + "dbIDRecipient")));
        // dmType is read as an attribute of dmEnvelope, not as a child element.
        Assert.Equal("V", (string)xml.Element(V20 + "dmEnvelope").Attribute("dmType"));
        var file = xml.Element(V20 + "dmFiles").Element(V20 + "dmFile");
        // The enum value is written by its member name.
        Assert.Equal("enclosure", (string)file.Attribute("dmFileMetaType"));
        // The byte[] Item is written as a dmEncodedContent element holding the base64 form of the
        // four ASCII bytes of "%PDF".
        Assert.Equal("JVBERg==", (string)file.Element(V20 + "dmEncodedContent"));
    }

    [Fact]
    public void AReturnedMessageIsReadWithItsDataFilesAndHash() {
        var message = Read<tReturnedMessage>("dmReturnedMessage",
            "<dmDm><dmID>4711</dmID><dbIDRecipient>abc1234</dbIDRecipient><dmAnnotation>Faktura</dmAnnotation>" +
            "<dmFiles><dmFile dmMimeType='text/xml' dmFileMetaType='main' dmFileDescr='faktura.xml'>" +
            "<dmXMLContent><faktura xmlns='urn:f'>17</faktura></dmXMLContent></dmFile>" +
            "<dmFile dmMimeType='application/pkcs7-signature' dmFileMetaType='signature' dmFileDescr='podpis.p7s'>" +
            "<dmEncodedContent>AQID</dmEncodedContent></dmFile></dmFiles></dmDm>" +
            "<dmHash algorithm='SHA-256'>3q2+7w==</dmHash><dmMessageStatus>6</dmMessageStatus>");

        Assert.Equal("4711", message.dmDm.dmID);
        Assert.Equal("abc1234", message.dmDm.dbIDRecipient);
        Assert.Equal("Faktura", message.dmDm.dmAnnotation);
        // The attribute strings main and signature map back to the enum members, in document
        // order.
        Assert.Equal(new[] { tFilesArrayDmFileDmFileMetaType.main, tFilesArrayDmFileDmFileMetaType.signature }, message.dmDm.dmFiles.Select(f => f.dmFileMetaType).ToArray());
        // Inline dmXMLContent lands in Item as an XmlElement, while dmEncodedContent in the second
        // file lands there as decoded bytes.
        Assert.Equal("17", ((System.Xml.XmlElement)message.dmDm.dmFiles[0].Item).InnerText);
        Assert.Equal(new byte[] { 1, 2, 3 }, message.dmDm.dmFiles[1].Item);
        Assert.Equal("SHA-256", message.dmHash.algorithm);
        // The base64 text content of dmHash is decoded into Value, and algorithm comes from the
        // attribute.
        Assert.Equal(new byte[] { 0xde, 0xad, 0xbe, 0xef }, message.dmHash.Value);
        Assert.Equal("6", message.dmMessageStatus);
    }

    [Fact]
    public void AnAuthenticationReplyIsReadWithItsStatus() {
        var reply = Read<tAuthenticateMessageOutput>("AuthenticateMessageResponse",
            "<dmAuthResult>true</dmAuthResult><dmStatus><dmStatusCode>0000</dmStatusCode><dmStatusMessage>Provedeno úspěšně.</dmStatusMessage></dmStatus>");

        // The text "true" is parsed into a bool.
        Assert.True(reply.dmAuthResult);
        // The status code is compared as the string "0000", so its leading zeros are kept.
        Assert.Equal("0000", reply.dmStatus.dmStatusCode);
        Assert.Equal("Provedeno úspěšně.", reply.dmStatus.dmStatusMessage);
    }

    [Fact]
    public void ADeliveryInfoIsReadWithItsDataHashAndEvents() {
        var delivery = Read<tDelivery>("dmDelivery",
            "<dmDm><dmID>4711</dmID><dmAnnotation>Faktura</dmAnnotation><dmFiles><dmFile dmMimeType='text/plain' dmFileMetaType='main'>" +
            "<dmEncodedContent>AQID</dmEncodedContent></dmFile></dmFiles></dmDm>" +
            "<dmHash algorithm='SHA-1'>AQID</dmHash><dmQTimestamp>BAU=</dmQTimestamp><dmMessageStatus>6</dmMessageStatus>" +
            "<dmEvents><dmEvent><dmEventTime>2026-12-14T10:05:00</dmEventTime><dmEventDescr>EV0: Zprava byla podana.</dmEventDescr></dmEvent>" +
            "<dmEvent><dmEventTime>2026-12-14T11:00:00</dmEventTime><dmEventDescr>EV4: Zprava byla dorucena.</dmEventDescr></dmEvent></dmEvents>");

        Assert.Equal("4711", delivery.dmDm.dmID);
        Assert.Equal("Faktura", delivery.dmDm.dmAnnotation);
        Assert.Equal(tFilesArrayDmFileDmFileMetaType.main, delivery.dmDm.dmFiles.Single().dmFileMetaType);
        Assert.Equal("SHA-1", delivery.dmHash.algorithm);
        Assert.Equal(new byte[] { 1, 2, 3 }, delivery.dmHash.Value);
        // The events keep their document order.
        Assert.Equal(new[] { "EV0: Zprava byla podana.", "EV4: Zprava byla dorucena." }, delivery.dmEvents.dmEvent.Select(e => e.dmEventDescr));
        // dmEventTime is parsed into a DateTime. Index 1 is the second event, at 11:00.
        Assert.Equal(new DateTime(2026, 12, 14, 11, 0, 0), delivery.dmEvents.dmEvent[1].dmEventTime);
    }

    [Fact]
    public void AListOfMessagesIsReadWithItsRecordsAndStatus() {
        var list = Read<tListOfMessOutput>("GetListOfSentMessagesResponse",
            "<dmRecords><dmRecord dmType='V'><dmOrdinal>1</dmOrdinal><dmID>4711</dmID><dmSenderType>10</dmSenderType><dmMessageStatus>6</dmMessageStatus></dmRecord>" +
            "<dmRecord><dmOrdinal>2</dmOrdinal><dmID>4712</dmID><dmSenderType>10</dmSenderType><dmMessageStatus>2</dmMessageStatus></dmRecord></dmRecords>" +
            "<dmStatus><dmStatusCode>0000</dmStatusCode><dmStatusMessage>OK</dmStatusMessage></dmStatus>");

        Assert.Equal(new[] { "4711", "4712" }, list.dmRecords.dmRecord.Select(r => r.dmID));
        // dmOrdinal is parsed into an int.
        Assert.Equal(new[] { 1, 2 }, list.dmRecords.dmRecord.Select(r => r.dmOrdinal));
        // Only the first record carries a dmType attribute.
        Assert.Equal("V", list.dmRecords.dmRecord[0].dmType);
        Assert.Equal("0000", list.dmStatus.dmStatusCode);
    }

    [Fact]
    public void TheExampleWritesARequestAndPrintsADeliveryInfo() {
        var bin = AppDomain.CurrentDomain.BaseDirectory;
        // Both paths are quoted so that a base directory with spaces still reaches the program as
        // two arguments. The test needs mono on the path, with the example executable and
        // delivery-info.xml in the test output directory.
        var example = Process.Start(new ProcessStartInfo("mono", "\"" + Path.Combine(bin, "CisWs02.Example.exe") + "\" \"" + Path.Combine(bin, "delivery-info.xml") + "\"") {
            UseShellExecute = false, RedirectStandardOutput = true,
        });
        // Standard output is read to the end before WaitForExit. Otherwise a full pipe buffer
        // could block the child while the test waits on it.
        var output = example.StandardOutput.ReadToEnd();
        example.WaitForExit();

        Assert.Equal(0, example.ExitCode);
        // The two recipients in the written request appear as two dmRecipient start tags.
        Assert.Equal(2, Regex.Matches(output, "<dmRecipient>").Count);
        // These values must come from the delivery-info file passed as the argument, since the
        // request written first carries no dmID, hash or events.
        Assert.Contains("dmID: 123456789", output);
        Assert.Contains("dmHash algorithm: SHA-256", output);
        Assert.Contains("EV4: Zprava byla dorucena prihlasenim.", output);
    }
}
