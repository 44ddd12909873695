Namespace Cylaza.Sysatro.CAS.Domain
    Public Class IndentHospitalSettingsDto
        ''' <summary>Decimal places for amounts.</summary>
        Public Property HospitalDecimal As Integer
        ''' <summary>Decimal places for rates.</summary>
        Public Property HospitalInventoryDecimal As Integer
        Public Property CentralHospital As Boolean
    End Class
End Namespace
