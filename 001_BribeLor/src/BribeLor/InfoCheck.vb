' Looks up license details from a remote license service and exposes them as typed values.
' CheckForInfo copies its three arguments into an InfoCheckInput, whose GetXMLNode turns them into
' a small XML request document. That document goes to XmlLicenseService.InfoCheck, and the node it
' returns is handed to the InfoCheckOutput constructor. The constructor reads a fixed list of
' child elements into private fields once, and read-only properties expose them afterwards. Any
' exception raised while calling the service or parsing the reply makes CheckForInfo return
' Nothing instead of a partial result.
Imports System.Xml
Imports BribeLor.com.galverex.secure.XML_License

Namespace BribeLor
Public Class InfoCheck
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Callers must test the result for Nothing, because every failure inside the Try is turned
    ''' into a Nothing return and the exception is discarded.
    ''' </summary>
    Public Function CheckForInfo(iLicenseID As Integer, strPassword As String, iProductID As Integer) As InfoCheckOutput
        Dim m_pInput As New InfoCheckInput()
        m_pInput.LicenseID = iLicenseID
        m_pInput.Password = strPassword
        m_pInput.ProductID = iProductID

        Dim m_Service As New XmlLicenseService

        If m_Service Is Nothing Then Return Nothing

        Try
            ' The InfoCheckOutput constructor runs inside the Try, so a reply with a missing
            ' element or a non-numeric value also ends in Nothing.
            Dim m_pInfoCheckOutput As New InfoCheckOutput(m_Service.InfoCheck(m_pInput.GetXMLNode()))
            Return m_pInfoCheckOutput
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
End Class

''' <summary>
''' Holds the request values; the three properties must be set before GetXMLNode is called, since it
''' reads them at that moment.
''' </summary>
Public Class InfoCheckInput


    Public Sub New()

    End Sub
    Public Property LicenseID() As Integer
        Get
            Return m_LicenseID
        End Get
        Set(value As Integer)
            m_LicenseID = Value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return m_Password
        End Get
        Set(value As String)
            m_Password = Value
        End Set
    End Property
    Public Property ProductID() As Integer
        Get
            Return m_ProductID
        End Get
        Set(value As Integer)
            m_ProductID = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the request by string concatenation and parses it, returning the whole XmlDocument
    ''' rather than its root element. For example, LicenseID 42, Password "a&amp;b" and ProductID 7
    ''' give &lt;InfoCheck
    ''' Version="1.0"&gt;&lt;LicenseID&gt;42&lt;/LicenseID&gt;&lt;Password&gt;a&amp;amp;b&lt;/Password&gt;&lt;ProductID&gt;7&lt;/ProductID&gt;&lt;/InfoCheck&gt;.
    ''' Each call replaces xml_foo with a fresh document.
    ''' </summary>
    Public Function GetXMLNode() As XmlNode
        xml_foo = New XmlDocument()
        Dim sXML As String

        sXML = "<InfoCheck Version=""1.0"">"
        sXML += "<LicenseID>" + LicenseID.ToString() + "</LicenseID>"
        ' Only the password is escaped, because it is free text; the integer fields can produce
        ' only digits and a minus sign. Escaping keeps characters such as < and & from breaking
        ' the document when LoadXml parses it.
        sXML += "<Password>" + System.Security.SecurityElement.Escape(Password) + "</Password>"
        sXML += "<ProductID>" + ProductID.ToString() + "</ProductID>"
        sXML += "</InfoCheck>"

        ' LoadXml throws XmlException if the assembled text is not well-formed XML.
        xml_foo.LoadXml(sXML)

        Return xml_foo

    End Function
    Private m_LicenseID As Integer
    Private m_Password As String
    Private m_ProductID As Integer

    ''' <summary>
    ''' Keeps the most recently built request document; it is rebuilt on every GetXMLNode call.
    ''' </summary>
    Private xml_foo As XmlDocument

End Class

