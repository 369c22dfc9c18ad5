' Loads a license file, verifies its XML digital signature with an RSA public key, and then checks
' the signed nodes against hashes computed locally. The public key is stored encrypted in the
' class and is decrypted with the application's product name. The two-argument constructor does
' this work: it decrypts the key, calls VerifyXmlDocument, and then reads LicenseType,
' ProductInformation and ClientName through ReadXmlDocumentNode. The result is reported only
' through boolValid, which becomes True only after every check passes. ValidateProductLicense
' wraps the constructor, and the string helpers build and read flat documents under the
' ProductLicense root.
Imports System
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Xml

Public Class cProductLicense

    Public Const DefaultLicenseFilename As String = "product-license.lic"

    Public boolValid As Boolean = False
    Public strClientName As String = ""
    Public strProductInfoHash As String = ""
    Public strLicenseType As String = ""

    Public Shared xmlTemplate As String = "<?xml version=""1.0"" encoding=""UTF-8"" ?>"
    Public Shared strRootTagOpen As String = "<ProductLicense>"
    Public Shared strRootTagClose As String = "</ProductLicense>"
    Public Shared ClientNameNodeName As String = "ClientName"
    Public Shared LicenseTypeNodeName As String = "LicenseType"
    Public Shared ProductInfoNodeName As String = "ProductInformation"
    Public Structure LibertyPIMLicenseType
        ''' <summary>
        ''' Each type is held as a hash string that is computed once, when the structure is first
        ''' used; the constructor does not compare the file's LicenseType against these values.
        ''' </summary>
        Public Shared RETAIL As String = cCommonFunctions1.GetMD5HashDataFromCommonString("LiberTYPiMreTailVErsION0000FFFFRETAIL")
        Public Shared TRIAL As String = cCommonFunctions1.GetMD5HashDataFromCommonString("TRIAL")
    End Structure

    Public Shared strEncryptedPubKey As String = "gfhAAi0rhddyHHWnisSIeHgqb/gmBLK3zF3Gy/OrJT//xKYlCzLCqjEhM7yy9bASzKOdbOe+s4IcJ+ik6xvaj6vLWWUetKZLtZ93FDNV0dN8p8Q/FpOb8mbF/4fUXvVEoku7Jkf6Lllmen5WifgC8kiI8Rqz7lirx5TNs3I6R7sqwdngwpe19P6Fw18w0r3OGsJuDp9O9S1XgUgC6oJRfRJ+PMtVyxdqW3D6HGKlYMIznpSoHQe18cdGmDKL4V6Lgen2Lj8xPkPhQ9Ne3tUSf+umihAU6NA/27Coi+y3evRyaRmZF8la/Si3QukLKMU8KZnPlqShle2XAwjpJWRr/oPISNbZU55Tf9TwzrQ5jstTzAxgaSPuxNWLlJxTueEgFGSfmhSLpPHjcjAjGE5PcQ=="

#Region "Public Properties"
    Public Property ClientName() As String
        Get
            Return strClientName
        End Get
        Set(ByVal value As String)
            strClientName = value
        End Set
    End Property
    Public Property LicenseValid() As Boolean
        Get
            Return boolValid
        End Get
        Set(ByVal value As Boolean)
            boolValid = value
        End Set
    End Property
    Public Property LicenseType() As String
        Get
            Return strLicenseType
        End Get
        Set(ByVal value As String)
            strLicenseType = value
        End Set
    End Property

