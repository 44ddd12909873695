Namespace Cylaza.Sysatro.CAS.Core
    Public Class PharmacyStoreBLL
        ''' <summary>0 when the stock process of the date's month is done for the outlet, else 1.</summary>
        Public Function CheckMonthlyProcessExists(ByVal outlet As Object, ByVal processDate As Date, ByVal processType As String) As Integer
            Dim done As Boolean = Db.Query("SELECT 1 FROM monthly_process WHERE ou_code = @p0 AND mp_month = date_trunc('month', @p1)::date AND mp_type = @p2",
                                           CStr(outlet), processDate, processType).Rows.Count > 0
            Return If(done, 0, 1)
        End Function
    End Class
End Namespace
