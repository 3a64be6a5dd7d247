' Stand-in for one member of Mono's Visual Basic run-time library, compiled into the program only
' when it isn't built on Windows: Mono's IsNumeric("") answers True, and CType("", Integer) then
' throws where the program reads a setting that isn't saved yet. Every other value is handed on.
Public Module IsNumericFix
    Public Function IsNumeric(ByVal Expression As Object) As Boolean
        If TypeOf Expression Is String AndAlso CStr(Expression).Trim() = "" Then Return False
        Return Microsoft.VisualBasic.Information.IsNumeric(Expression)
    End Function
End Module
