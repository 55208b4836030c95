Option Strict Off
Option Explicit On
''' <summary>
''' Lets the user sign in to a remote SOAP service, narrow down by country, state and county, and
''' download one trunked system, agency or entity into the shared udtRRImport structure so chosen
''' entries can be imported. Each handler reads the credentials, has RequestData build and post a
''' SOAP envelope and return the XML reply, then passes that reply to a parser: XML_LoadComboBox for
''' pick lists, XML_ParseSystem or XML_ParseAgency for groups, and XML_AddIDs or XML_AddAgencyFreqs
''' for entries. DisplayImport then sorts the structure and shows it as a three-level tree. The
''' tree's node keys, "cid-scid-id", let cmdImport_Click find each checked leaf again and set its
''' blnSelected flag. Display loads saved settings from the ini file, shows the form modally and
''' returns 1 after a successful import or 2 otherwise, and FormClosing writes the settings back.
''' </summary>
Friend Class frmRRImportII
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' One named argument for a SOAP call. RequestData writes intType 3 as an xsd:int element and 8
    ''' as an xsd:string element, and leaves out any argument whose intType is zero or less.
    ''' </summary>
    Private Structure CMD_ARG

        Dim strName As String
        Dim strData As String
        Dim intType As Integer

        ''' <summary>
        ''' Sets all three fields in one call. Callers reuse the same array element by calling it
        ''' again before each request.
        ''' </summary>
        Sub SetData(ByVal Name As String, ByVal Data As String, ByVal Type As Integer)

            strName = Name
            strData = Data
            intType = Type

        End Sub
    End Structure

    Private Const RR_APP_ID As String = "YOUR_APP_KEY"
	
	''' <summary>
	''' Ini section and key names. Display reads these keys and FormClosing writes the same keys, so
	''' a saved value is found again on the next open.
	''' </summary>
	Private Const iSecSettings As String = "ImportSettings"
	Const iVarURL As String = "URL"
	Const iVarUsername As String = "Username"
	Const iVarPassword As String = "Password"
	Const iVarCountry As String = "Country"
	Const iVarState As String = "State"
	
	''' <summary>
	''' Value that Display returns. It is set to 2 each time the form opens and changes to 1 only
	''' when cmdImport_Click finds at least one checked entry.
	''' </summary>
	Private intUserResponse As Integer
	''' <summary>
	''' Running totals shown in txtGroups and txtEntries. Each Get button resets them, and the
	''' parsers raise them as subcategories and entries are added. In agency mode intGroups also
	''' supplies the "of N" in the progress text.
	''' </summary>
	Private intGroups As Integer
	Private intEntries As Integer
	
	Private strURL As String
	''' <summary>
	''' Paths used to save raw server replies, but only while blnDebug is set.
	''' </summary>
	Private strXMLSystem As String
	Private strXMLCountries As String
	Private strXMLStates As String
	Private strXMLCounties As String
	Private strXMLSystems As String
	Private strXMLAgencyInfo As String
	
	''' <summary>
	''' IDs of the last country and state that loaded successfully. They are kept across sessions in
	''' the ini file and used to reselect the matching combo item after a list reloads.
	''' </summary>
	Private strLastCountry As String = ""
	Private strLastState As String = ""
	
	Private Sub SetNameSpace(ByRef xmlDoc As System.Xml.XmlDocument, ByRef xmlNSMgr As System.Xml.XmlNamespaceManager)
		
		
		xmlNSMgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
		
		xmlNSMgr.AddNamespace("soap", "http://schemas.xmlsoap.org/soap/envelope/")
		xmlNSMgr.AddNamespace("soapenc", "http://schemas.xmlsoap.org/soap/encoding/")
		xmlNSMgr.AddNamespace("tns", "http://api.radioreference.com/soap2")
		xmlNSMgr.AddNamespace("types", "http://api.radioreference.com/soap2/encodedTypes")
		xmlNSMgr.AddNamespace("xsi", "http://www.w3.org/2001/XMLSchema-instance")
		xmlNSMgr.AddNamespace("xsd", "http://www.w3.org/2001/XMLSchema")
		
		
	End Sub
	
	''' <summary>
	''' The handlers run their network calls on the UI thread, so Refresh forces the new totals to
	''' paint right away instead of after the handler returns.
	''' </summary>
	Private Sub UpdateCounts()
		
		txtGroups.Text = intGroups.ToString()
		txtEntries.Text = intEntries.ToString()
		txtGroups.Refresh()
		txtEntries.Refresh()
		
	End Sub
	
	''' <summary>
	''' Replaces whatever lies between the last "(" and the last ")" of the label with the count.
	''' For example, "Counties (12)" with count 5: "(" is found at 10 and ")" at 13, Left gives
	''' "Counties (" and Mid from 13 gives ")", so the result is "Counties (5)". A label with no
	''' parentheses is left as it is.
	''' </summary>
	Private Sub SetListCount(ByVal objLabel As System.Windows.Forms.Label, ByVal intCount As Integer)
		
		Dim intStart As Integer
		Dim intEnd As Integer
		Dim strText As String
		
		strText = objLabel.Text
		intStart = InStrRev(strText, "(")
		intEnd = InStrRev(strText, ")")
		
		If intStart > 0 And intEnd > 0 Then
			strText = Strings.Left(strText, intStart) & intCount.ToString() & Mid(strText, intEnd)
			objLabel.Text = strText
		End If
	End Sub
	
	''' <summary>
	''' Sorts udtRRImport in place, which permanently changes its array order, then rebuilds the
	''' tree from it. Categories and subcategories are sorted by name without regard to case, and
	''' entries by their numeric ID.
	''' </summary>
	Private Sub DisplayImport()
		
		Dim blnSorted As Boolean
		Dim intC As Integer
		Dim intSC As Integer
		Dim intID As Integer
		Dim vntNode As System.Windows.Forms.TreeNode
		Dim vntSubNode As System.Windows.Forms.TreeNode
		Dim strID As String
		Dim strText As String
		Dim strSubcatKey As String
		Dim strCatKey As String
		Dim udtListC As modImport.CAT
		Dim udtListID As modImport.RR_ID
		Dim udtListSC As modImport.SUBCAT
		
		Try
			
			'  Sort Categories
			Do 
				' Bubble sort: blnSorted really means "a swap happened in this pass", and passes
				' repeat until a pass makes no swap. With zero or one category the inner For never
				' runs, so a single pass ends the loop.
				blnSorted = False
				For intC = 0 To udtRRImport.intCATs - 2
					If StrComp(udtRRImport.udtCATs(intC).strName, udtRRImport.udtCATs(intC + 1).strName, CompareMethod.Text) > 0 Then
						blnSorted = True
						udtListC = udtRRImport.udtCATs(intC)
						udtRRImport.udtCATs(intC) = udtRRImport.udtCATs(intC + 1)
						udtRRImport.udtCATs(intC + 1) = udtListC
					End If
				Next intC
			Loop While blnSorted = True
			
			
			'  Sort Subcats and IDs
			For intC = 0 To udtRRImport.intCATs - 1
				
				' Sort the Subcats
				Do 
					' Same pass-until-no-swap sort, applied to the subcategory names within this
					' category.
					blnSorted = False
					For intSC = 0 To udtRRImport.udtCATs(intC).intSUBCATs - 2
						If StrComp(udtRRImport.udtCATs(intC).udtSUBCATs(intSC).strName, udtRRImport.udtCATs(intC).udtSUBCATs(intSC + 1).strName, CompareMethod.Text) > 0 Then
							blnSorted = True
							udtListSC = udtRRImport.udtCATs(intC).udtSUBCATs(intSC)
							udtRRImport.udtCATs(intC).udtSUBCATs(intSC) = udtRRImport.udtCATs(intC).udtSUBCATs(intSC + 1)
							udtRRImport.udtCATs(intC).udtSUBCATs(intSC + 1) = udtListSC
						End If
					Next intSC
				Loop While blnSorted = True
				
				' Sort the IDs
				For intSC = 0 To udtRRImport.udtCATs(intC).intSUBCATs - 1
					With udtRRImport.udtCATs(intC).udtSUBCATs(intSC)
						Do 
							' Entries are ordered by ascending intID, which holds either a scaled
							' frequency or a talkgroup number depending on the import.
							blnSorted = False
							For intID = 0 To .intIDs - 2
								If .udtIDs(intID).intID > .udtIDs(intID + 1).intID Then
									blnSorted = True
									udtListID = .udtIDs(intID)
									.udtIDs(intID) = .udtIDs(intID + 1)
									.udtIDs(intID + 1) = udtListID
								End If
							Next intID
						Loop While blnSorted = True
					End With
				Next intSC
			Next intC
			
			'  Display the agency info
			tvwImport.Nodes.Clear()
			
			' The heading shows the import name together with the text that SystemTypeToString
			' gives for the converted system type.
			lblSystemName.Text = udtRRImport.strSystemName & "  -  System Type: " & SystemTypeToString(udtRRImport.intSystemType)
			
			'  Load the import
			For intC = 0 To udtRRImport.intCATs - 1
				With udtRRImport.udtCATs(intC)
					
					'  Add the Category
					strCatKey = .intCID.ToString()
					' The category node's key is its cid, and its text gives the subcategory
					' count, e.g. "Fire  (3 Groups)". Keys at lower levels build on this one.
					vntNode = tvwImport.Nodes.Add(strCatKey, .strName & "  (" & .intSUBCATs.ToString() & " Groups)")
					
					'  Add the Subcats
					For intSC = 0 To .intSUBCATs - 1
						With .udtSUBCATs(intSC)
							
							' The subcategory key is "cid-scid", so two groups with the same scid
							' under different categories still get distinct keys.
							strSubcatKey = strCatKey & "-" & .intSCID.ToString()
							vntSubNode = vntNode.Nodes.Add(strSubcatKey, .strName & "  (" & .intIDs.ToString() & " Entries)")
							
							'  Load the entries
							For intID = 0 To .intIDs - 1
								With .udtIDs(intID)
									
									' The leaf key is "cid-scid-id", e.g. "5-12-460125000".
									' cmdImport_Click splits it on "-" and needs exactly three
									' parts, so no part may itself contain a hyphen.
									strID = strSubcatKey & "-" & .intID.ToString()
									' System types up to SYS_CUSTOM show the entry through
									' FormatFrequency. Higher types show it through FormatID,
									' which is also given the system type.
									If udtRRImport.intSystemType <= SYS_CUSTOM Then
										strText = FormatFrequency(.intID, False) & " - " & .strDescription
									Else
										strText = FormatID(udtRRImport.intSystemType, .intID) & " - " & .strDescription
									End If
									
									vntSubNode.Nodes.Add(strID, strText)
								End With
							Next intID
						End With
					Next intSC
				End With
			Next intC
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "DisplayImport", Nothing)
		End Try
		
	End Sub
	
	''' <summary>
	''' Maps the service's type and flavor numbers to the program's SYS_ constants. Examples: type 1
	''' with flavor 1 gives SYS_TYPE1, and with any other flavor SYS_TYPE2. Type 2 with flavor 2
	''' gives SYS_EDC_SCAT, and with any other flavor SYS_EDACS. Type 3 gives SYS_LTR and type 8
	''' gives SYS_MP25, whatever the flavor. Any other type stays SYS_UNKNOWN.
	''' </summary>
	Public Function ConvertSystemType(ByVal intType As Integer, ByVal intFlavor As Integer) As Integer
		
		Dim intSystemType As Integer
		
		intSystemType = SYS_UNKNOWN
		
		Select Case intType
			
			Case 1
				Select Case intFlavor
					Case 1
						intSystemType = SYS_TYPE1
					Case Else
						intSystemType = SYS_TYPE2
				End Select
				
			Case 2
				Select Case intFlavor
					Case 2
						intSystemType = SYS_EDC_SCAT
					Case Else
						intSystemType = SYS_EDACS
				End Select
				
			Case 3
				intSystemType = SYS_LTR
				
			Case 8
				intSystemType = SYS_MP25
				
		End Select
		
		ConvertSystemType = intSystemType
		
	End Function
	
	''' <summary>
	''' Started from the form's key handler. It makes two lookup requests and only saves their
	''' replies to disk when blnDebug is set. Neither reply is parsed or shown.
	''' </summary>
	Private Sub RRInfo()
		
		Dim strXML As String
		Dim strMSG As String
		Dim strUsername As String
		Dim strPassword As String
		Dim udtCmdArg(0) As CMD_ARG
		
		strXML = ""
		strMSG = ""
		strUsername = ""
		strPassword = ""
		
		SetBusy(Me, True)
		
		Try
			
			'  Get the user info
			If GetUserInfo(strUsername, strPassword) = False Then GoTo GetOut
			
			'  Get Trs Types
			udtCmdArg(0).SetData("id", "", 3)
			' The "id" argument has type 3 and empty data, so it is sent as an empty xsd:int
			' element.
			If RequestData(strUsername, strPassword, "getTrsType", udtCmdArg, strXML, "TRS Type", "", strMSG) <> 0 Then
				MsgBox(strMSG, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			If blnDebug = True Then
				XML_SaveFile(strAppPath & "TRSTypes.xml", strXML)
			End If
			
			'  Get Trs Flavors
			udtCmdArg(0).SetData("id", "", 3)
			If RequestData(strUsername, strPassword, "getTrsFlavor", udtCmdArg, strXML, "TRS Flavor", "", strMSG) <> 0 Then
				MsgBox(strMSG, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			If blnDebug = True Then
				XML_SaveFile(strAppPath & "TRSFlavors.xml", strXML)
			End If
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cmdUpdate_Click", Nothing)
		End Try
		
' Reached on early exits, after a caught exception and on normal completion alike. This guarantees
' the status is reset and the busy state cleared.
GetOut:
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)
		
	End Sub
	
	''' <summary>
	''' Rebuilds the category list from an agency reply. Each "cat" item becomes a category, and the
	''' "subcat" items beneath it become that category's subcategories. Child elements are matched
	''' by name without regard to case. It returns 0 on success or Err.Number after showing the
	''' error dialog, and refreshes the totals in both cases.
	''' </summary>
	Private Function XML_ParseAgency(ByVal strXML As String, ByRef udtImport As modImport.RR_IMPORT) As Integer
		
		'  This function expects the following format on each line of
		'  data:
		
		'  cID, cName, scID, scName
		
		Dim xmlAgency As Xml.XmlNode
		Dim xmlSubcat As Xml.XmlNode
		Dim xmlNodes As Xml.XmlNode
		Dim xmlNodesList As Xml.XmlNodeList
		Dim xmlDoc As New Xml.XmlDocument
		Dim strID As String
		Dim strName As String
		Dim strDesc As String
		Dim strXPath As String
		Dim strXPathSC As String
        Dim intNewCat As Integer
		
		Dim rrDoc As New System.Xml.XmlDocument
		Dim rrNSMgr As System.Xml.XmlNamespaceManager = Nothing
		
		Try
			
			'  Init
			strXPath = ""
			strXPathSC = ""
			' Earlier categories are discarded, so this parse always starts the import from an
			' empty category list.
			udtImport.intCATs = 0
			udtImport.udtCATs = Nothing
			
			'  Load the XML
			rrDoc.LoadXml(strXML)
			
			' The manager must exist before SelectNodes, because the XPath uses the xsi prefix.
			SetNameSpace(rrDoc, rrNSMgr)
			
			'  Parse the Agency Node
			strXPath = "//item[@xsi:type='tns:cat']"
			xmlNodesList = rrDoc.SelectNodes(strXPath, rrNSMgr)
			For Each xmlAgency In xmlNodesList
				strID = ""
				strName = ""
				For Each xmlNodes In xmlAgency.ChildNodes
					If StrComp(xmlNodes.Name, "cid", CompareMethod.Text) = 0 Then
						strID = xmlNodes.InnerText
					End If
					
					If StrComp(xmlNodes.Name, "cName", CompareMethod.Text) = 0 Then
						strName = xmlNodes.InnerText
					End If
				Next xmlNodes
				
				' A category is stored only when it has both a cid and a name. Not is applied to
				' each IsNullOrEmpty separately, and And combines the two results.
				If Not String.IsNullOrEmpty(strID) And Not String.IsNullOrEmpty(strName) Then

                    ' Remembers the index of the category about to be added, so the subcategory
                    ' loop below attaches to it after intCATs has been incremented.
                    intNewCat = udtImport.intCATs

                    '  Scale the array for this entry
                    ReDim Preserve udtImport.udtCATs(udtImport.intCATs)
					
					' The array was just grown so that index intCATs exists. The count is raised
					' only after the slot is filled, which keeps intCATs equal to the number of
					' filled elements.
					With udtImport.udtCATs(udtImport.intCATs)
                        .intCID = Val(strID)
                        .strName = strName
						
						udtImport.intCATs = udtImport.intCATs + 1
					End With
					
				End If
				
				' Parse the Subcategory Nodes
                strXPathSC = "./subcats/item[@xsi:type='tns:subcat']"
				
				' The leading "./" limits this search to the current category node, unlike the
				' document-wide "//" searches.
				For Each xmlSubcat In xmlAgency.SelectNodes(strXPathSC, rrNSMgr)
					strID = ""
					strName = ""
					For Each xmlNodes In xmlSubcat.ChildNodes
						If StrComp(xmlNodes.Name, "scid", CompareMethod.Text) = 0 Then
							strID = xmlNodes.InnerText
						End If
						
						If StrComp(xmlNodes.Name, "scName", CompareMethod.Text) = 0 Then
							strName = xmlNodes.InnerText
						End If
					Next xmlNodes
					
					If Not String.IsNullOrEmpty(strID) And Not String.IsNullOrEmpty(strName) Then
						
						'  Scale the array for this entry
						With udtImport.udtCATs(intNewCat)
							' ReDim Preserve to upper bound intSUBCATs adds exactly one slot at
							' index intSUBCATs. For example, with a count of 2 the bounds become
							' 0..2, the new group goes in slot 2, and the count becomes 3. With an
							' empty array and a count of 0, one slot is created.
							ReDim Preserve .udtSUBCATs(.intSUBCATs)
							
							With .udtSUBCATs(.intSUBCATs)
								.intSCID = Val(strID)
								.strName = strName
							End With
							
							' intGroups is not reset here. It accumulates from the value the
							' caller zeroed.
							intGroups = intGroups + 1
							.intSUBCATs = .intSUBCATs + 1
							
						End With
					End If
					
				Next xmlSubcat
				
			Next xmlAgency
			
			XML_ParseAgency = 0
			
		Catch excep As Exception
			
			' Err is populated inside a VB Catch block, so this returns the error's number instead
			' of 0.
			XML_ParseAgency = Err.Number
			
			' The raw reply is added below the exception message only when there is one, so the
			' dialog shows what failed to parse.
			If String.IsNullOrEmpty(strXML) Then
				strDesc = excep.Message()
			Else
				strDesc = excep.Message() & ControlChars.CrLf & ControlChars.CrLf & strXML
			End If
            frmError.Display(strAppTitle, "Application Error!", strDesc, Name, "XML_ParseAgency", Nothing)
			
		End Try
		
		UpdateCounts()
		
	End Function
	
	''' <summary>
	''' Adds one subcategory to udtCATs(0) for each talkgroup category in the reply, using tgCid as
	''' the scid and tgCname as the name. udtCATs(0) must already exist: cmdGetSystem_Click creates
	''' it before calling this.
	''' </summary>
	Private Function XML_ParseSystem(ByVal strXML As String, ByRef udtImport As modImport.RR_IMPORT) As Integer
		
		'  This function expects the following format on each line of
		'  data:
		
		'  tgCid, tgCname
		
		Dim xmlSubcat As Xml.XmlNode
		Dim xmlNodes As Xml.XmlNode
		Dim strID As String
		Dim strName As String
		Dim strDesc As String
		
		Const strXPathTG As String = "//item[@xsi:type='tns:TalkgroupCat']"
		Dim rrDoc As New Xml.XmlDocument
		Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing
		
		Try
			
			'  Load the XML
			rrDoc.LoadXml(strXML)
			
			SetNameSpace(rrDoc, rrNSMgr)
			
			' Parse the System Tg Category Node
			For Each xmlSubcat In rrDoc.SelectNodes(strXPathTG, rrNSMgr)
				strID = ""
				strName = ""
				For Each xmlNodes In xmlSubcat.ChildNodes
					If StrComp(xmlNodes.Name, "tgCid", CompareMethod.Text) = 0 Then
						strID = xmlNodes.InnerText
					End If
					
					If StrComp(xmlNodes.Name, "tgCname", CompareMethod.Text) = 0 Then
						strName = xmlNodes.InnerText
					End If
				Next xmlNodes
				
				' Both the ID and the name must be present. Otherwise the item is skipped without
				' any message.
				If Not String.IsNullOrEmpty(strID) And Not String.IsNullOrEmpty(strName) Then
					
					'  Scale the array for this entry
					With udtImport.udtCATs(0)
						' Same grow-by-one pattern: the new group goes into slot intSUBCATs, and
						' the count is raised afterwards.
						ReDim Preserve .udtSUBCATs(.intSUBCATs)
						
						.udtSUBCATs(.intSUBCATs).intSCID = Val(strID)
						.udtSUBCATs(.intSUBCATs).strName = strName
						
						intGroups = intGroups + 1
						.intSUBCATs = .intSUBCATs + 1
					End With
					
				End If
			Next xmlSubcat
			
			XML_ParseSystem = 0
			
		Catch excep As Exception
			
			XML_ParseSystem = Err.Number
			
			If String.IsNullOrEmpty(strXML) Then
				strDesc = excep.Message()
			Else
				strDesc = excep.Message() & ControlChars.CrLf & ControlChars.CrLf & strXML
			End If
            frmError.Display(strAppTitle, "Application Error!", strDesc, Name, "XML_ParseSystem", Nothing)
			
		End Try
		
		UpdateCounts()
		
	End Function
	
	''' <summary>
	''' Adds frequency entries from a getSubcatFreqs reply. Each "freq" item supplies an output
	''' frequency, the scid of its group and a description. The entry is appended to every
	''' subcategory, in any category, whose scid matches. Returns 0, or Err.Number after the error
	''' dialog.
	''' </summary>
	Private Function XML_AddAgencyFreqs(ByVal strXML As String, ByRef udtImport As modImport.RR_IMPORT) As Integer
		
		'  This function expects the following format on each line of
		'  data:
		
		'  freq, scid, descr
		
		Dim uintFreq As UInteger
		Dim intSCID As Integer
		Dim intC As Integer
		Dim intSC As Integer
		Dim xmlFreq As Xml.XmlNode
		Dim xmlNodes As Xml.XmlNode
		Dim strDesc As String
		Dim strMsg As String
		
		Const strXPathFreq As String = "//item[@xsi:type='tns:freq']"
		Dim rrDoc As New Xml.XmlDocument
		Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing
		
		Try
			
			'  Load the XML
			rrDoc.LoadXml(strXML)
			
			SetNameSpace(rrDoc, rrNSMgr)
			
			' Parse the Frequency Nodes
			For Each xmlFreq In rrDoc.SelectNodes(strXPathFreq, rrNSMgr)
				
				' Init
				uintFreq = 0
				' The values are reset for each item, so one item's data cannot carry over to the
				' next.
				intSCID = 0
				strDesc = ""
				
				For Each xmlNodes In xmlFreq.ChildNodes
					
					If StrComp(xmlNodes.Name, "out", CompareMethod.Text) = 0 Then
						' The frequency text is read with Val and multiplied by MHZ, and the
						' result is stored as a UInteger. A product that is negative or too large
						' for UInteger raises an overflow. The Catch reports it and the parse
						' stops there, but entries already added remain.
						uintFreq = Val(xmlNodes.InnerText) * MHZ
					End If
					
					If StrComp(xmlNodes.Name, "scid", CompareMethod.Text) = 0 Then
						intSCID = Val(xmlNodes.InnerText)
					End If
					
					If StrComp(xmlNodes.Name, "descr", CompareMethod.Text) = 0 Then
						strDesc = xmlNodes.InnerText
					End If
					
				Next xmlNodes
				
				' An entry needs a non-zero frequency, a positive scid and a description. Items
				' missing any of these are skipped.
				If uintFreq > 0 And intSCID > 0 And Not String.IsNullOrEmpty(strDesc) Then
					
					' There is no Exit For, so if the same scid appears in more than one category,
					' the entry is added to each of them.
					For intC = 0 To udtImport.intCATs - 1
						With udtImport.udtCATs(intC)
							For intSC = 0 To .intSUBCATs - 1
								If intSCID = .udtSUBCATs(intSC).intSCID Then
									
									'  Scale the array for this entry
									With .udtSUBCATs(intSC)
										' Grows the entry array by one slot at index intIDs and
										' raises intIDs only after the slot is filled. This keeps
										' intIDs equal to the number of filled entries.
										ReDim Preserve .udtIDs(.intIDs)
										
										.udtIDs(.intIDs).intID = uintFreq
										.udtIDs(.intIDs).strDescription = strDesc
										
										.intIDs = .intIDs + 1
										intEntries = intEntries + 1
									End With
									
								End If
							Next intSC
						End With
					Next intC
					
				End If
				
			Next xmlFreq
			
			XML_AddAgencyFreqs = 0
			
		Catch excep As Exception
			
			XML_AddAgencyFreqs = Err.Number
			
			If String.IsNullOrEmpty(strXML) Then
				strMsg = excep.Message()
			Else
				strMsg = excep.Message() & ControlChars.CrLf & ControlChars.CrLf & strXML
			End If
            frmError.Display(strAppTitle, "Application Error!", strMsg, Name, "XML_AddAgencyFreqs", Nothing)
			
		End Try
		
		UpdateCounts()
		
	End Function
	
	''' <summary>
	''' Adds talkgroup entries from a getTrsTalkgroups reply. tgDec becomes the entry ID and tgDescr
	''' its description, and tgCid is matched against the scid of the subcategories that
	''' XML_ParseSystem put under udtCATs(0). Returns 0, or Err.Number after the error dialog.
	''' </summary>
	Private Function XML_AddIDs(ByVal strXML As String, ByRef udtImport As modImport.RR_IMPORT) As Integer
		
		'  This function expects the following format on each line of
		'  data:
		
		' tgDec, tgCid, tgDescr
		
		Dim uintDec As UInteger
		Dim intTgCat As Integer
		Dim intC As Integer
		Dim xmlTalk As Xml.XmlNode
		Dim xmlNodes As Xml.XmlNode
		Dim strDesc As String
		Dim strXPath As String
        Dim strWork As String
		
		Dim rrDoc As New Xml.XmlDocument
		Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing
		' Only items typed "tns:Talkgroup" are read.
		strXPath = "//item[@xsi:type='tns:Talkgroup']"
		
		Try
			
			'  Load the XML
			rrDoc.LoadXml(strXML)
			
			SetNameSpace(rrDoc, rrNSMgr)
			
			'  Parse Node
			For Each xmlTalk In rrDoc.SelectNodes(strXPath, rrNSMgr)
				
				' Init
				uintDec = 0
				intC = 0
				strDesc = ""
				
				For Each xmlNodes In xmlTalk.ChildNodes
					
					If StrComp(xmlNodes.Name, "tgDec", CompareMethod.Text) = 0 Then
						uintDec = Val(xmlNodes.InnerText)
					End If
					
					If StrComp(xmlNodes.Name, "tgCid", CompareMethod.Text) = 0 Then
						intTgCat = Val(xmlNodes.InnerText)
					End If
					
					If StrComp(xmlNodes.Name, "tgDescr", CompareMethod.Text) = 0 Then
						strDesc = xmlNodes.InnerText
					End If
				Next xmlNodes
				
				' A talkgroup is stored only with a positive number, a positive category and a
				' description. It is appended to each subcategory of udtCATs(0) whose scid equals
				' its category.
				If uintDec > 0 And intTgCat > 0 And Not String.IsNullOrEmpty(strDesc) Then

                    ' Talkgroup imports have exactly one category, so only index 0 is searched.
                    With udtImport.udtCATs(0)

                        For intC = 0 To .intSUBCATs - 1
							If intTgCat = .udtSUBCATs(intC).intSCID Then
								
								'  Scale the array for this entry
								With .udtSUBCATs(intC)
									ReDim Preserve .udtIDs(.intIDs)

                                    .udtIDs(.intIDs).intID = uintDec
                                    .udtIDs(.intIDs).strDescription = strDesc

									.intIDs = .intIDs + 1
									intEntries = intEntries + 1
									
								End With
								
							End If
						Next intC
					End With
					
				End If
				
			Next xmlTalk
			
			XML_AddIDs = 0
			
		Catch excep As Exception
			
			XML_AddIDs = Err.Number
			
			If String.IsNullOrEmpty(strXML) Then
				strWork = excep.Message()
			Else
				strWork = excep.Message() & ControlChars.CrLf & ControlChars.CrLf & strXML
			End If
            frmError.Display(strAppTitle, "Application Error!", strWork, Name, "XML_AddIDs", Nothing)
			
		End Try
		
		UpdateCounts()
		
    End Function

    ''' <summary>
    ''' Shared list filler. It clears the combo and sets the label's count to 0, then adds one
    ''' ItemDataText per XPath match: the child named strListID becomes Data and the child named
    ''' strListText becomes the visible text. Names are compared without regard to case, and matches
    ''' missing either child are left out. The final count is written to the label. On error it
    ''' shows the dialog and returns Err.Number; otherwise it returns 0.
    ''' </summary>
    Private Function XML_LoadComboBox(ByVal xmlDoc As System.Xml.XmlDocument, ByVal xmlNSMgr As System.Xml.XmlNamespaceManager, ByVal strXPath As String, ByVal strListID As String, ByVal strListText As String, ByRef objComboBox As System.Windows.Forms.ComboBox, ByRef objLabel As System.Windows.Forms.Label) As Integer

        Dim xmlNode As Xml.XmlNode
        Dim xmlList As Xml.XmlNode
        Dim xmlNodesList As Xml.XmlNodeList
        Dim strID As String
        Dim strText As String

        Try

            ' Init
            DisplayImportStatus("Processing Data ...")
            ' The label reads 0 while parsing is under way, so if an exception stops the fill, the
            ' label does not show the old list's count.
            SetListCount(objLabel, 0)
            objComboBox.Items.Clear()

            ' Parse the nodes into the ComboBox
            xmlNodesList = xmlDoc.SelectNodes(strXPath, xmlNSMgr)
            For Each xmlNode In xmlNodesList
                strID = ""
                strText = ""
                For Each xmlList In xmlNode.ChildNodes
                    If StrComp(xmlList.Name, strListID, CompareMethod.Text) = 0 Then
                        strID = xmlList.InnerText
                    End If

                    If StrComp(xmlList.Name, strListText, CompareMethod.Text) = 0 Then
                        strText = xmlList.InnerText
                    End If
                Next xmlList

                ' Items without an ID or a caption are dropped, so every item in the list has
                ' usable Data.
                If Not String.IsNullOrEmpty(strID) And Not String.IsNullOrEmpty(strText) Then
                    objComboBox.Items.Add(New ItemDataText(strText, strID))
                End If
            Next xmlNode

            ' Counts the items after filtering, not the XPath matches.
            SetListCount(objLabel, objComboBox.Items.Count())

            XML_LoadComboBox = 0

        Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "XML_LoadComboBox", Nothing)
            XML_LoadComboBox = Err.Number
        End Try

    End Function

    ''' <summary>
    ''' Finds the first element with this unprefixed name anywhere in the reply and returns its
    ''' first child's value, which is the text of an element such as &lt;sName&gt;. It returns an
    ''' empty string when the element is absent or has no children. There is no Try here, so a reply
    ''' that cannot be loaded as XML throws to the caller.
    ''' </summary>
    Function XML_GetItem(ByRef strItem As String, ByRef strXML As String) As String
		
		Dim xmlDoc As Xml.XmlDocument
		Dim xmlNode As Xml.XmlNode
		Dim strResults As String
		
		strResults = ""
		
		xmlDoc = New Xml.XmlDocument
		xmlDoc.LoadXml(strXML)
		xmlNode = xmlDoc.SelectSingleNode("//" & strItem)
		If Not xmlNode Is Nothing Then
			If xmlNode.ChildNodes.Count > 0 Then
				strResults = xmlNode.FirstChild.Value.ToString()
			End If
		End If
		
		XML_GetItem = strResults
		
	End Function
	
	''' <summary>
	''' Parsing and then saving rewrites the reply as a proper XML file. Malformed text throws to
	''' the caller, whose Catch shows the error.
	''' </summary>
	Sub XML_SaveFile(ByVal strXMLFile As String, ByVal strXML As String)
		
		Dim xmlDoc As Xml.XmlDocument
		
		'  Load the XML
		xmlDoc = New Xml.XmlDocument
		xmlDoc.LoadXml(strXML)
		xmlDoc.Save(strXMLFile)
		xmlDoc = Nothing
		
	End Sub
	
	
	Private Function RequestData(ByVal strUsername As String, ByVal strPassword As String, ByVal strCmd As String, ByVal udtCmdArgs() As CMD_ARG, ByRef strXML As String, ByVal strComment1 As String, ByVal strComment2 As String, ByRef strErrMsg As String) As Integer
		
		Dim bytPostData As Byte()
		Dim intC As Integer
		Dim objRequest As System.Net.HttpWebRequest
		Dim objReader As System.IO.StreamReader
		Dim objWriter As System.IO.Stream = Nothing
		Dim objResponse As System.Net.HttpWebResponse
		Dim strPostData As String
		Dim strFault As String
		Dim strHTML As String
		
		strHTML = ""
		
		' With strComment1 "Talkgroups" this shows "Talkgroups - Requesting Data ...". With an
		' empty comment, only the phase text is shown.
		DisplayImportStatus((IIf(String.IsNullOrEmpty(strComment1), "", strComment1 & " - ")) & "Requesting Data ...")
		
		DisplayImportStatus(strComment2, 2)
		
		' strXML is cleared first, so a failed call never hands back an earlier reply.
		strXML = ""
		
		'  Build the message to be posted
		strPostData = "<?xml version='1.0' encoding='utf-8'?>" & "<soap:Envelope xmlns:soap='http://schemas.xmlsoap.org/soap/envelope/' " & "xmlns:soapenc='http://schemas.xmlsoap.org/soap/encoding/' " & "xmlns:tns='http://api.radioreference.com/soap2' " & "xmlns:types='http://api.radioreference.com/soap2/encodedTypes' " & "xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' " & "xmlns:xsd='http://www.w3.org/2001/XMLSchema'>" & "<soap:Body soap:encodingStyle='http://schemas.xmlsoap.org/soap/encoding/'>"
		
		' The command name becomes the body element and also forms part of the SOAPAction header
		' set below, so the two always agree.
		strPostData = strPostData & "<tns:" & strCmd & ">"
		
		'  Add the arguements
		For intC = 0 To UBound(udtCmdArgs)
			' Each argument becomes an element typed by intType. For example, SetData("sid",
			' "1234", 3) produces <sid xsi:type='xsd:int'>1234</sid>. An argument with intType 0,
			' like the one cmdConnect_Click passes, produces nothing.
			With udtCmdArgs(intC)
				If .intType > 0 Then
					strPostData = strPostData & "<" & .strName & " xsi:type='"
					Select Case .intType
						Case 3 ' integer
							strPostData = strPostData & "xsd:int'>"
						Case 8
							strPostData = strPostData & "xsd:string'>"
					End Select
					
					strPostData = strPostData & .strData
					
					strPostData = strPostData & "</" & .strName & ">"
				End If
			End With
		Next intC
		
		' A multi-reference link: href '#id1' points to the tns:authInfo element with id='id1'
		' written after the command element.
		strPostData = strPostData & "<authInfo href='#id1' />"
		
		strPostData = strPostData & "</tns:" & strCmd & ">"
		
		' SecurityElement.Escape replaces XML special characters in the username and password, so
		' a value such as "a<b" cannot break the envelope.
		strPostData = strPostData & _
  "<tns:authInfo id='id1' xsi:type='tns:authInfo'><username xsi:type='xsd:string'>" & System.Security.SecurityElement.Escape(strUsername) & "</username>" & _
  "<password xsi:type='xsd:string'>" & System.Security.SecurityElement.Escape(strPassword) & "</password>" & _
  "<appKey xsi:type='xsd:string'>YOUR_APP_KEY</appKey></tns:authInfo>"
		
		strPostData = strPostData & "</soap:Body></soap:Envelope>"
		
		
		Try
			
			'  Setup the web request
			objRequest = System.Net.WebRequest.Create(strURL)
			' WebRequest.Create returns an HttpWebRequest for an http or https URL, and Option
			' Strict Off allows the implicit cast. This Catch handles only WebException, so an
			' exception such as a malformed-URL error reaches the caller's Try instead.
			With objRequest
				.Method = "POST"
				' The character count is used as the length. Encoding.ASCII writes exactly one
				' byte per character, turning each non-ASCII character into '?', so the byte count
				' always equals this length.
				.ContentLength = strPostData.Length
				.ContentType = "text/xml; charset=utf-8"
				.Headers.Add("SOAPAction", "http://api.radioreference.com/soap2#" & strCmd)
				' The credentials are sent as HTTP credentials as well as inside the envelope.
				.Credentials = New System.Net.NetworkCredential(strUsername, strPassword)
			End With
			
			' The body is encoded here, inside the first Try, so it is ready before any connection
			' is made.
			bytPostData = System.Text.Encoding.ASCII.GetBytes(strPostData)
			
		Catch ue As System.Net.WebException
			strErrMsg = ue.Message
			RequestData = 1
			Exit Function
		End Try
		
		
		
		Try
			
			'  Connect stream to HTTP and post message
			objWriter = objRequest.GetRequestStream()
			' Getting the request stream opens the connection. Any failure from here to Close
			' returns 1, after the stream is closed if it was opened.
			objWriter.Write(bytPostData, 0, bytPostData.Length)
			objWriter.Close()
			
		Catch ue As Exception
			If Not objWriter Is Nothing Then objWriter.Close()
			strErrMsg = ue.Message
			RequestData = 1
			Exit Function
		End Try
		
		' Status changes only after the body has been fully sent.
		DisplayImportStatus((IIf(String.IsNullOrEmpty(strComment1), "", strComment1 & " - ")) & "Waiting for Response ...")
		
		Try
			
			' Get the response
			objResponse = objRequest.GetResponse()
			' GetResponse throws WebException for an HTTP error status, which is how a SOAP fault
			' reply arrives. That case is handled by the Catch below.
			objReader = New System.IO.StreamReader(objResponse.GetResponseStream())
			strHTML = objReader.ReadToEnd()
			
		Catch ue As System.Net.WebException
			
			' The basic exception text is kept even when the fault body cannot be read.
			strErrMsg = ue.Message
			
			'  Get the fault information
			Try
				
				' When no response was received, ue.Response is Nothing. This line then throws,
				' and the empty inner Catch swallows it.
				objReader = New System.IO.StreamReader(ue.Response.GetResponseStream())
				strHTML = objReader.ReadToEnd()
				objReader.Close()
				
				' The server's faultstring, if any, is added on a new line after the exception
				' text.
				strFault = XML_GetItem("faultstring", strHTML)
				If Not String.IsNullOrEmpty(strFault) Then
					strErrMsg = strErrMsg & ControlChars.CrLf & strFault
				End If
				
			Catch
				
			End Try
			
			' The error response is closed before returning 2.
			If Not ue.Response Is Nothing Then ue.Response.Close()
			RequestData = 2
			Exit Function
			
		End Try
		
		' Success is set only after the whole reply has been read.
		RequestData = 0
		
		strXML = strHTML
		
		objReader.Close()
		
	End Function
	
	''' <summary>
	''' Trims both fields. If either is empty, it shows a message and returns False, and callers
	''' then skip to their exit label.
	''' </summary>
	Function GetUserInfo(ByRef strUsername As String, ByRef strPassword As String) As Boolean
		
		strUsername = Trim(txtUsername.Text)
		strPassword = Trim(txtPassword.Text)
		
		If String.IsNullOrEmpty(strUsername) Or String.IsNullOrEmpty(strPassword) Then
			GetUserInfo = False
			MsgBox("Username and Password are required fields!", MsgBoxStyle.OkOnly, strAppTitle)
		Else
			GetUserInfo = True
		End If
		
	End Function
	
	''' <summary>
	''' intStatus 1 writes to lblStatus1, and any other value writes to lblStatus2. Refresh paints
	''' the text immediately, because the work that follows blocks the UI thread.
	''' </summary>
	Private Sub DisplayImportStatus(ByVal strMessage As String, Optional ByVal intStatus As Integer = 1)
		
		If intStatus = 1 Then
			lblStatus1.Text = strMessage
			lblStatus1.Refresh()
		Else
			lblStatus2.Text = strMessage
			lblStatus2.Refresh()
		End If
		
	End Sub
	
	''' <summary>
	''' Entry point for callers. It sets up file paths and settings, deletes any existing
	''' strImportFile, shows the form modally and returns intUserResponse once the form closes.
	''' </summary>
	Public Function Display() As Integer
		
		'  Initalize and display form
		Try
			
			' 2 is the result unless an import completes.
			intUserResponse = 2
			
			'  Initalize variables
			strXMLSystem = strAppPath & "System.xml"
			strXMLCountries = strAppPath & "Countries.xml"
			strXMLStates = strAppPath & "States.xml"
			strXMLCounties = strAppPath & "Counties.xml"
			strXMLSystems = strAppPath & "Systems.xml"
			strXMLAgencyInfo = strAppPath & "AgencyInfo.xml"
			
			'  Remove the existing data file
			If FileExists(strImportFile) Then
				' The old import file is removed before the dialog opens, whatever the user then
				' does.
				Kill(strImportFile)
			End If
			
			'  Get Web URL
			strURL = ReadIniString(strIniFile, iSecSettings, iVarURL, "https://api.radioreference.com/soap2/index.php", 256)
			
			'  Get User Info
			txtUsername.Text = ReadIniString(strIniFile, iSecSettings, iVarUsername, "", 32)
			' Each ini value is read with its own buffer size: 256 for the URL, 32 for the
			' username and password, and 128 for country and state. A default service URL is used
			' when none is stored.
			txtPassword.Text = ReadIniString(strIniFile, iSecSettings, iVarPassword, "", 32)
			' A stored password means it was saved last time, so the box starts checked and
			' FormClosing keeps saving it.
			If Not String.IsNullOrEmpty(txtPassword.Text) Then
				chkSavePassword.CheckState = System.Windows.Forms.CheckState.Checked
			End If
			
			'  Load last country/state
			strLastCountry = ReadIniString(strIniFile, iSecSettings, iVarCountry, "", 128)
			' The saved IDs are only remembered here. They take effect when the lists load.
			strLastState = ReadIniString(strIniFile, iSecSettings, iVarState, "", 128)
			
			'  Show the form
			Me.ShowDialog()
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "RRImport", Nothing)
		End Try
		
        Display = intUserResponse
		
	End Function
	
	''' <summary>
	''' Requests the country list and fills cboCountry. If a saved country is in the list, selecting
	''' it sets off the rest of the chain.
	''' </summary>
	Private Sub cmdConnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConnect.Click
		
		Dim udtCmdArgs(0) As CMD_ARG
		Dim intIndex As Integer
		Dim strMsg As String
		Dim strUsername As String
		Dim strPassword As String
		Dim strXML As String
		Dim strXPath As String
		Dim xmlDoc As New Xml.XmlDocument
		Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing
		
		'  Initalize variables
		strMsg = ""
		strUsername = ""
		strPassword = ""
		strXML = ""
		strXPath = "//item[@xsi:type='tns:Country']"
		
		SetBusy(Me, True)
		
		Try
			
			'  Get the user info
			If GetUserInfo(strUsername, strPassword) = False Then GoTo GetOut
			
			'  Get Countries
			udtCmdArgs(0).SetData("", "", 0)
			
			' The single argument has intType 0, so getCountryList is sent with no parameters.
			If RequestData(strUsername, strPassword, "getCountryList", udtCmdArgs, strXML, "Country List", "", strMsg) <> 0 Then
				MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			If blnDebug = True Then
				XML_SaveFile(strXMLCountries, strXML)
			End If
			
			' Loaded again into a document for XPath queries. An invalid reply throws and is
			' caught below.
			xmlDoc.LoadXml(strXML)
			
			SetNameSpace(xmlDoc, rrNSMgr)
			
			' Countries are read from items typed "tns:Country", with "coid" as the ID and
			' "countryName" as the text.
			XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "coid", "countryName", cboCountry, lblCountry)
			
			'  Select last country if appropriate
			If Not String.IsNullOrEmpty(strLastCountry) Then
				' The saved value is compared with each item's Data, which holds the coid, not
				' with the visible name.
				With cboCountry
					For intIndex = 0 To .Items.Count - 1
						If strLastCountry = CType(.Items(intIndex), ItemDataText).Data Then
							' Setting SelectedIndex raises cboCountry_SelectedIndexChanged.
							' Restoring the country therefore requests its states at once, and
							' that handler restores the saved state the same way.
							.SelectedIndex = intIndex
							Exit For
						End If
					Next intIndex
				End With
			End If
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cmdConnect_Click", Nothing)
		End Try
		
GetOut: 
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)
	End Sub
	
	''' <summary>
	''' Requests the selected country's info and fills cboState from its "tns:State" items, then
	''' reselects the saved state if it is present.
	''' </summary>
	Private Sub cboCountry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCountry.SelectedIndexChanged
		
		Dim strCoID As String
		Dim strMsg As String
		Dim strUsername As String
		Dim strPassword As String
		Dim intIndex As Integer
		Dim strXML As String
		Dim strXPath As String
		Dim udtCmdArgs(0) As CMD_ARG
		Dim xmlDoc As New Xml.XmlDocument
		Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing
		
		'  Initalize variables
		strCoID = ""
		strMsg = ""
		strUsername = ""
		strPassword = ""
		strXML = ""
		strXPath = "//item[@xsi:type='tns:State']"
		
		' With no selection, for example after a list has been cleared, there is nothing to
		' request.
		If cboCountry.SelectedIndex < 0 Then Exit Sub
		
		SetBusy(Me, True)
		
		Try
			
			'  Get the user info
			If GetUserInfo(strUsername, strPassword) = False Then GoTo GetOut
			
			'  Get States
			strCoID = CType(cboCountry.Items.Item(cboCountry.SelectedIndex), ItemDataText).Data
			' An item with empty Data stops here, before any request is made.
			If String.IsNullOrEmpty(strCoID) Then GoTo GetOut
			' The coid is sent as an integer argument.
			udtCmdArgs(0).SetData("coid", strCoID, 3)
			
			If RequestData(strUsername, strPassword, "getCountryInfo", udtCmdArgs, strXML, "Country Info", "", strMsg) <> 0 Then
				MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			' Updated only after a successful request, so FormClosing saves the last country that
			' actually loaded.
			strLastCountry = strCoID
			
			If blnDebug = True Then
				XML_SaveFile(strXMLStates, strXML)
			End If
			
			xmlDoc.LoadXml(strXML)
			
			SetNameSpace(xmlDoc, rrNSMgr)
			
			' Refilling the states clears any state selection. Restoring the saved state below
			' triggers the next request.
			XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "stid", "stateName", cboState, lblState)
			
			'  Select last state if appropriate
			If Not String.IsNullOrEmpty(strLastState) Then
				With cboState
					For intIndex = 0 To .Items.Count - 1
						' Setting SelectedIndex raises cboState_SelectedIndexChanged, which
						' fetches that state's lists.
						If strLastState = CType(.Items(intIndex), ItemDataText).Data Then
							.SelectedIndex = intIndex
							Exit For
						End If
					Next intIndex
				End With
			End If
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cboCountry_SelectedIndexChanged", Nothing)
		End Try
		
GetOut: 
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)
	End Sub
	
	''' <summary>
	''' Requests the selected state's info. One reply fills three lists: counties, systems and
	''' agencies. The entity list and entity ID are cleared, because entities belong to a county.
	''' </summary>
	Private Sub cboState_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboState.SelectedIndexChanged

        Dim strMsg As String
        Dim strStID As String
        Dim strUsername As String
        Dim strPassword As String
        Dim strXML As String
        Dim strXPath As String
        Dim udtCmdArgs(0) As CMD_ARG
        Dim xmlDoc As New Xml.XmlDocument
        Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing

        '  Initalize variables
        strMsg = ""
        strStID = ""
        strUsername = ""
        strPassword = ""
        strXML = ""
        strXPath = ""

        ' A cleared or empty list leaves no selection, so nothing is requested.
        If cboState.SelectedIndex < 0 Then Exit Sub

        SetBusy(Me, True)

        Try

            '  Get the user info
            If GetUserInfo(strUsername, strPassword) = False Then GoTo GetOut

            '  Clear out the Entities
            cboEntity.Items.Clear()
            ' Clears the entity list and its count before the request, so stale entities from
            ' another county cannot be used.
            SetListCount(lblEntity, 0)
            txtEntityID.Text = ""

            '  Get State Info
            strStID = CType(cboState.Items.Item(cboState.SelectedIndex), ItemDataText).Data
            ' The stid taken from the selected item's Data is sent as an integer.
            udtCmdArgs(0).SetData("stid", strStID, 3)

            If RequestData(strUsername, strPassword, "getStateInfo", udtCmdArgs, strXML, "State / Province Info", "", strMsg) <> 0 Then
                MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
                GoTo GetOut
            End If

            ' Recorded only after a successful request, as with strLastCountry.
            strLastState = strStID

            If blnDebug = True Then
                XML_SaveFile(strXMLCounties, strXML)
            End If

            xmlDoc.LoadXml(strXML)

            SetNameSpace(xmlDoc, rrNSMgr)

            ' Update the Counties list in the ComboBox
            strXPath = "//item[@xsi:type='tns:County']"
            ' Counties come from "tns:County" items, with "ctid" as the ID and "countyName" as the
            ' text.
            XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "ctid", "countyName", cboCounty, lblCounty)
            ' Added after XML_LoadComboBox has set the label, so the count shown does not include
            ' it. Its empty Data tells cboCounty_SelectedIndexChanged to reload the state-wide
            ' lists.
            cboCounty.Items.Add(New ItemDataText("-- None --", ""))

            ' Update the Systems list in the ComboBox
            strXPath = "//item[@xsi:type='tns:TrsListDef']"
            ' Systems come from "tns:TrsListDef" items with "sid" and "sName". The county handler
            ' fills this list the same way for one county.
            XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "sid", "sName", cboSystem, lblSystem)

            ' Update the Agency list in the ComboBox
            strXPath = "//item[@xsi:type='tns:Agency']"
            ' Agencies come from "tns:Agency" items with "aid" and "aName".
            XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "aid", "aName", cboAgency, lblAgency)

        Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cboState_SelectedIndexChanged", Nothing)
        End Try

GetOut:
        DisplayImportStatus("Ready")

        SetBusy(Me, False)

    End Sub
	
	''' <summary>
	''' Requests the selected county's info and replaces the entity, system and agency lists with
	''' that county's items. The text box for each list is cleared before the list is refilled.
	''' </summary>
	Private Sub cboCounty_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCounty.SelectedIndexChanged
		
		Dim strMsg As String
		Dim strCtID As String
		Dim strUsername As String
		Dim strPassword As String
		Dim strXML As String
		Dim strXPath As String
		Dim udtCmdArgs(0) As CMD_ARG
		Dim xmlDoc As New Xml.XmlDocument
		Dim rrNSMgr As Xml.XmlNamespaceManager = Nothing
		
		'  Initalize variables
		strMsg = ""
		strCtID = ""
		strUsername = ""
		strPassword = ""
		strXML = ""
		strXPath = ""
		
		' No selection means no request.
		If cboCounty.SelectedIndex < 0 Then Exit Sub
		
		SetBusy(Me, True)
		
		Try
			
			'  Get the user info
			If GetUserInfo(strUsername, strPassword) = False Then GoTo GetOut
			
			'  Get County Info
			strCtID = CType(cboCounty.Items.Item(cboCounty.SelectedIndex), ItemDataText).Data
			' Choosing "-- None --" reruns the state handler, which reloads the state-wide lists
			' for the current state selection.
			If String.IsNullOrEmpty(strCtID) Then
				' The state handler clears the busy state itself, and GetOut below clears it
				' again.
				cboState_SelectedIndexChanged(eventSender, eventArgs)
				GoTo GetOut
			End If
			udtCmdArgs(0).SetData("ctid", strCtID, 3)
			
			If RequestData(strUsername, strPassword, "getCountyInfo", udtCmdArgs, strXML, "County Info", "", strMsg) <> 0 Then
				MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			If blnDebug = True Then
				XML_SaveFile(strXMLSystems, strXML)
			End If
			
			xmlDoc.LoadXml(strXML)
			
			SetNameSpace(xmlDoc, rrNSMgr)
			
			'  Empty the text boxes
			txtEntityID.Text = ""
			
			'  Update the Entities in the ComboBox
			strXPath = "//item[@xsi:type='tns:subcat']"
			' Entities are the county's subcategories ("scid" and "scName"). Their scid is later
			' sent to getSubcatFreqs.
			XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "scid", "scName", cboEntity, lblEntity)
			
			'  Empty the text boxes
			txtSystemID.Text = ""
			
			'  Update the Systems list in the ComboBox
			strXPath = "//item[@xsi:type='tns:TrsListDef']"
			' This replaces the state-wide system list with the systems returned for the county.
			XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "sid", "sName", cboSystem, lblSystem)
			
			'  Empty the text boxes
			txtAgencyID.Text = ""
			
			'  Update the Agencies list in the ComboBox
			strXPath = "//item[@xsi:type='tns:Agency']"
			XML_LoadComboBox(xmlDoc, rrNSMgr, strXPath, "aid", "aName", cboAgency, lblAgency)
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cboCounty_SelectedIndexChanged", Nothing)
		End Try
		
GetOut: 
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)
		
	End Sub
	
	''' <summary>
	''' Copies the chosen system's sid into txtSystemID. cmdGetSystem_Click reads that box, so the
	''' user can also type an ID directly.
	''' </summary>
	Private Sub cboSystem_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSystem.SelectedIndexChanged
		
		If cboSystem.SelectedIndex < 0 Then Exit Sub
		
		' Data holds the sid, while the combo shows the name.
		txtSystemID.Text = CType(cboSystem.Items.Item(cboSystem.SelectedIndex), ItemDataText).Data
		
	End Sub
	
	''' <summary>
	''' Closing without importing leaves intUserResponse at 2.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		'  Quit
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Marks which downloaded entries the user checked in the tree and, if there are any, closes
	''' the form with response 1. Selection comes only from third-level (leaf) nodes, so checking a
	''' parent only counts through the children that AfterCheck checked with it.
	''' </summary>
	Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
		
		Dim intID As Integer
		Dim vntNode As System.Windows.Forms.TreeNode
		Dim vntSubNode As System.Windows.Forms.TreeNode
		Dim vntIDNode As System.Windows.Forms.TreeNode
		Dim strIDNode As String
		Dim intC, intN, intY, intSC, intOSC As Integer
		Dim intCnt As Integer
		Dim uintFreq As UInteger
		Dim strData() As String = Nothing
		
		'  Init variable
		intCnt = 0
		
		SetBusy(Me, True)
		
		'  Flag all IDs as not selected
		For intC = 0 To udtRRImport.intCATs - 1
			' Every flag is cleared first, so a leaf unchecked since the last attempt is not
			' carried over.
			For intSC = 0 To udtRRImport.udtCATs(intC).intSUBCATs - 1
				With udtRRImport.udtCATs(intC).udtSUBCATs(intSC)
					For intID = 0 To .intIDs - 1
						
						.udtIDs(intID).blnSelected = False
						
					Next
				End With
			Next
		Next
		
		'  Set the selected IDs
		For Each vntNode In tvwImport.Nodes
			' The tree has exactly three levels (category, group, entry), matching the keys that
			' DisplayImport builds.
			For Each vntSubNode In vntNode.Nodes
				For Each vntIDNode In vntSubNode.Nodes
					
					' Checked state is read from the tree, not from the data.
					If vntIDNode.Checked = True Then
						
						strIDNode = vntIDNode.Name
						
						' ParseLine splits the node key on "-" and returns the number of parts.
						intY = ParseLine(strIDNode, strData, "-", False, False)
						
						' A leaf key "5-12-460125000" gives cid 5, scid 12 and entry ID 460125000.
						' Keys that do not have exactly three parts are skipped.
						If intY = 3 Then
							intC = Val(strData(0))
							intSC = Val(strData(1))
							uintFreq = Val(strData(2))
							
							' At each level only the first matching category, group and entry is
							' marked: the Exit For statements stop after the first match.
							For intN = 0 To udtRRImport.intCATs - 1
								If intC = udtRRImport.udtCATs(intN).intCID Then
									For intOSC = 0 To udtRRImport.udtCATs(intN).intSUBCATs - 1
										If intSC = udtRRImport.udtCATs(intN).udtSUBCATs(intOSC).intSCID Then
											For intID = 0 To udtRRImport.udtCATs(intN).udtSUBCATs(intOSC).intIDs - 1
												If uintFreq = udtRRImport.udtCATs(intN).udtSUBCATs(intOSC).udtIDs(intID).intID Then
													intCnt = intCnt + 1
													udtRRImport.udtCATs(intN).udtSUBCATs(intOSC).udtIDs(intID).blnSelected = True
													Exit For
												End If
											Next intID
											Exit For
										End If
									Next intOSC
									Exit For
								End If
							Next intN
						End If
						
					End If
					
				Next vntIDNode
			Next vntSubNode
		Next vntNode
		
		' intCnt counts matched entries, not checked nodes. Checked leaves that match no record do
		' not count.
		If intCnt = 0 Then
			MsgBox("No items selected for import.", MsgBoxStyle.OkOnly, strAppTitle)
		Else
			
			'  Get mode
			udtRRImport.intImportMode = CType(cboMode.Items(cboMode.SelectedIndex), ListItem).Data
			
			' The import mode comes from cboMode's Data, 0 for "Add New Only" or 1 for "Replace
			' Existing", which the form's Load handler sets up. Response 1 tells the caller of
			' Display that udtRRImport holds a selection.
			intUserResponse = 1
			SetBusy(Me, False)
			
			Me.Close()
		End If
		
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)
		
	End Sub
	
	''' <summary>
	''' Downloads a trunked system in three requests that must run in order. getTrsDetails supplies
	''' the name, type and flavor and creates the single category. getTrsTalkgroupCats adds its
	''' subcategories through XML_ParseSystem. getTrsTalkgroups then adds entries through
	''' XML_AddIDs, which needs those subcategories in order to match tgCid. After that,
	''' DisplayImport shows the result.
	''' </summary>
	Private Sub cmdGetSystem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetSystem.Click
		
		Dim strMsg As String
		Dim strUsername As String
		Dim strPassword As String
		Dim strSystemName As String
		Dim strSystemID As String
		Dim intSystemType As Integer
		Dim intSystemFlavor As Integer
		Dim strXML As String
		Dim xmlDoc As System.Xml.XmlDocument
		Dim udtCmdArgs() As CMD_ARG
		
		'  Initalize variables
		strMsg = ""
		strUsername = ""
		strPassword = ""
		strXML = ""
		
		Try
			
			' Inside the Try, so an exception still reaches GetOut and the busy state is cleared.
			SetBusy(Me, True)
			
			'  Save off values
			strSystemID = Trim(txtSystemID.Text)
			strUsername = Trim(txtUsername.Text)
			strPassword = Trim(txtPassword.Text)
			
			'  Check for required fields
			If String.IsNullOrEmpty(strSystemID) Or String.IsNullOrEmpty(strUsername) Or String.IsNullOrEmpty(strPassword) Then
				' All three fields must be present before anything is reset.
				MsgBox("System ID, Username and Password are required fields!", MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			'  Initalize variables
			intGroups = 0
			' The totals are zeroed and shown before any parser adds to them.
			intEntries = 0
			UpdateCounts()
			
			udtRRImport.Initialize()
			
			'  Get the basic system info
			ReDim udtCmdArgs(0)
			' The system ID is sent as an integer "sid".
			udtCmdArgs(0).SetData("sid", strSystemID, 3)
			
			' On failure, GetOut is reached without changing the tree, although udtRRImport has
			' already been reinitialised.
			If RequestData(strUsername, strPassword, "getTrsDetails", udtCmdArgs, strXML, "TRS Details", "", strMsg) <> 0 Then
				MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			DisplayImportStatus("Processing Data ...")
			
			If blnDebug = True Then
				xmlDoc = New Xml.XmlDocument
				xmlDoc.LoadXml(strXML)
				xmlDoc.Save(strAppPath & "SystemInfo.xml")
			End If
			
			' These values are read by unprefixed element name from anywhere in the reply. A
			' missing element gives "", and Val turns that into 0.
			strSystemName = XML_GetItem("sName", strXML)
			intSystemType = Val(XML_GetItem("sType", strXML))
			intSystemFlavor = Val(XML_GetItem("sFlavor", strXML))
			
			'  Build the Initail Category (System) Entry
			udtRRImport.intSystemID = Val(strSystemID)
			' The imported record keeps both the service's system ID and the converted type.
			' DisplayImport uses the type to choose how entries are formatted.
			udtRRImport.strSystemName = strSystemName
            ' Example: sType 2 with sFlavor 2 becomes SYS_EDC_SCAT, as traced in
            ' ConvertSystemType.
            udtRRImport.intSystemType = ConvertSystemType(intSystemType, intSystemFlavor)
			
			' A system import always has exactly one category. Its cid is the system ID and its
			' name is the system name.
			udtRRImport.intCATs = 1
			' ReDim without Preserve discards any earlier categories.
			ReDim udtRRImport.udtCATs(0)
			
			With udtRRImport.udtCATs(0)
				.intCID = Val(strSystemID)
				.strName = strSystemName
			End With
			
			'  Get the Tgs Categories
			ReDim udtCmdArgs(0)
			' The argument array is recreated before each request, so no argument from the
			' previous call remains.
			udtCmdArgs(0).SetData("sid", strSystemID, 3)
			
			' Talkgroup categories are parsed into udtCATs(0) right after this request succeeds.
			If RequestData(strUsername, strPassword, "getTrsTalkgroupCats", udtCmdArgs, strXML, "Talkgroup Categories", "", strMsg) <> 0 Then
				MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			DisplayImportStatus("Processing Data ...")
			
			If blnDebug = True Then
				xmlDoc = New Xml.XmlDocument
				xmlDoc.LoadXml(strXML)
				xmlDoc.Save(strAppPath & "SystemCats.xml")
			End If
			
			'  Parse the SELECT Results
			XML_ParseSystem(strXML, udtRRImport)

            '  Get the Tgs
            ReDim udtCmdArgs(3)
            ' getTrsTalkgroups is sent the system ID plus three integer arguments left empty.
            udtCmdArgs(0).SetData("sid", strSystemID, 3)
            udtCmdArgs(1).SetData("tgCid", "", 3)
            udtCmdArgs(2).SetData("tgTag", "", 3)
            udtCmdArgs(3).SetData("tgDec", "", 3)

            If RequestData(strUsername, strPassword, "getTrsTalkgroups", udtCmdArgs, strXML, "Talkgroups", "", strMsg) <> 0 Then
                MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
                GoTo GetOut
            End If

            DisplayImportStatus("Processing Data ...")

            If blnDebug = True Then
                xmlDoc = New Xml.XmlDocument
                xmlDoc.LoadXml(strXML)
                xmlDoc.Save(strXMLSystem)
            End If

            '  Parse the SELECT Results
            XML_AddIDs(strXML, udtRRImport)

            ' DisplayImport runs only when all three requests succeeded.
            DisplayImportStatus("Displaying Data ...")
            DisplayImport()
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cmdGetSystem_Click", Nothing)
		End Try
		
GetOut: 
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)
		
	End Sub
	
	''' <summary>
	''' Downloads an agency. getAgencyInfo supplies its categories and subcategories, which
	''' XML_ParseAgency stores. Then one getSubcatFreqs request is made for each subcategory, and
	''' XML_AddAgencyFreqs appends the frequencies from each reply. If any request fails, the loop
	''' ends and nothing is displayed.
	''' </summary>
	Private Sub cmdGetAgency_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetAgency.Click
		
		Dim intCnt As Integer
		Dim intC As Integer
		Dim intSC As Integer
		Dim strMsg As String
		Dim strUsername As String
		Dim strPassword As String
		Dim strAgencyName As String
		Dim strAgencyID As String
		Dim strXML As String
		Dim xmlDoc As System.Xml.XmlDocument
		Dim udtCmdArgs() As CMD_ARG
		
		'  Initalize variables
		intCnt = 0
		strMsg = ""
		strUsername = ""
		strPassword = ""
		strXML = ""
		
		Try
			
			SetBusy(Me, True)
			
			'  Save off values
			strAgencyID = Trim(txtAgencyID.Text)
			strUsername = Trim(txtUsername.Text)
			strPassword = Trim(txtPassword.Text)
			
			'  Check for required fields
			If String.IsNullOrEmpty(strAgencyID) Or String.IsNullOrEmpty(strUsername) Or String.IsNullOrEmpty(strPassword) Then
				MsgBox("Agency ID, Username and Password are required fields!", MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			'  Initalize variables
			intGroups = 0
			intEntries = 0
			UpdateCounts()
			
			' Resetting happens only after the required fields are checked, so a rejected click
			' keeps the current data.
			udtRRImport.Initialize()
			
			'  Get the basic Agency info
			ReDim udtCmdArgs(0)
			udtCmdArgs(0).SetData("aid", strAgencyID, 3)
			
			' The agency ID is sent as an integer "aid".
			If RequestData(strUsername, strPassword, "getAgencyInfo", udtCmdArgs, strXML, "Agency Info", "", strMsg) <> 0 Then
				MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			DisplayImportStatus("Processing Data ...")
			
			If blnDebug = True Then
				xmlDoc = New Xml.XmlDocument
				xmlDoc.LoadXml(strXML)
				xmlDoc.Save(strAppPath & "AgencyInfo.xml")
			End If
			
			' Read from the raw reply before parsing. If the element is missing, the name is
			' empty.
			strAgencyName = XML_GetItem("agencyName", strXML)
			
			'  Parse the Agency Results
			XML_ParseAgency(strXML, udtRRImport)
			
			'  Build the Initail Category (System) Entry
			udtRRImport.intSystemID = Val(strAgencyID)
			' Set after XML_ParseAgency, which does not touch these fields.
			udtRRImport.strSystemName = strAgencyName
			' Type 0 marks a frequency-based import. DisplayImport passes this type to the
			' SYS_CUSTOM comparison to decide the formatting.
			udtRRImport.intSystemType = 0
			
			'  Loop through each Subcat and get Frequencies
			For intC = 0 To udtRRImport.intCATs - 1
				' The loop walks every subcategory that XML_ParseAgency stored, in reply order.
				With udtRRImport.udtCATs(intC)
					For intSC = 0 To .intSUBCATs - 1
						
						'  Get the Subcat Frequencies
						ReDim udtCmdArgs(0)
						' intSCID is an Integer passed to a String parameter. Option Strict Off
						' converts it implicitly.
						udtCmdArgs(0).SetData("scid", .udtSUBCATs(intSC).intSCID, 3)
						
						intCnt = intCnt + 1
						' A failure here shows the message and skips the display, so frequencies
						' fetched for earlier groups are not shown.
						If RequestData(strUsername, strPassword, "getSubcatFreqs", udtCmdArgs, strXML, "Group (" & intCnt.ToString() & " of " & intGroups.ToString & ")", .strName & ": " & .udtSUBCATs(intSC).strName, strMsg) <> 0 Then
							MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
							GoTo GetOut
						End If
						
						If blnDebug = True Then
							xmlDoc = New Xml.XmlDocument
							xmlDoc.LoadXml(strXML)
							xmlDoc.Save(strAppPath & "Frequencies.xml")
						End If
						
						'  Add the IDs
						XML_AddAgencyFreqs(strXML, udtRRImport)
						
					Next intSC
				End With
			Next intC
			
			DisplayImportStatus("", 2)
			DisplayImportStatus("Displaying Data ...")
			DisplayImport()
			
		Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cmdGetAgency_Click", Nothing)
		End Try
		
GetOut: 
		DisplayImportStatus("Ready")
		
		SetBusy(Me, False)

    End Sub

    ''' <summary>
    ''' Key character code 18 runs RRInfo. Other keys are ignored.
    ''' </summary>
    Private Sub frmRRImport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Select Case Asc(e.KeyChar)
            Case 18

                '  Show the RR Info
                RRInfo()

        End Select

    End Sub

    ''' <summary>
    ''' Sets the caption, restores the saved position and points help at the program's help file. It
    ''' also fills cboMode, whose Data values cmdImport_Click copies into intImportMode.
    ''' </summary>
    Private Sub frmRRImportII_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Set the caption bar text of the form.   
        SetFormCaption(Me)

        ' Restore the screen position
        FormRestorePosition(Me, True)

        Me.HTMLHelp.HelpNamespace = strHelpFile

        With cboMode

            ' Add list elements to the combobox and set the default.
            .Items.Clear()
            ' ListItem Data 0 is "Add New Only" and 1 is "Replace Existing". Index 0 is selected
            ' by default, so cmdImport_Click always has a selection to read.
            .Items.Add(New ListItem("Add New Only", 0))
            .Items.Add(New ListItem("Replace Existing", 1))
            .SelectedIndex = 0
        End With

    End Sub

	''' <summary>
	''' Saves the position and writes the URL, username, password, country and state back to the ini
	''' file on every close, whether or not an import happened.
	''' </summary>
	Private Sub frmRRImportII_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		Dim strPassword As String
		Dim strUsername As String
		
		' The status is painted immediately, because the ini writes follow on the UI thread.
		DisplayImportStatus("Exiting ...")
		
		' Save the screen position
		FormSavePosition(Me)
		
		'  Save the user username
		strUsername = Trim(txtUsername.Text)
		
		'  Save the user password
		If chkSavePassword.CheckState = System.Windows.Forms.CheckState.Checked Then
			' The password is written only when the box is checked. Otherwise an empty value
			' overwrites any earlier saved password.
			strPassword = Trim(txtPassword.Text)
		Else
			strPassword = ""
		End If
		
		'  Save the info
		WriteIniString(strIniFile, iSecSettings, iVarURL, strURL)
		WriteIniString(strIniFile, iSecSettings, iVarUsername, strUsername)
		WriteIniString(strIniFile, iSecSettings, iVarPassword, strPassword)
		WriteIniString(strIniFile, iSecSettings, iVarCountry, strLastCountry)
		' Empty values are written too, clearing any earlier saved selection.
		WriteIniString(strIniFile, iSecSettings, iVarState, strLastState)
		
	End Sub
	
	''' <summary>
	''' Copies the chosen agency's aid into txtAgencyID, which cmdGetAgency_Click reads.
	''' </summary>
	Private Sub cboAgency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAgency.SelectedIndexChanged
		
		If cboAgency.SelectedIndex < 0 Then Exit Sub
		
		txtAgencyID.Text = CType(cboAgency.Items.Item(cboAgency.SelectedIndex), ItemDataText).Data
		
	End Sub
	
	''' <summary>
	''' Sets every node beneath objParent, at any depth, to the same checked state by recursing into
	''' each child that has children.
	''' </summary>
	Private Sub CheckChildNodes(ByVal objParent As System.Windows.Forms.TreeNode, ByVal blnChecked As Boolean)
		
		Dim objChild As System.Windows.Forms.TreeNode
		
		For Each objChild In objParent.Nodes
			
			' Setting Checked from code raises AfterCheck with Action Unknown, which
			' tvwImport_AfterCheck ignores, so only this recursion walks the subtree.
			objChild.Checked = blnChecked
			
			If objChild.Nodes.Count > 0 Then
				CheckChildNodes(objChild, blnChecked)
			End If
			
		Next objChild
		
	End Sub
	
	''' <summary>
	''' A user's click on a category or group checks or unchecks everything below it.
	''' </summary>
	Private Sub tvwImport_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwImport.AfterCheck
		
		' Clicks arrive with ByMouse or ByKeyboard. Skipping Unknown keeps changes made by
		' CheckChildNodes from starting a fresh recursion at every child.
		If e.Action <> TreeViewAction.Unknown Then
			CheckChildNodes(e.Node, e.Node.Checked)
		End If
		
	End Sub
	
	''' <summary>
	''' Stretches the tree to fill the client area. Its left offset is kept as the margin on the
	''' right and at the bottom.
	''' </summary>
	Private Sub frmRRImport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		
		Dim ctlTemp1 As System.Windows.Forms.TreeView
		
		' Skipped while minimised, when the client area may be empty and the sizes would be
		' meaningless.
		If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
			
			ctlTemp1 = Me.tvwImport
			' Example: client width 800 with the tree at left 8 gives width 800 - 16 = 784.
			ctlTemp1.Width = Me.ClientRectangle.Width - (2 * ctlTemp1.Left)
			' Example: client height 600, top 200 and left 8 give height 600 - 208 = 392.
			ctlTemp1.Height = Me.ClientRectangle.Height - (ctlTemp1.Top + ctlTemp1.Left)
			
			ctlTemp1 = Nothing
		End If
		
	End Sub
	
	''' <summary>
	''' Copies the chosen entity's scid into txtEntityID. cmdGetEntity_Click requires that box to be
	''' non-empty.
	''' </summary>
	Private Sub cboEntity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEntity.SelectedIndexChanged
		
		If cboEntity.SelectedIndex < 0 Then Exit Sub
		
		txtEntityID.Text = CType(cboEntity.Items.Item(cboEntity.SelectedIndex), ItemDataText).Data
		
	End Sub
	
	''' <summary>
	''' Downloads one county entity as a single category (named after the county) holding a single
	''' group (the entity). One getSubcatFreqs request is made, and XML_AddAgencyFreqs adds its
	''' frequencies.
	''' </summary>
	Private Sub cmdGetEntity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetEntity.Click
		
		Dim intSubCat As Integer
		Dim strMsg As String
		Dim strUsername As String
		Dim strPassword As String
		Dim strEntityID As String
		Dim strXML As String
		Dim xmlDoc As System.Xml.XmlDocument
		Dim udtCmdArgs() As CMD_ARG
		
		'  Initalize variables
		strMsg = ""
		strUsername = ""
		strPassword = ""
		strXML = ""
		
		Try
			
			SetBusy(Me, True)
			
			'  Save off values
			strEntityID = Trim(txtEntityID.Text)
			strUsername = Trim(txtUsername.Text)
			strPassword = Trim(txtPassword.Text)
			
			'  Check for required fields
			If String.IsNullOrEmpty(strEntityID) Or String.IsNullOrEmpty(strUsername) Or String.IsNullOrEmpty(strPassword) Then
				MsgBox("Entity ID, Username and Password are required fields!", MsgBoxStyle.OkOnly, strAppTitle)
				GoTo GetOut
			End If
			
			'  Initalize variables
			intGroups = 0
			intEntries = 0
			UpdateCounts()
			
			' Reset happens only after the required fields are checked.
			udtRRImport.Initialize()
			
			'  Setup the basic Entity info
			udtRRImport.intSystemID = Val(strEntityID)
			' The name, and the scid below, come from the selected combo item. With no selected
			' item, Items(-1) throws and the Catch shows the error dialog.
			udtRRImport.strSystemName = CType(cboEntity.Items.Item(cboEntity.SelectedIndex), ItemDataText).Text
			udtRRImport.intSystemType = 0
			' The single group is counted here, because this path has no parser to raise
			' intGroups.
			intGroups = 1
			
			'  Build the Initail Category (County) Entry
			udtRRImport.intCATs = 1
			' ReDim without Preserve replaces any earlier categories with exactly one.
			ReDim udtRRImport.udtCATs(0)
			
			With udtRRImport.udtCATs(0)
				' The category is named after the selected county and keeps a cid of 0.
				.strName = CType(cboCounty.Items.Item(cboCounty.SelectedIndex), ItemDataText).Text
				.intSUBCATs = 1
				ReDim .udtSUBCATs(0)
				
				.udtSUBCATs(0).strName = CType(cboEntity.Items.Item(cboEntity.SelectedIndex), ItemDataText).Text
				' The scid comes from the selected entity's Data. The text in txtEntityID only
				' sets intSystemID.
				.udtSUBCATs(0).intSCID = Val(CType(cboEntity.Items.Item(cboEntity.SelectedIndex), ItemDataText).Data)
				
				' Cat is for SCID - alias field
				ReDim udtCmdArgs(0)
                ' The Integer scid is converted to the String parameter implicitly.
                udtCmdArgs(0).SetData("scid", .udtSUBCATs(0).intSCID, 3)

                intSubCat = 1
                If RequestData(strUsername, strPassword, "getSubcatFreqs", udtCmdArgs, strXML, "Group (" & intSubCat.ToString() & " of " & intGroups.ToString & ")", .udtSUBCATs(0).strName, strMsg) <> 0 Then
                    MsgBox(strMsg, MsgBoxStyle.OkOnly, strAppTitle)
                    GoTo GetOut
                End If

                If blnDebug = True Then
                    xmlDoc = New Xml.XmlDocument
                    xmlDoc.LoadXml(strXML)
                    xmlDoc.Save(strAppPath & "Frequencies.xml")
                End If
            End With

            ' Add the IDs
            XML_AddAgencyFreqs(strXML, udtRRImport)

            ' The frequencies were added to the group created above, matched by its scid. The
            ' second status line is then cleared and the tree rebuilt.
            DisplayImportStatus("", 2)
            DisplayImportStatus("Displaying Data ...")
            DisplayImport()


        Catch excep As Exception
            frmError.Display(strAppTitle, "Application Error!", excep, Name, "cmdGetEntity_Click", Nothing)
        End Try

GetOut:
        DisplayImportStatus("Ready")

        SetBusy(Me, False)
    End Sub
End Class
