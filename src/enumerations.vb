''' <summary>
''' Declares five integer enums whose members take values counting up from zero in declared order,
''' as each trailing comment records.
''' </summary>
Public Enum xmlDebugApp As Integer
    Notepad                     '0
    InternetExplorer            '1
    CustomDebugApp              '2
    XMLSpy                      '3
End Enum

Public Enum ValidateQuickMethod As Integer
    DOM         '0
    SAX         '1
End Enum

Public Enum xmlOutputFormat As Integer
    ComplexXMLGlobal    '0
    ComplexXMLLocal     '1
    SimpleXML           '2
End Enum

''' <summary>
''' Yes is 0 and No is 1, so a zero value here means Yes, the reverse of Boolean's False as zero.
''' </summary>
Public Enum Empty As Integer
    Yes     '0
    No      '1
End Enum

Public Enum xmlEncodingFormat As Integer
    ePreserve   '0
    eNone       '1
    eUtf8       '2
    eUtf16      '3
End Enum
