Option Strict Off
Option Explicit On

''' <summary>
''' Composing, loading and emptying an element, over each of the four element classes.
''' </summary>
Public Class ElementTests

	''' <summary>
	''' Builds new instances on every call, so each test starts from empty elements; the order must
	''' match Names, because tests pair them by index.
	''' </summary>
	Friend Shared Function AllElements() As Object()
		Return New Object() {New xEMRDocumentCategory, New xEMRDocumentIDNew, New xEMRDocumentTitle, New xEMRMedicalRecordNumber}
	End Function

	''' <summary>
	''' Expected local names, in the same order as AllElements; the "EMR:" prefix is added where
	''' they are compared.
	''' </summary>
	Friend Shared ReadOnly Names As String() = {"DocumentCategory", "DocumentIDNew", "DocumentTitle", "MedicalRecordNumber"}

	<Fact>
	Public Sub ComposesElementWithAttributesAndEscapedText()
		Dim i As Integer = 0
		For Each objElement As Object In AllElements()
			objElement.aID = "7"
			objElement.aClass = "c"
			objElement.aAlias = "al"
			objElement.aKey = "k"
			objElement.aKeyCase = "Upper"
			objElement.aType = "t"
			objElement.aSubtype = "s"
			objElement.ahref = "#h"
			objElement.vString = "a<b>"
			Dim objNode As System.Xml.XmlElement = objElement.xmlNode
			Assert.Equal("EMR:" & Names(i), objNode.Name)
			Assert.Equal(CStr(objElement.ClsNamespace), objNode.NamespaceURI)
			' The attributes are expected in the order the properties were set above, each
			' carrying the value just assigned.
			Assert.Equal("7|c|al|k|Upper|t|s|#h", String.Join("|", (From a As System.Xml.XmlAttribute In objNode.Attributes Select a.Value)))
			Assert.Equal("ID|Class|Alias|Key|KeyCase|Type|Subtype|href", String.Join("|", (From a As System.Xml.XmlAttribute In objNode.Attributes Select a.Name)))
			' vString is stored as text rather than markup, so "<" and ">" come back escaped in
			' InnerXml.
			Assert.Equal("a&lt;b&gt;", objNode.InnerXml)
			i += 1
		Next
	End Sub

	<Fact>
	Public Sub LoadsDeepCopyDropsChildElementsAndClearsOnNothing()
		Dim i As Integer = 0
		For Each objElement As Object In AllElements()
			Dim objDOM As New System.Xml.XmlDocument
			objDOM.LoadXml("<R ID=""1"" KeyCase=""Lower"">ab<c>x</c>cd</R>")
			Dim objSource As System.Xml.XmlNode = objDOM.DocumentElement
			' The source element is named R, so after loading, the element takes the source's name
			' and attributes, not its own EMR: name.
			Assert.True(objElement.LoadXMLNode(objSource))
			Assert.Equal("1", CStr(objElement.aID))
			Assert.Equal("Lower", CStr(objElement.aKeyCase))
			objElement.aID = "2"
			' Changing aID after the load leaves the source attribute at "1", so the load made a
			' copy rather than sharing the node.
			Assert.Equal("1", objDOM.DocumentElement.GetAttribute("ID"))
			' Child elements are dropped: only the text "ab" and "cd" remains, joined as "abcd",
			' while the source keeps its child.
			Assert.Equal("<R ID=""2"" KeyCase=""Lower"">abcd</R>", CStr(objElement.xmlNode.OuterXml))
			Assert.Equal("ab<c>x</c>cd", objDOM.DocumentElement.InnerXml)

			' Loading Nothing still reports True and resets to an empty element with no
			' attributes, carrying the class's own EMR: name again.
			Assert.True(objElement.LoadXMLNode(Nothing))
			Assert.Equal("", CStr(objElement.aID))
			Assert.Equal(0, CInt(objElement.xmlNode.Attributes.Count))
			Assert.Equal("EMR:" & Names(i), CStr(objElement.xmlNode.Name))

			' A document cannot be imported as an element: the load reports False.
			Assert.False(objElement.LoadXMLNode(objDOM))
			i += 1
		Next
	End Sub

	<Fact>
	Public Sub EmptyTextClearsAllContent()
		For Each objElement As Object In AllElements()
			Dim objDOM As New System.Xml.XmlDocument
			objDOM.LoadXml("<R ID=""1"">ab<c>x</c></R>")
			objElement.LoadXMLNode(objDOM.DocumentElement)
			' Setting empty text removes child elements as well as text, but leaves the attributes
			' in place.
			objElement.vString = ""
			Assert.False(CBool(objElement.xmlNode.HasChildNodes))
			Assert.Equal("1", CStr(objElement.aID))
		Next
	End Sub

End Class
