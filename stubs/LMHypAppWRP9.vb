' Stand-in for the host SDK's licence (LMHypAppWRP9.CLMLicence and CLMLicenceClass). It always
' refuses: no licence is valid here and there is no serial number.
Namespace LMHypAppWRP9
    Public Class CLMLicence
        Public Function IsValid(ByVal flags As Integer) As Boolean
            Return False
        End Function

        Public Function GetSerialNumber() As String
            Return ""
        End Function
    End Class

    Public Class CLMLicenceClass
        Inherits CLMLicence
    End Class
End Namespace
