Option Strict Off
Option Explicit On

''' <summary>
''' Settings shared by every element class. mvarSTValidations switches on the check of
''' enumerated attribute values such as KeyCase; it is off until a caller sets it.
''' </summary>
Public Module modxRequestEMR0011VBn40

	Public mvarSTValidations As Boolean

End Module
