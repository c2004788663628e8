// Writes a request to send one message to two recipients with one file, as ISDS XML, to standard
// output; then reads a delivery-info reply (dmDelivery) from the file named by its argument and
// prints its message ID, hash algorithm and events.
using System;
using System.IO;
using System.Text;
using System.Xml.Serialization;
using CisWs02.WSDataBoxService;
using MelteNo.ISDSSignedwebService;

class Program {
    const string Isds = "http://isds.czechpoint.cz/v20";

    static int Main(string[] args) {
        var request = new tMultipleMessageCreateInput {
            dmRecipients = new[] {
                new tRecipients { dbIDRecipient = "abc1234" },
                new tRecipients { dbIDRecipient = "xyz5678", dmToHands = "Jan Novák" },
            },
            dmEnvelope = new tMultipleMessageCreateInputDmEnvelope { dmAnnotation = "Faktura 2026/17" },
            dmFiles = new[] {
                new tFilesArrayDmFile {
                    dmMimeType = "text/plain", dmFileMetaType = tFilesArrayDmFileDmFileMetaType.main,
                    dmFileDescr = "faktura.txt", Item = Encoding.UTF8.GetBytes("Faktura 2026/17"),
                },
            },
        };
        new XmlSerializer(typeof(tMultipleMessageCreateInput), new XmlRootAttribute("CreateMultipleMessage") { Namespace = Isds })
            .Serialize(Console.Out, request);
        Console.WriteLine();

        if (args.Length < 1) {
            Console.Error.WriteLine("usage: mono CisWs02.Example.exe delivery-info.xml");
            return 1;
        }
        tDelivery delivery;
        using (var reader = File.OpenText(args[0]))
            delivery = (tDelivery)new XmlSerializer(typeof(tDelivery), new XmlRootAttribute("dmDelivery") { Namespace = Isds }).Deserialize(reader);
        Console.WriteLine("dmID: " + delivery.dmDm.dmID);
        Console.WriteLine("dmHash algorithm: " + delivery.dmHash.algorithm);
        foreach (var e in delivery.dmEvents.dmEvent)
            Console.WriteLine(e.dmEventTime + " " + e.dmEventDescr);
        return 0;
    }
}
