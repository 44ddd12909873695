Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>Search criteria holder; the page only constructs it.</summary>
    Public Class Criteria
    End Class
End Namespace
