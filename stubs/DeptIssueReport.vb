' Report renderer stand-in: the hospital system's report renderer is not rebuilt. This handler, mapped at
' /Indent/DeptIssueReport.aspx, answers a plain page of the department issue whose serial it is given
' (?serial=N; with type=D the delivery challan, without rates and amounts) that prints itself when loaded.
Imports System.Web
Imports System.Web.SessionState
Imports Cylaza.Sysatro.CAS.Core

Public Class DeptIssueReport
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Call New GenFunction().CheckSession()
        Dim challan As Boolean = context.Request.QueryString("type") = "D"
        Dim title As String = If(challan, "Delivery Challan", "Department Issue")
        Dim bll As New IndentBLL
        Dim lines As DataTable = bll.GetDeptWiseIssueItemDetails(context.Request.QueryString("serial"))
        Dim html As New Text.StringBuilder
        html.AppendFormat("<html><head><title>{0}</title></head><body onload='window.print();'><h3>{0}</h3>", title)
        If lines.Rows.Count > 0 Then
            Dim settings = bll.GetHospitalSettings
            Dim head As DataRow = lines.Rows(0)
            html.AppendFormat("<p>Date: {0}<br />To Outlet: {1}<br />Received By: {2}</p><table border='1' cellspacing='0' cellpadding='4'><tr><th>#</th><th>Item</th><th>Batch</th><th>Issue Qty</th><th>Loose Qty</th>",
                              head("imddate"), HttpUtility.HtmlEncode(bll.GetOutlets(head("imc_oucode")).Rows(0)("ouc_desc")), HttpUtility.HtmlEncode(head("imc_recv").ToString))
            If Not challan Then html.Append("<th>Rate</th><th>Amount</th>")
            html.Append("</tr>")
            For Each line As DataRow In lines.Rows
                ' Against a request, an alternative item may have been issued in place of the one asked for.
                Dim item As Object = If(line("issitem").ToString <> "", line("issitem"), line("item"))
                html.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td><td>{4}</td>", line("slno"), HttpUtility.HtmlEncode(item), HttpUtility.HtmlEncode(line("batch")), line("issueqty"), line("looseqty"))
                If Not challan Then html.AppendFormat("<td>{0}</td><td>{1}</td>", FormatNumber(line("rate"), settings.HospitalInventoryDecimal), FormatNumber(line("itamount"), settings.HospitalDecimal))
                html.Append("</tr>")
            Next
            If Not challan Then html.AppendFormat("<tr><th colspan='6'>Total Amount</th><th>{0}</th></tr>", FormatNumber(head("itnamount"), settings.HospitalDecimal))
            html.Append("</table>")
        End If
        html.Append("</body></html>")
        context.Response.Write(html.ToString)
    End Sub
End Class
