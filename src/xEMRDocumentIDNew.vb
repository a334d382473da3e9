' Holds a single EMR:DocumentIDNew element as the root of its own XmlDocument and reads and writes
' the element's attributes and text through properties. InitElement creates the element on first
' touch. LoadXMLNode instead imports a copy of an existing node and adopts it as the element.
' xmlNode first removes child elements, then returns the element itself rather than a copy.
' KeyCase is the only attribute whose values are checked.
Option Strict Off
Option Explicit On

Public Class xEMRDocumentIDNew

	Private mvarNamespacePrefix As String
	Private mvarNamespace As String
	Private mvarClsNamespace As String
	Private mvarClsSchemaName As String
	''' <summary>
	''' Nothing until InitElement or LoadXMLNode sets it. Once InitElement sets it, it is the
	''' document element of mvarXMLDOM.
	''' </summary>
	Private mvarXMLElement As System.Xml.XmlElement
	Private mvarXMLDOM As System.Xml.XmlDocument
	Private mvarIsEmpty As Boolean
	Dim iStatus As Integer

	Public ReadOnly Property ClsNamespace As String
		Get
			Return mvarClsNamespace
		End Get
	End Property

	Public ReadOnly Property NamespacePrefix As String
		Get
			Return mvarNamespacePrefix
		End Get
	End Property

	Private Sub InitElement()
		If mvarXMLElement Is Nothing Then
			If mvarNamespacePrefix = "" Then
				mvarXMLElement = mvarXMLDOM.CreateNode(System.Xml.XmlNodeType.Element, mvarClsSchemaName, mvarClsNamespace)
			Else
				' The prefix from New puts the element in the class namespace under the name
				' EMR:DocumentIDNew. An empty prefix would give the unprefixed name in the same
				' namespace.
				mvarXMLElement = mvarXMLDOM.CreateNode(System.Xml.XmlNodeType.Element, mvarNamespacePrefix & ":" & mvarClsSchemaName, mvarClsNamespace)
			End If
			mvarXMLDOM.AppendChild(mvarXMLElement)
		End If
	End Sub

	''' <summary>
	''' Callers get the same element this object keeps, so edits they make appear in later property
	''' reads.
	''' </summary>
	Public ReadOnly Property xmlNode As System.Xml.XmlElement
		Get
			GenerateXML()
			Return mvarXMLElement
		End Get
	End Property

	Public Function LoadXMLNode(ByRef objXMLNode As System.Xml.XmlNode) As Boolean

		Try
			With mvarXMLDOM
				If Not .DocumentElement Is Nothing Then
					.RemoveChild(.DocumentElement)
				End If
				If Not objXMLNode Is Nothing Then
					' ImportNode copies objXMLNode into this document, leaving the caller's node
					' and its owner document unchanged.
					.AppendChild(.ImportNode(objXMLNode, True))
				End If
				' Re-points mvarXMLElement at the imported root, or at Nothing when no node was
				' given.
				LoadNodes()
			End With
			LoadXMLNode = True
		Catch ex As Exception
			LoadXMLNode = False
		End Try
	End Function

	''' <summary>
	''' Only names are set here; the element itself waits for the first property access.
	''' </summary>
	Public Sub New()
		InitDOM()
		mvarNamespacePrefix = "EMR"
		mvarNamespace = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/EMR/01/RR/01/Request/EMR/01/"
		mvarClsNamespace = "http://www.solratra.org/Schema/Medical/Surgery/OperativeNote/EMR/01/RR/01/Request/EMR/01/"
		mvarClsSchemaName = "DocumentIDNew"
	End Sub

	Private Sub InitDOM()
		mvarXMLDOM = New System.Xml.XmlDocument
	End Sub

	Private Sub GenerateXML()
		InitElement()
		Dim objNodeList As System.Xml.XmlNodeList = mvarXMLElement.SelectNodes("./*")
		Dim objNode As System.Xml.XmlNode
		For Each objNode In objNodeList
			mvarXMLElement.RemoveChild(objNode)
		Next
		objNodeList = Nothing
	End Sub

	Private Sub LoadNodes()
		mvarXMLElement = mvarXMLDOM.DocumentElement
	End Sub

	Public Property aID As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("ID")
		End Get
		Set(ByVal value As Object)
			InitElement()
			' CStr turns the passed object into text, so the integer 7 becomes the attribute value
			' 7.
			mvarXMLElement.SetAttribute("ID", CStr(value))
		End Set
	End Property

	Public Property aClass As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("Class")
		End Get
		Set(ByVal value As Object)
			InitElement()
			mvarXMLElement.SetAttribute("Class", CStr(value))
		End Set
	End Property

	Public Property aAlias As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("Alias")
		End Get
		Set(ByVal value As Object)
			InitElement()
			mvarXMLElement.SetAttribute("Alias", CStr(value))
		End Set
	End Property

	Public Property aKey As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("Key")
		End Get
		Set(ByVal value As Object)
			InitElement()
			mvarXMLElement.SetAttribute("Key", CStr(value))
		End Set
	End Property

	Public Property aKeyCase As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("KeyCase")
		End Get
		Set(ByVal value As Object)
			InitElement()
			' Values outside Title, Lower, Upper and Mixed raise vbObjectError + 4 only when
			' modxRequestEMR0011VBn40.mvarSTValidations is True. In that case the raise skips the
			' SetAttribute below.
			Select Case value
				Case "Title", "Lower", "Upper", "Mixed"
				Case Else
					If modxRequestEMR0011VBn40.mvarSTValidations Then
						Err.Raise(vbObjectError + 4, ".xEMRDocumentIDNew.aKeyCase", "Invalid enumeration value '" + value + "'" + " for element " + mvarXMLElement.LocalName)
					End If
			End Select
			mvarXMLElement.SetAttribute("KeyCase", CStr(value))
		End Set
	End Property

	Public Property aType As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("Type")
		End Get
		Set(ByVal value As Object)
			InitElement()
			mvarXMLElement.SetAttribute("Type", CStr(value))
		End Set
	End Property

	Public Property aSubtype As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("Subtype")
		End Get
		Set(ByVal value As Object)
			InitElement()
			mvarXMLElement.SetAttribute("Subtype", CStr(value))
		End Set
	End Property

	Public Property ahref As Object
		Get
			InitElement()
			Return mvarXMLElement.GetAttribute("href")
		End Get
		Set(ByVal value As Object)
			InitElement()
			mvarXMLElement.SetAttribute("href", CStr(value))
		End Set
	End Property

	Public Property vString As String
		Get
			InitElement()
			' Returns the concatenated text of the element and every descendant.
			Return mvarXMLElement.InnerText
		End Get
		Set(ByVal value As String)
			InitElement()
			If Not value Is Nothing Then
				If value.Length = 0 Or value = "" Then
					mvarIsEmpty = True
				Else
					mvarIsEmpty = False
				End If
			Else
				mvarIsEmpty = False
			End If
			If mvarIsEmpty Then
				mvarXMLElement.InnerXml = value
			Else
				mvarXMLElement.InnerText = value
			End If
		End Set
	End Property

End Class
