Imports System.Web
Imports Cylaza.Sysatro.CAS.Core

Partial Class Indent_DeptWiseIssue
    ''' <summary>The items of the signed-in outlet that match the typed text, for the entry row's item boxes:
    ''' code, name, batch required (MCC_BATCHRQD) and CSSD ("0" for an item that is not CSSD).</summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function GetItemList(ByVal prefix As String) As List(Of String())
        Dim _GenFun As New GenFunction
        _GenFun.CheckSession()
        Dim dt As DataTable = New IndentBLL().GetItemList(prefix, HttpContext.Current.Session("IndentOutletCode"))
        Return dt.AsEnumerable().Select(Function(row) New String() {row("it_code"), row("itc_desc"), row("mcc_batchrqd"), row("it_cssd").ToString}).ToList()
    End Function
End Class
