' Stands in for the members of System.Runtime.InteropServices.Marshal that the program calls. There is
' no COM here: the COM servers (Excel) are .NET stand-ins, which the real ReleaseComObject refuses, so
' releasing one counts nothing. Compiled into each part that calls Marshal (App, TalmeLin).
Namespace Global.System.Runtime.InteropServices
    Friend Module Marshal
        Private ReadOnly Real As Type = GetType(Object).Assembly.GetType("System.Runtime.InteropServices.Marshal")

        Public Function IsComObject(ByVal o As Object) As Boolean
            Return o IsNot Nothing AndAlso o.GetType().IsCOMObject
        End Function

        Public Function ReleaseComObject(ByVal o As Object) As Integer
            If Not IsComObject(o) Then Return 0
            Return CInt(Real.GetMethod("ReleaseComObject").Invoke(Nothing, New Object() {o}))
        End Function

        ' Mono has no exception code to give and throws; 0 then stands for "no code".
        Public Function GetExceptionCode() As Integer
            Try
                Return CInt(Real.GetMethod("GetExceptionCode").Invoke(Nothing, Nothing))
            Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is PlatformNotSupportedException
                Return 0
            End Try
        End Function
    End Module
End Namespace
