Imports System.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml

Public Module XmlSigner

    Public Const NsSoap As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Public Const NsWsse As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd"
    Public Const NsWsu As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-utility-1.0.xsd"
    Public Const X509v3 As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-x509-token-profile-1.0#X509v3"

    ''' <summary>
    ''' Puts the EET message unchanged into the Body of a SOAP envelope and signs the Body with
    ''' WS-Security: the certificate goes in as a BinarySecurityToken, the signature is made by rsa256.
    ''' </summary>
    Public Function SignXml(ByVal xml As String, ByVal cert As X509Certificate2) As String
        ' Whitespace is kept in both documents because the receiver also loads with
        ' PreserveWhitespace. The Body it canonicalizes must therefore hold the same whitespace
        ' text nodes that were digested here.
        Dim lZprava As New XmlDocument With {.PreserveWhitespace = True}
        lZprava.LoadXml(xml)

        Dim doc As New XmlDocument With {.PreserveWhitespace = True}
        doc.LoadXml("<soap:Envelope xmlns:soap=""" & NsSoap & """><soap:Header>" &
            "<wsse:Security xmlns:wsse=""" & NsWsse & """ xmlns:wsu=""" & NsWsu & """ soap:mustUnderstand=""1"">" &
            "<wsse:BinarySecurityToken wsu:Id=""X509Token"" ValueType=""" & X509v3 & """ EncodingType=""http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-soap-message-security-1.0#Base64Binary"">" &
            Convert.ToBase64String(cert.RawData) & "</wsse:BinarySecurityToken></wsse:Security></soap:Header>" &
            "<soap:Body xmlns:wsu=""" & NsWsu & """ wsu:Id=""Body""></soap:Body></soap:Envelope>")
        ' A node from another XmlDocument can't be appended directly, so the message root is
        ' deep-imported into the Body.
        doc.DocumentElement.LastChild.AppendChild(doc.ImportNode(lZprava.DocumentElement, True))

        ' WsuSignedXml is needed because "#Body" names a wsu:Id, which the base class can't
        ' resolve.
        Dim signer As New WsuSignedXml(doc)
        signer.SigningKey = rsa256
        signer.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigExcC14NTransformUrl
        signer.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"
        ' Only the Body is referenced. The Signature is later placed in the Header, outside the
        ' Body, so no enveloped-signature transform is needed.
        Dim ref As New Reference("#Body")
        ref.AddTransform(New XmlDsigExcC14NTransform)
        ref.DigestMethod = "http://www.w3.org/2001/04/xmlenc#sha256"
        signer.AddReference(ref)

        ' KeyInfo points at the BinarySecurityToken by URI instead of embedding the certificate a
        ' second time.
        Dim str As XmlElement = doc.CreateElement("wsse", "SecurityTokenReference", NsWsse)
        Dim strRef As XmlElement = doc.CreateElement("wsse", "Reference", NsWsse)
        strRef.SetAttribute("URI", "#X509Token")
        strRef.SetAttribute("ValueType", X509v3)
        str.AppendChild(strRef)
        signer.KeyInfo.AddClause(New KeyInfoNode(str))

        ' ComputeSignature must come after every reference, transform and KeyInfo clause has been
        ' set, because SignedInfo is signed as it stands at that moment.
        signer.ComputeSignature()
        ' FirstChild.FirstChild is soap:Header and then wsse:Security, so the Signature ends up
        ' beside the token.
        doc.DocumentElement.FirstChild.FirstChild.AppendChild(doc.ImportNode(signer.GetXml, True))
        Return doc.OuterXml
    End Function

End Module

''' <summary>
''' SignedXml finds only Id, id and ID attributes without a namespace; this also finds wsu:Id.
''' </summary>
Public Class WsuSignedXml
    Inherits SignedXml

    Public Sub New(ByVal doc As XmlDocument)
        MyBase.New(doc)
    End Sub

    ''' <summary>
    ''' Every element is scanned in document order, and the first one whose wsu:Id equals idValue is
    ''' returned. Otherwise the base lookup on plain Id, id or ID attributes is used.
    ''' </summary>
    Public Overrides Function GetIdElement(ByVal document As XmlDocument, ByVal idValue As String) As XmlElement
        For Each el As XmlElement In document.GetElementsByTagName("*")
            If el.GetAttribute("Id", NsWsu) = idValue Then Return el
        Next
        Return MyBase.GetIdElement(document, idValue)
    End Function

End Class