''' <summary>
''' Parses the service reply once, in the constructor; the values cannot change afterwards.
''' </summary>
Public Class InfoCheckOutput

    ''' <summary>
    ''' SelectSingleNode with a bare element name matches only direct children, so m_pXML must be
    ''' the element that directly contains ResultCode, ProductID and the others. Every listed
    ''' element must be present: a missing one makes .InnerText act on Nothing, and the resulting
    ''' exception reaches CheckForInfo, which then returns Nothing.
    ''' </summary>
    Public Sub New(m_pXML As XmlNode)
        Dim tmp As Object

        tmp = m_pXML.SelectSingleNode("ResultCode").InnerText

        If Not tmp Is Nothing Then
            ' Convert.ToInt32 parses the text, so "3" becomes 3. Empty text throws
            ' FormatException, and a value outside the Int32 range throws OverflowException.
            m_ResultCode = Convert.ToInt32(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("ProductID").InnerText
        If Not tmp Is Nothing Then
            m_ProductID = Convert.ToInt32(tmp)
        End If

        tmp = Nothing
        ' The reply element ProductOptionID is stored behind the property ProdOptionID.
        tmp = m_pXML.SelectSingleNode("ProductOptionID").InnerText
        If Not tmp Is Nothing Then
            m_ProdOptionID = Convert.ToInt32(tmp)
        End If

        tmp = Nothing
        ' Dates are kept as raw strings and never parsed, so their format is not checked here. The
        ' element DateEntered maps to the EnteredDate property.
        tmp = m_pXML.SelectSingleNode("DateEntered").InnerText
        If Not tmp Is Nothing Then
            m_EnteredDate = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Status").InnerText
        If Not tmp Is Nothing Then
            m_Status = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Quantity").InnerText
        If Not tmp Is Nothing Then
            m_Quantity = Convert.ToInt32(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("ReplacedBy").InnerText
        If Not tmp Is Nothing Then
            m_ReplacedBy = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("RemainingActivations").InnerText
        If Not tmp Is Nothing Then
            m_RemainingActivations = Convert.ToInt32(tmp)
        End If

        tmp = Nothing
        ' DownloadExpiration is also kept as raw text, with no date conversion.
        tmp = m_pXML.SelectSingleNode("DownloadExpiration").InnerText
        If Not tmp Is Nothing Then
            m_DownloadExpiration = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("LicenseUpdate").InnerText
        If Not tmp Is Nothing Then
            m_LicenseUpdate = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Company").InnerText
        If Not tmp Is Nothing Then
            m_Company = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("FirstName").InnerText
        If Not tmp Is Nothing Then
            m_FirstName = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("LastName").InnerText
        If Not tmp Is Nothing Then
            m_LastName = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Address1").InnerText
        If Not tmp Is Nothing Then
            m_Address1 = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Address2").InnerText
        If Not tmp Is Nothing Then
            m_Address2 = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("City").InnerText
        If Not tmp Is Nothing Then
            m_City = Convert.ToString(tmp)
        End If

        tmp = Nothing
        ' The reply element is named State, while the field and property are named StateProvince.
        tmp = m_pXML.SelectSingleNode("State").InnerText
        If Not tmp Is Nothing Then
            m_StateProvince = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("PostalCode").InnerText
        If Not tmp Is Nothing Then
            m_PostalCode = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Country").InnerText
        If Not tmp Is Nothing Then
            m_Country = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Email").InnerText
        If Not tmp Is Nothing Then
            m_Email = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Phone").InnerText
        If Not tmp Is Nothing Then
            m_Phone = Convert.ToString(tmp)
        End If

        tmp = Nothing
        tmp = m_pXML.SelectSingleNode("Fax").InnerText
        If Not tmp Is Nothing Then
            m_Fax = Convert.ToString(tmp)
        End If

    End Sub
    ''' <summary>
    ''' None of these properties has a setter, so each value is exactly what the constructor read
    ''' from the reply.
    ''' </summary>
    Public ReadOnly Property ResultCode() As Integer
        Get
            Return m_ResultCode
        End Get
    End Property

    Public ReadOnly Property ProductID() As Integer
        Get
            Return m_ProductID
        End Get
    End Property

    Public ReadOnly Property ProdOptionID() As Integer
        Get
            Return m_ProdOptionID
        End Get
    End Property

    Public ReadOnly Property EnteredDate() As String
        Get
            Return m_EnteredDate
        End Get
    End Property

    Public ReadOnly Property Status() As String
        Get
            Return m_Status
        End Get
    End Property

    Public ReadOnly Property Quantity() As Integer
        Get
            Return m_Quantity
        End Get
    End Property

    Public ReadOnly Property ReplacedBy() As String
        Get
            Return m_ReplacedBy
        End Get
    End Property

    Public ReadOnly Property RemainingActivations() As Integer
        Get
            Return m_RemainingActivations
        End Get
    End Property

    Public ReadOnly Property DownloadExpiration() As String
        Get
            Return m_DownloadExpiration
        End Get
    End Property

    Public ReadOnly Property LicenseUpdate() As String
        Get
            Return m_LicenseUpdate
        End Get
    End Property

    Public ReadOnly Property Company() As String
        Get
            Return m_Company
        End Get
    End Property

    Public ReadOnly Property FirstName() As String
        Get
            Return m_FirstName
        End Get
    End Property

    Public ReadOnly Property LastName() As String
        Get
            Return m_LastName
        End Get
    End Property

    Public ReadOnly Property Address1() As String
        Get
            Return m_Address1
        End Get
    End Property

    Public ReadOnly Property Address2() As String
        Get
            Return m_Address2
        End Get
    End Property

    Public ReadOnly Property City() As String
        Get
            Return m_City
        End Get
    End Property

    Public ReadOnly Property StateProvince() As String
        Get
            Return m_StateProvince
        End Get
    End Property

    Public ReadOnly Property PostalCode() As String
        Get
            Return m_PostalCode
        End Get
    End Property

    Public ReadOnly Property Country() As String
        Get
            Return m_Country
        End Get
    End Property

    Public ReadOnly Property Email() As String
        Get
            Return m_Email
        End Get
    End Property

    Public ReadOnly Property Phone() As String
        Get
            Return m_Phone
        End Get
    End Property

    Public ReadOnly Property Fax() As String
        Get
            Return m_Fax
        End Get
    End Property

    ''' <summary>
    ''' Integer fields start at 0 and string fields start at Nothing, but a successful constructor
    ''' run assigns every one of them from the reply.
    ''' </summary>
    Private m_ResultCode As Integer
    Private m_ProductID As Integer
    Private m_ProdOptionID As Integer
    Private m_EnteredDate As String
    Private m_Status As String
    Private m_Quantity As Integer
    Private m_ReplacedBy As String
    Private m_RemainingActivations As Integer
    Private m_DownloadExpiration As String
    Private m_LicenseUpdate As String
    Private m_Company As String
    Private m_FirstName As String
    Private m_LastName As String
    Private m_Address1 As String
    Private m_Address2 As String
    Private m_City As String
    Private m_StateProvince As String
    Private m_PostalCode As String
    Private m_Country As String
    Private m_Email As String
    Private m_Phone As String
    Private m_Fax As String
End Class

End Namespace
