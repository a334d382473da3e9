Option Strict Off
Option Explicit On

''' <summary>
''' The tests that switch modxRequestEMR0011VBn40.mvarSTValidations, kept in one class so that
''' they do not run beside each other.
''' </summary>
Public Class KeyCaseTests

	<Fact>
	Public Sub ValidationRefusesUnknownKeyCaseOnlyWhenOn()
		' The flag is shared by every element class, so Finally turns it off again even when an
		' assertion fails.
		Try
			For Each objElement As Object In ElementTests.AllElements()
				modxRequestEMR0011VBn40.mvarSTValidations = True
				' These four values are accepted while validation is on.
				For Each strCase As String In {"Title", "Lower", "Mixed", "Upper"}
					objElement.aKeyCase = strCase
				Next
				Dim intNumber As Integer = 0
				Dim strMessage As String = ""
				Try
					' This value differs from an accepted one only in case, so refusing it shows
					' the check is case-sensitive.
					objElement.aKeyCase = "upper"
				Catch ex As Exception
					intNumber = Err.Number
					strMessage = Err.Description
				End Try
				Assert.Equal(vbObjectError + 4, intNumber)
				Assert.Equal("Invalid enumeration value 'upper' for element " & CStr(objElement.xmlNode.LocalName), strMessage)
				' The refused value is not stored; the last value accepted in the loop is kept.
				Assert.Equal("Upper", CStr(objElement.aKeyCase))

				modxRequestEMR0011VBn40.mvarSTValidations = False
				' With validation off, the same value is stored unchanged.
				objElement.aKeyCase = "upper"
				Assert.Equal("upper", CStr(objElement.aKeyCase))
			Next
		Finally
			modxRequestEMR0011VBn40.mvarSTValidations = False
		End Try
	End Sub

End Class
