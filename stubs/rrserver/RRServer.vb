' RRServer: a stand-in for the SOAP web service that frmRRImportII (src/frmRRImportII.vb) imports
' talkgroups and frequencies from. That service can't be had here, so this small console program
' answers the same calls from its own data file (rrdata.txt). Its replies are built from what
' frmRRImportII sends and parses: items are <item xsi:type="tns:X"> elements with no namespace,
' and an error is an HTTP 500 reply carrying a SOAP fault with a faultstring. It signs in any
' user name and password it is given.
'
' Usage: mono RRServer.exe [port] [datafile]    (defaults: 8123, rrdata.txt beside the program)
' It listens on http://127.0.0.1:port/ only. Point the program at it with the INI key
' [ImportSettings] URL=http://127.0.0.1:port/

Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Module RRServer

    Private Const NS_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const NS_ENC As String = "http://schemas.xmlsoap.org/soap/encoding/"
    Private Const NS_XSI As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private Const NS_XSD As String = "http://www.w3.org/2001/XMLSchema"

    ' A fault raised while answering a call; it becomes a SOAP fault reply.
    Private Class SoapFault
        Inherits Exception

        Public ReadOnly intStatus As Integer
        Public ReadOnly strCode As String

        Public Sub New(ByVal strMessage As String, Optional ByVal strFaultCode As String = "SOAP-ENV:Client", Optional ByVal intHttpStatus As Integer = 500)
            MyBase.New(strMessage)
            strCode = strFaultCode
            intStatus = intHttpStatus
        End Sub
    End Class

    ' The service namespace (prefix tns) of the replies: the one the call element came in, so the
    ' stand-in names no address of its own.
    Private strTnsNamespace As String

    ' The data file: record kind -> the records of that kind, each a list of fields.
    Private udtData As New Dictionary(Of String, List(Of String()))(StringComparer.OrdinalIgnoreCase)

    Function Main(ByVal strArgs() As String) As Integer

        Dim intPort As Integer = 8123
        Dim strDataFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rrdata.txt")
        Dim objListener As HttpListener

        If strArgs.Length > 0 Then intPort = CInt(strArgs(0))
        If strArgs.Length > 1 Then strDataFile = strArgs(1)

        LoadData(strDataFile)

        objListener = New HttpListener()
        objListener.Prefixes.Add("http://127.0.0.1:" & intPort.ToString() & "/")
        objListener.Start()
        Console.WriteLine("RRServer (stand-in SOAP service) listening on http://127.0.0.1:" & intPort.ToString() & "/ with data " & strDataFile)

        Do
            Dim objContext As HttpListenerContext = objListener.GetContext()
            Try
                HandleRequest(objContext)
            Catch excep As Exception
                Console.WriteLine("Error: " & excep.Message)
                Try
                    objContext.Response.Abort()
                Catch
                End Try
            End Try
        Loop

    End Function

    Private Sub LoadData(ByVal strFile As String)

        Dim strLine As String
        Dim strFields() As String

        For Each strLine In File.ReadAllLines(strFile)
            strLine = strLine.Trim()
            If strLine.Length = 0 OrElse strLine.StartsWith("#") Then Continue For
            strFields = strLine.Split("|"c)
            If Not udtData.ContainsKey(strFields(0)) Then udtData(strFields(0)) = New List(Of String())
            udtData(strFields(0)).Add(strFields)
        Next strLine

    End Sub

    ' The records of one kind whose field intField (1 = first after the kind) equals strValue;
    ' every record of that kind when strValue is Nothing.
    Private Function Records(ByVal strKind As String, Optional ByVal intField As Integer = 0, Optional ByVal strValue As String = Nothing) As List(Of String())

        Dim lstResult As New List(Of String())

        If udtData.ContainsKey(strKind) Then
            For Each strFields As String() In udtData(strKind)
                If strValue Is Nothing OrElse (intField < strFields.Length AndAlso strFields(intField) = strValue) Then
                    lstResult.Add(strFields)
                End If
            Next
        End If

        Return lstResult

    End Function

    ' The single record of a kind with the given id (field 1), or a fault naming what was asked.
    Private Function RecordByID(ByVal strKind As String, ByVal strID As String, ByVal strWhat As String) As String()

        Dim lstFound As List(Of String()) = Records(strKind, 1, strID)

        If lstFound.Count = 0 Then Throw New SoapFault("Invalid " & strWhat & " ID: " & strID)
        Return lstFound(0)

    End Function

    Private Sub HandleRequest(ByVal objContext As HttpListenerContext)

        Dim objRequest As HttpListenerRequest = objContext.Request
        Dim strBody As String
        Dim strMethod As String = ""
        Dim strReply As String
        Dim intStatus As Integer = 200
        Dim xmlDoc As New XmlDocument
        Dim xmlCall As XmlElement = Nothing
        Dim dicArgs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        strTnsNamespace = "urn:rrserver"
        Using objReader As New StreamReader(objRequest.InputStream, Encoding.UTF8)
            strBody = objReader.ReadToEnd()
        End Using

        Try
            If objRequest.HttpMethod <> "POST" Then Throw New SoapFault("Only POST is answered", "SOAP-ENV:Client", 405)

            Try
                xmlDoc.LoadXml(strBody)
            Catch excep As XmlException
                Throw New SoapFault("Malformed request: " & excep.Message, "SOAP-ENV:Client", 400)
            End Try

            ' The call element is the first element in the body that is not a referenced part
            ' (a part carries an id and is pointed to by href='#id').
            Dim xmlBody As XmlNode = xmlDoc.SelectSingleNode("/*[local-name()='Envelope']/*[local-name()='Body']")
            If xmlBody Is Nothing Then Throw New SoapFault("No SOAP body", "SOAP-ENV:Client", 400)
            For Each xmlNode As XmlNode In xmlBody.ChildNodes
                If TypeOf xmlNode Is XmlElement AndAlso CType(xmlNode, XmlElement).GetAttribute("id") = "" Then
                    xmlCall = CType(xmlNode, XmlElement)
                    Exit For
                End If
            Next xmlNode
            If xmlCall Is Nothing Then Throw New SoapFault("No call in the SOAP body", "SOAP-ENV:Client", 400)
            If xmlCall.NamespaceURI <> "" Then strTnsNamespace = xmlCall.NamespaceURI

            ' The SOAPAction header names the method ('...#method'); the call element must agree.
            strMethod = If(objRequest.Headers("SOAPAction"), "").Trim(""""c)
            If strMethod.Contains("#") Then strMethod = strMethod.Substring(strMethod.LastIndexOf("#"c) + 1)
            If strMethod = "" Then strMethod = xmlCall.LocalName
            If strMethod <> xmlCall.LocalName Then Throw New SoapFault("SOAPAction " & strMethod & " does not match the call " & xmlCall.LocalName)

            ' Arguments, by name; authInfo may be inline or a reference to a part elsewhere.
            Dim xmlAuth As XmlElement = Nothing
            For Each xmlNode As XmlNode In xmlCall.ChildNodes
                If TypeOf xmlNode Is XmlElement Then
                    If xmlNode.LocalName = "authInfo" Then
                        ' Only authInfo is followed through an href to a separate part. Any other
                        ' argument sent as a reference yields its own element's text instead,
                        ' which for such an element is usually empty, so IntArg reports a required
                        ' one as missing. SOAP 1.1 encoding, by contrast, lets a server resolve a
                        ' multi-reference href for any accessor.
                        xmlAuth = Dereference(xmlDoc, CType(xmlNode, XmlElement))
                    Else
                        dicArgs(xmlNode.LocalName) = xmlNode.InnerText.Trim()
                    End If
                End If
            Next xmlNode

            ' Sign-in stand-in: any user name and password are accepted, but they must be sent.
            If xmlAuth Is Nothing OrElse xmlAuth.SelectSingleNode("*[local-name()='username']") Is Nothing OrElse xmlAuth.SelectSingleNode("*[local-name()='password']") Is Nothing Then
                Throw New SoapFault("Authentication information (username, password) is required")
            End If

            strReply = Answer(strMethod, dicArgs)

        Catch fault As SoapFault
            intStatus = fault.intStatus
            strReply = FaultReply(fault.strCode, fault.Message)
        Catch excep As Exception
            intStatus = 500
            strReply = FaultReply("SOAP-ENV:Server", excep.Message)
        End Try

        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & strMethod & "(" & ArgText(dicArgs) & ") -> " & intStatus.ToString())

        Dim bytReply As Byte() = New UTF8Encoding(False).GetBytes(strReply)
        With objContext.Response
            .StatusCode = intStatus
            .ContentType = "text/xml; charset=utf-8"
            .ContentLength64 = bytReply.Length
            .OutputStream.Write(bytReply, 0, bytReply.Length)
            .OutputStream.Close()
        End With

    End Sub

    Private Function Dereference(ByVal xmlDoc As XmlDocument, ByVal xmlElement As XmlElement) As XmlElement

        Dim strHref As String = xmlElement.GetAttribute("href")

        If strHref.StartsWith("#") Then
            Return CType(xmlDoc.SelectSingleNode("//*[@id='" & strHref.Substring(1).Replace("'", "") & "']"), XmlElement)
        End If
        Return xmlElement

    End Function

    Private Function ArgText(ByVal dicArgs As Dictionary(Of String, String)) As String

        Dim lstText As New List(Of String)

        For Each objPair As KeyValuePair(Of String, String) In dicArgs
            lstText.Add(objPair.Key & "=" & objPair.Value)
        Next
        Return String.Join(", ", lstText.ToArray())

    End Function

    ' An integer argument; blank when not sent or sent empty.
    Private Function IntArg(ByVal dicArgs As Dictionary(Of String, String), ByVal strName As String, ByVal blnRequired As Boolean) As String

        Dim strValue As String = ""
        Dim intValue As Integer

        If dicArgs.ContainsKey(strName) Then strValue = dicArgs(strName)
        If strValue = "" Then
            If blnRequired Then Throw New SoapFault("Missing argument: " & strName)
            Return ""
        End If
        If Not Integer.TryParse(strValue, intValue) Then Throw New SoapFault("Argument " & strName & " is not an integer: " & strValue)
        Return intValue.ToString()

    End Function

    '  Build the reply to one call.
    Private Function Answer(ByVal strMethod As String, ByVal dicArgs As Dictionary(Of String, String)) As String

        Dim objStream As New MemoryStream
        Dim w As XmlWriter = NewWriter(objStream)
        Dim strID As String
        Dim strFields() As String

        StartEnvelope(w, strMethod & "Response")

        Select Case strMethod

            Case "getCountryList"
                StartArray(w, "return", "Country", Records("country").Count)
                For Each strFields In Records("country")
                    WriteItem(w, "Country", "coid", strFields(1), "countryName", strFields(2))
                Next
                w.WriteEndElement()

            Case "getCountryInfo"
                strID = IntArg(dicArgs, "coid", True)
                strFields = RecordByID("country", strID, "Country")
                StartStruct(w, "return", "CountryInfo")
                WriteValue(w, "coid", strID)
                WriteValue(w, "countryName", strFields(2))
                StartArray(w, "stateList", "State", Records("state", 2, strID).Count)
                For Each strFields In Records("state", 2, strID)
                    WriteItem(w, "State", "stid", strFields(1), "stateName", strFields(3))
                Next
                w.WriteEndElement()
                w.WriteEndElement()

            Case "getStateInfo"
                strID = IntArg(dicArgs, "stid", True)
                strFields = RecordByID("state", strID, "State")
                StartStruct(w, "return", "StateInfo")
                WriteValue(w, "stid", strID)
                WriteValue(w, "stateName", strFields(3))
                WriteCounties(w, Records("county", 2, strID))
                WriteSystems(w, Records("trs", 2, strID))
                WriteAgencies(w, Records("agency", 2, strID).FindAll(Function(a) a(3) = "0"))
                w.WriteEndElement()

            Case "getCountyInfo"
                strID = IntArg(dicArgs, "ctid", True)
                strFields = RecordByID("county", strID, "County")
                StartStruct(w, "return", "CountyInfo")
                WriteValue(w, "ctid", strID)
                WriteValue(w, "countyName", strFields(3))
                WriteValue(w, "stid", strFields(2))
                WriteCats(w, "c" & strID)
                WriteSystems(w, Records("trs", 3, strID))
                WriteAgencies(w, Records("agency", 3, strID))
                w.WriteEndElement()

            Case "getTrsDetails"
                strID = IntArg(dicArgs, "sid", True)
                strFields = RecordByID("trs", strID, "System")
                StartStruct(w, "return", "TrsDetails")
                WriteValue(w, "sid", strID)
                WriteValue(w, "sName", strFields(4))
                WriteValue(w, "sType", strFields(5))
                WriteValue(w, "sFlavor", strFields(6))
                WriteValue(w, "sCity", strFields(7))
                WriteValue(w, "stid", strFields(2))
                WriteValue(w, "ctid", strFields(3))
                w.WriteEndElement()

            Case "getTrsTalkgroupCats"
                strID = IntArg(dicArgs, "sid", True)
                RecordByID("trs", strID, "System")
                StartArray(w, "return", "TalkgroupCat", Records("tgcat", 2, strID).Count)
                For Each strFields In Records("tgcat", 2, strID)
                    WriteItem(w, "TalkgroupCat", "tgCid", strFields(1), "tgCname", strFields(3))
                Next
                w.WriteEndElement()

            Case "getTrsTalkgroups"
                strID = IntArg(dicArgs, "sid", True)
                RecordByID("trs", strID, "System")
                Dim strCid As String = IntArg(dicArgs, "tgCid", False)
                Dim strTag As String = IntArg(dicArgs, "tgTag", False)
                Dim strDec As String = IntArg(dicArgs, "tgDec", False)
                ' A blank or zero filter argument means every talkgroup.
                Dim lstTGs As List(Of String()) = Records("tg", 1, strID).FindAll(Function(t) _
                    (strCid = "" OrElse strCid = "0" OrElse t(2) = strCid) AndAlso _
                    (strTag = "" OrElse strTag = "0" OrElse t(7) = strTag) AndAlso _
                    (strDec = "" OrElse strDec = "0" OrElse t(3) = strDec))
                StartArray(w, "return", "Talkgroup", lstTGs.Count)
                For Each strFields In lstTGs
                    WriteItem(w, "Talkgroup", "tgDec", strFields(3), "tgAlpha", strFields(4), "tgDescr", strFields(5), "tgMode", strFields(6), "tgCid", strFields(2), "tgTag", strFields(7))
                Next
                w.WriteEndElement()

            Case "getAgencyInfo"
                strID = IntArg(dicArgs, "aid", True)
                strFields = RecordByID("agency", strID, "Agency")
                StartStruct(w, "return", "AgencyInfo")
                WriteValue(w, "aid", strID)
                WriteValue(w, "agencyName", strFields(4))
                WriteValue(w, "stid", strFields(2))
                WriteValue(w, "ctid", strFields(3))
                WriteCats(w, "a" & strID)
                w.WriteEndElement()

            Case "getSubcatFreqs"
                strID = IntArg(dicArgs, "scid", True)
                RecordByID("subcat", strID, "Subcategory")
                StartArray(w, "return", "freq", Records("freq", 1, strID).Count)
                For Each strFields In Records("freq", 1, strID)
                    WriteItem(w, "freq", "out", strFields(2), "in", strFields(3), "tone", strFields(4), "alpha", strFields(5), "descr", strFields(6), "mode", strFields(7), "scid", strID)
                Next
                w.WriteEndElement()

            Case "getTrsType"
                strID = IntArg(dicArgs, "id", False)
                Dim lstTypes As List(Of String()) = If(strID = "", Records("trstype"), Records("trstype", 1, strID))
                StartArray(w, "return", "TrsType", lstTypes.Count)
                For Each strFields In lstTypes
                    WriteItem(w, "TrsType", "sType", strFields(1), "sTypeDescr", strFields(2))
                Next
                w.WriteEndElement()

            Case "getTrsFlavor"
                strID = IntArg(dicArgs, "id", False)
                Dim lstFlavors As List(Of String()) = If(strID = "", Records("trsflavor"), Records("trsflavor", 1, strID))
                StartArray(w, "return", "TrsFlavor", lstFlavors.Count)
                For Each strFields In lstFlavors
                    WriteItem(w, "TrsFlavor", "sFlavor", strFields(1), "sType", strFields(2), "sFlavorDescr", strFields(3))
                Next
                w.WriteEndElement()

            Case Else
                Throw New SoapFault("Unknown method: " & strMethod)

        End Select

        EndEnvelope(w)
        Return Encoding.UTF8.GetString(objStream.ToArray())

    End Function

    Private Sub WriteCounties(ByVal w As XmlWriter, ByVal lstCounties As List(Of String()))

        StartArray(w, "countyList", "County", lstCounties.Count)
        For Each strFields As String() In lstCounties
            WriteItem(w, "County", "ctid", strFields(1), "countyName", strFields(3))
        Next
        w.WriteEndElement()

    End Sub

    Private Sub WriteSystems(ByVal w As XmlWriter, ByVal lstSystems As List(Of String()))

        StartArray(w, "trsList", "TrsListDef", lstSystems.Count)
        For Each strFields As String() In lstSystems
            WriteItem(w, "TrsListDef", "sid", strFields(1), "sName", strFields(4), "sType", strFields(5), "sFlavor", strFields(6), "sCity", strFields(7))
        Next
        w.WriteEndElement()

    End Sub

    Private Sub WriteAgencies(ByVal w As XmlWriter, ByVal lstAgencies As List(Of String()))

        StartArray(w, "agencyList", "Agency", lstAgencies.Count)
        For Each strFields As String() In lstAgencies
            WriteItem(w, "Agency", "aid", strFields(1), "aName", strFields(4))
        Next
        w.WriteEndElement()

    End Sub

    ' The categories of an owner (a<aid> or c<ctid>), each with its subcategories.
    Private Sub WriteCats(ByVal w As XmlWriter, ByVal strOwner As String)

        Dim lstCats As List(Of String()) = Records("cat", 2, strOwner)
        Dim lstSubcats As List(Of String())

        StartArray(w, "cats", "cat", lstCats.Count)
        For Each strCat As String() In lstCats
            lstSubcats = Records("subcat", 2, strCat(1))
            StartItem(w, "cat")
            WriteValue(w, "cid", strCat(1))
            WriteValue(w, "cName", strCat(3))
            StartArray(w, "subcats", "subcat", lstSubcats.Count)
            For Each strSubcat As String() In lstSubcats
                WriteItem(w, "subcat", "scid", strSubcat(1), "scName", strSubcat(3))
            Next
            w.WriteEndElement()
            w.WriteEndElement()
        Next
        w.WriteEndElement()

    End Sub

    Private Sub StartEnvelope(ByVal w As XmlWriter, ByVal strResponse As String)

        w.WriteStartDocument()
        w.WriteStartElement("SOAP-ENV", "Envelope", NS_ENV)
        w.WriteAttributeString("xmlns", "SOAP-ENC", Nothing, NS_ENC)
        w.WriteAttributeString("xmlns", "tns", Nothing, strTnsNamespace)
        w.WriteAttributeString("xmlns", "xsi", Nothing, NS_XSI)
        w.WriteAttributeString("xmlns", "xsd", Nothing, NS_XSD)
        w.WriteAttributeString("SOAP-ENV", "encodingStyle", NS_ENV, NS_ENC)
        w.WriteStartElement("SOAP-ENV", "Body", NS_ENV)
        If strResponse IsNot Nothing Then w.WriteStartElement("tns", strResponse, strTnsNamespace)

    End Sub

    Private Sub EndEnvelope(ByVal w As XmlWriter)

        w.WriteEndDocument()
        w.Flush()
        w.Close()

    End Sub

    Private Function FaultReply(ByVal strCode As String, ByVal strMessage As String) As String

        Dim objStream As New MemoryStream
        Dim w As XmlWriter = NewWriter(objStream)

        StartEnvelope(w, Nothing)
        w.WriteStartElement("SOAP-ENV", "Fault", NS_ENV)
        w.WriteElementString("faultcode", strCode)
        w.WriteElementString("faultstring", strMessage)
        EndEnvelope(w)
        Return Encoding.UTF8.GetString(objStream.ToArray())

    End Function

    ' A writer of UTF-8 XML (no byte order mark) into a stream.
    Private Function NewWriter(ByVal objStream As Stream) As XmlWriter

        Dim objSettings As New XmlWriterSettings

        objSettings.Encoding = New UTF8Encoding(False)
        Return XmlWriter.Create(objStream, objSettings)

    End Function

    ' Elements below the call carry no namespace; types are given with xsi:type.
    Private Sub StartStruct(ByVal w As XmlWriter, ByVal strName As String, ByVal strType As String)

        w.WriteStartElement(strName, "")
        w.WriteAttributeString("xsi", "type", NS_XSI, "tns:" & strType)

    End Sub

    Private Sub StartArray(ByVal w As XmlWriter, ByVal strName As String, ByVal strItemType As String, ByVal intCount As Integer)

        w.WriteStartElement(strName, "")
        w.WriteAttributeString("xsi", "type", NS_XSI, "SOAP-ENC:Array")
        w.WriteAttributeString("SOAP-ENC", "arrayType", NS_ENC, "tns:" & strItemType & "[" & intCount.ToString() & "]")

    End Sub

    Private Sub StartItem(ByVal w As XmlWriter, ByVal strType As String)

        StartStruct(w, "item", strType)

    End Sub

    Private Sub WriteValue(ByVal w As XmlWriter, ByVal strName As String, ByVal strValue As String)

        Dim intValue As Integer

        w.WriteStartElement(strName, "")
        w.WriteAttributeString("xsi", "type", NS_XSI, If(Integer.TryParse(strValue, intValue), "xsd:int", "xsd:string"))
        w.WriteString(strValue)
        w.WriteEndElement()

    End Sub

    ' One item: its type, then name/value pairs.
    Private Sub WriteItem(ByVal w As XmlWriter, ByVal strType As String, ByVal ParamArray strPairs() As String)

        Dim intIndex As Integer

        StartItem(w, strType)
        For intIndex = 0 To strPairs.Length - 2 Step 2
            WriteValue(w, strPairs(intIndex), strPairs(intIndex + 1))
        Next intIndex
        w.WriteEndElement()

    End Sub

End Module
