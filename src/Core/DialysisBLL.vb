Namespace Cylaza.Sysatro.CAS.Core
    Public Class DialysisBLL
        ''' <summary>The dialysis outlet's row (OUC_DESC); the page passes "" as the second argument.</summary>
        Public Function GetOutlets(ByVal outlet As String, ByVal outletType As String) As DataTable
            Return New IndentBLL().GetOutlets(outlet)
        End Function
    End Class
End Namespace
