Imports System
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.IO

Public Class cGlobals
    ''' <summary>
    ''' These are built once when the class is first used, from the assembly attributes. Both fields
    ''' hold the same text.
    ''' </summary>
    Public Shared STRPRODUCTINFO1 As String = vbCrLf & vbCrLf & _
                "****************" & vbCrLf & vbCrLf & _
                My.Application.Info.ProductName & vbCrLf & _
                String.Format("Version {0}", My.Application.Info.Version.ToString) & vbCrLf & _
                "Copyright " & My.Application.Info.Copyright & vbCrLf & vbCrLf & _
                "****************" & vbCrLf & vbCrLf

    Public Shared STRPRODUCTINFO1_VBCRLF As String = vbCrLf & vbCrLf & _
                "****************" & vbCrLf & vbCrLf & _
                My.Application.Info.ProductName & vbCrLf & _
                String.Format("Version {0}", My.Application.Info.Version.ToString) & vbCrLf & _
                "Copyright " & My.Application.Info.Copyright & vbCrLf & vbCrLf & _
                "****************" & vbCrLf & vbCrLf

End Class

Public Class cLicenseManager

    Public Class cKeysInformation
        Public strPublicKey As String = ""
        Public strPrivateKey As String = ""
    End Class

    '1) Sign XML with Private key (strong name key)
    '2) Verify XML with Public key (strong name key)
    '3) Generate Public Key, Private Key
    '4) Sign License XML file -- need file path to private key file
    '5) Verify License XML file as authentic -- need file path to public key file

    '------------------------------
    ' XML Signature with RSA
    '------------------------------
    Public Shared Function SignXmlDocument(ByVal key As RSA, ByVal doc As XmlDocument)
        ' Returns True after signing and False on any exception, including a key without private
        ' parameters.
        Try
            'Create SignedXml object
            Dim Signer As New SignedXml(doc)

            'Add the key to the SignedXml object.
            Signer.SigningKey = key

            'Specify a canonicalization method.
            Signer.SignedInfo.CanonicalizationMethod = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"

            'Create a reference ro be signed.
            Dim Reference As New Reference("")

            'Add an enveloped transformation to the reference
            Reference.AddTransform(New XmlDsigEnvelopedSignatureTransform(False))

            'Add the reference to the SignedXml object.
            Signer.AddReference(Reference)

            'Compute the signature
            Signer.ComputeSignature()

            'Add signature node to doc
            Dim xmlDigitalSignature As XmlElement = Signer.GetXml()
            ' The signature element is appended only after ComputeSignature. The enveloped
            ' transform makes a verifier drop this element before recomputing the digest. Any
            ' other change to the document after this point fails verification.
            doc.DocumentElement.AppendChild(xmlDigitalSignature)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function VerifyXmlDocument(ByVal key As RSA, ByVal doc As XmlDocument) As Boolean
        Dim Verifier As New SignedXml(doc)

        Try
            'Find first signature node
            Dim nodeList As XmlNodeList = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
            ' Only the first Signature element in the XML-DSig namespace is checked. With none,
            ' this is Nothing, LoadXml throws and the result is False.
            Dim Signature As XmlNode = nodeList(0)

            'Load the signature node
            Verifier.LoadXml(Signature)

            'Check the signature and return the result
            Return Verifier.CheckSignature(key)

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The public key file is written first. If that fails, no private key file is written.
    ''' </summary>
    Public Shared Function GenerateKeys(ByVal pubFile As String, ByVal privateFile As String) As Boolean
        Dim crypto As RSA = RSA.Create
        Dim t As Boolean = cCommonFunctions1.CreateNewTextFile(pubFile, crypto.ToXmlString(False))

        If Not t Then Return False

        t = cCommonFunctions1.CreateNewTextFile(privateFile, crypto.ToXmlString(True))

        If Not t Then Return False

        Return True
    End Function

    Public Shared Function SignLicenseXml(ByVal privateFile As String, ByVal xmlFile As String) As Boolean

        Try

            'Sign XML file
            Dim myDoc As XmlDocument = New XmlDocument()
            ' The signed document is written back over the same file. Signing it again appends a
            ' second Signature element.
            myDoc.LoadXml(cCommonFunctions1.ReadTextFile(xmlFile))

            Dim Key As RSA = RSA.Create
            Key.FromXmlString(cCommonFunctions1.ReadTextFile(privateFile))

            If Not SignXmlDocument(Key, myDoc) Then Return False

            If Not cCommonFunctions1.CreateNewTextFile(xmlFile, myDoc.OuterXml) Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Read, parse or key errors also return False, so False does not tell a tampered file from an
    ''' unreadable one.
    ''' </summary>
    Public Shared Function VerifyXml(ByVal publicFile As String, ByVal xmlFile As String) As Boolean

        Try

            'Verify signature of file
            Dim myDoc As XmlDocument = New XmlDocument()
            myDoc.LoadXml(cCommonFunctions1.ReadTextFile(xmlFile))

            Dim Key As RSA = RSA.Create
            ' Only the public parameters are needed here, and a private key file also contains
            ' them.
            Key.FromXmlString(cCommonFunctions1.ReadTextFile(publicFile))

            If (VerifyXmlDocument(Key, myDoc)) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