#End Region

    Public Sub New()

    End Sub


    Public Sub New(ByVal LicenseFilePath As String, ByVal strInputClientName As String)
        Dim strDecryptedPubKey As String = ""
        If strInputClientName.Length <= 0 Then GoTo ExitSubWithError
        ' Lowercasing makes the later client-name match ignore case, so "Acme" and "ACME" both
        ' hash as "acme-" followed by the license type.
        Dim strInputClientNameLower As String = strInputClientName.ToLower
        Dim xmlDocFromFile As XmlDocument
        Dim pubKey As RSA
        Try
            ' The product name serves as the password, so the key decrypts only under the expected
            ' application; both a False result and an exception take the error path.
            If DecryptStringWithPassword(strEncryptedPubKey, My.Application.Info.ProductName, strDecryptedPubKey) = False Then GoTo ExitSubWithError
        Catch ex As Exception
            GoTo ExitSubWithError
        End Try
        pubKey = RSA.Create
        xmlDocFromFile = New XmlDocument
        ' With no resolver, LoadXml does not fetch external DTDs or entities that the license file
        ' refers to.
        xmlDocFromFile.XmlResolver = Nothing
        Try
            pubKey.FromXmlString(strDecryptedPubKey)
        Catch ex As Exception
            GoTo ExitSubWithError
        End Try

        Try
            xmlDocFromFile.LoadXml(ReadTextFile(LicenseFilePath))
            ' When the signature fails, no nodes are read and boolValid keeps its initial False,
            ' without taking the error path.
            If VerifyXmlDocument(pubKey, xmlDocFromFile) Then
                LicenseType = ""
                If ReadXmlDocumentNode(xmlDocFromFile, LicenseTypeNodeName, LicenseType) = False Then GoTo ExitSubWithError
                strProductInfoHash = ""
                If ReadXmlDocumentNode(xmlDocFromFile, ProductInfoNodeName, strProductInfoHash) = False Then GoTo ExitSubWithError
                ' The comparison is case-sensitive, so the stored hash must exactly equal the hash
                ' of GetProductInfo; a license issued for other product information fails here.
                If String.Compare(strProductInfoHash, GetMD5HashDataFromCommonString(GetProductInfo), False) <> 0 Then GoTo ExitSubWithError
                ClientName = ""
                If ReadXmlDocumentNode(xmlDocFromFile, ClientNameNodeName, ClientName) = False Then GoTo ExitSubWithError
                ' The ClientName node must equal the hash of the lowercased name, a dash and the
                ' LicenseType text as read from the file. For example, input "Acme" with type
                ' value T must match the hash of "acme-T".
                If String.Compare(ClientName, GetMD5HashDataFromCommonString(strInputClientNameLower & "-" & LicenseType), False) <> 0 Then GoTo ExitSubWithError
                boolValid = True
            End If

        Catch
            GoTo ExitSubWithError
        End Try
        GoTo CleanUp

' Every failure also clears ClientName, so a rejected object exposes no name.
ExitSubWithError:
        boolValid = False
        ClientName = ""
