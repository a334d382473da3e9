Option Strict Off
Option Explicit On

''' <summary>
''' Composes a DocumentTitle from the arguments, reads it back through a MedicalRecordNumber, then
''' sets the KeyCase again with validation on.
''' </summary>
Module Program

	Sub Main(args As String())
		If args.Length < 3 Then
			Console.WriteLine("usage: dotnet run --project example -- <ID> <KeyCase> <text>")
			Return
		End If
		Dim objTitle As New xEMRDocumentTitle
		objTitle.aID = args(0)
		objTitle.aKeyCase = args(1)
		objTitle.vString = args(2)
		Console.WriteLine(objTitle.xmlNode.OuterXml)

		Dim objNumber As New xEMRMedicalRecordNumber
		objNumber.LoadXMLNode(objTitle.xmlNode)
		Console.WriteLine("ID: " & objNumber.aID & ", KeyCase: " & objNumber.aKeyCase & ", text: " & objNumber.vString)

		modxRequestEMR0011VBn40.mvarSTValidations = True
		Try
			objTitle.aKeyCase = args(1)
			Console.WriteLine("KeyCase '" & args(1) & "' accepted with validation on")
		Catch ex As Exception
			Console.WriteLine("KeyCase refused: " & Err.Number & " " & Err.Description)
		End Try
	End Sub

End Module
