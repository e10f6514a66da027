' Stand-in for the outside library dllActualizaBDOpe, whose AutVerOpe compares the version of the
' operations database with the software (True = they cannot work together). The databases here
' are created from the program's own schema (src/Sql), so this stand-in finds them compatible.
Namespace dllActualizaBDOpe
    Public Class claActBDOpe
        Public Function AutVerOpe(ByVal strCnnCnt As String, ByVal strCnnOpe As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