' Both the success path and the failure path reach this cleanup.
CleanUp:
        If strDecryptedPubKey.Length > 0 Then
            strDecryptedPubKey.Remove(0, strDecryptedPubKey.Length)
        End If
        strDecryptedPubKey = ""
        strDecryptedPubKey = Nothing
    End Sub

    ''' <summary>
    ''' The first Signature element in the XML-DSig namespace is used. If there is none, nodeList(0)
    ''' is Nothing, LoadXml throws, and the catch reports False.
    ''' </summary>
    Public Shared Function VerifyXmlDocument(ByVal key As RSA, ByVal doc As XmlDocument) As Boolean
        Dim signedXml As SignedXml = New SignedXml(doc)
        'Find the "Signature" node and create a new 
        ' XmlNodeList object.
        Try
            Dim nodeList As XmlNodeList = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
            signedXml.LoadXml(CType(nodeList(0), XmlElement))
            Return signedXml.CheckSignature(key)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function CreateNewXmlDocumentString() As String
        Return xmlTemplate & strRootTagOpen & strRootTagClose
    End Function

    ''' <summary>
    ''' SelectSingleNode treats strNodeName as an XPath relative to the root, so a plain name
    ''' matches only a direct child. The method returns False when the node is missing and otherwise
    ''' hands back InnerText through the ByRef argument.
    ''' </summary>
    Public Shared Function ReadXmlDocumentNode(ByRef xmlDoc As XmlDocument, ByVal strNodeName As String, Optional ByRef outputValue As String = Nothing) As Boolean
        If IsNothing(xmlDoc) Then Return False
        If strNodeName.Length <= 0 Then Return False
        Dim node As XmlNode
        Dim currentElem As System.Xml.XmlElement
        Try
            node = xmlDoc.DocumentElement
            currentElem = CType(node.SelectSingleNode(strNodeName), System.Xml.XmlElement)
            If IsNothing(currentElem) Then
                Return False
            End If
            outputValue = currentElem.InnerText
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The lookup is the same as in ReadXmlDocumentNode, but the string is parsed first, and a
    ''' parse failure returns False.
    ''' </summary>
    Public Shared Function ReadXmlNode(ByRef strXmlDoc As String, ByVal strNodeName As String, Optional ByRef outputValue As String = Nothing) As Boolean
        If strXmlDoc.Length <= 0 Then Return False
        If strNodeName.Length <= 0 Then Return False
        Dim innterXmlDoc As XmlDocument
        innterXmlDoc = New XmlDocument
        innterXmlDoc.XmlResolver = Nothing
        Try
            innterXmlDoc.LoadXml(strXmlDoc)
        Catch ex As Exception
            Return False
        End Try
        Dim node As XmlNode
        Dim currentElem As System.Xml.XmlElement
        Try
            node = innterXmlDoc.DocumentElement
            currentElem = CType(node.SelectSingleNode(strNodeName), System.Xml.XmlElement)
            If IsNothing(currentElem) Then
                Return False
            End If
            outputValue = currentElem.InnerText
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The new element is appended as the last child of the root, and the result goes to
    ''' outputXmlDoc while strXmlDoc is left as it was. For example, adding ClientName "x" to
    ''' CreateNewXmlDocumentString() gives
    ''' &lt;ProductLicense&gt;&lt;ClientName&gt;x&lt;/ClientName&gt;&lt;/ProductLicense&gt; after
    ''' the declaration.
    ''' </summary>
    Public Shared Function AddXmlNode(ByRef strXmlDoc As String, ByVal strNodeName As String, ByVal strValue As String, Optional ByRef outputXmlDoc As String = Nothing) As Boolean
        If strXmlDoc.Length <= 0 Then Return False
        If strNodeName.Length <= 0 Then Return False
        If strValue.Length <= 0 Then Return False
        Dim innterXmlDoc As XmlDocument
        innterXmlDoc = New XmlDocument
        innterXmlDoc.XmlResolver = Nothing
        Try
            innterXmlDoc.LoadXml(strXmlDoc)
        Catch ex As Exception
            Return False
        End Try
        Dim node As XmlNode
        Dim currentElem As XmlElement
        Try
            node = innterXmlDoc.DocumentElement
            currentElem = innterXmlDoc.CreateElement(strNodeName)
            currentElem.InnerText = strValue
            node.AppendChild(currentElem)
            outputXmlDoc = innterXmlDoc.OuterXml
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the license file against the client name saved in the application configuration.
    ''' </summary>
    Public Shared Function ValidateProductLicense() As Boolean
        Dim productLicense As cProductLicense
        Dim LibertyLicensePathAndFile As String
        LibertyLicensePathAndFile = GetProductLicenseFile()
        productLicense = New cProductLicense(LibertyLicensePathAndFile, myAppConfiguration.strLicensedClientName)
        If productLicense.boolValid = False Then
            ' An invalid license deletes the file and saves the configuration with an empty client
            ' name, so the rejected license is not offered again.
            DeleteFile(LibertyLicensePathAndFile)
            myAppConfiguration.strLicensedClientName = ""
            ProductConfiguration.dumpToFile(myAppConfiguration, GetGlobalConfigurationPathFile())
            productLicense = Nothing
            Return False
        End If

        productLicense = Nothing
        Return True
    End Function

End Class
