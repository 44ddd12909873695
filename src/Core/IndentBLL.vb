Imports System.Web
Imports Npgsql
Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Indent business layer: the store's issues to department outlets. The issuing outlet, clinic and user are the signed-in session's.</summary>
    Public Class IndentBLL
        ''' <summary>
        ''' Reads the current request's session on every use, so these methods work only inside a
        ''' request that has session state. They rely on the keys IndentOutletCode, HoCode and
        ''' UserName.
        ''' </summary>
        Private Shared ReadOnly Property Session As SessionState.HttpSessionState
            Get
                Return HttpContext.Current.Session
            End Get
        End Property

        Public Function GetHospitalSettings() As IndentHospitalSettingsDto
            ' Uses the first row of hospital_settings; an empty table makes Rows(0) throw. The
            ' Object column values are converted on assignment to the Integer and Boolean
            ' properties.
            Dim row As DataRow = Db.Query("SELECT hs_decimal, hs_inventory_decimal, hs_central_hospital FROM hospital_settings").Rows(0)
            Return New IndentHospitalSettingsDto With {.HospitalDecimal = row("hs_decimal"), .HospitalInventoryDecimal = row("hs_inventory_decimal"), .CentralHospital = row("hs_central_hospital")}
        End Function

        ''' <summary>All clinics; the page passes empty strings.</summary>
        Public Function GetMultiHospitalList(ByVal mhCode As String, ByVal mhcDesc As String, ByVal status As String) As DataTable
            ' The three filter arguments are ignored, and every clinic comes back ordered by name.
            Return Db.Query("SELECT mh_code, mhc_desc FROM clinic ORDER BY mhc_desc")
        End Function

        Public Function GetClinic(ByVal hoCode As Object) As DataTable
            Return Db.Query("SELECT mh_code, mhc_desc FROM clinic WHERE mh_code = @p0", CStr(hoCode))
        End Function

        ''' <summary>The outlets of a clinic that a store issues to (all but stores).</summary>
        Public Function GetDeptIssueOutletList(ByVal clinic As String) As DataTable
            ' Outlets of type 'S' are left out, so the destination list never offers a store. The
            ' order is by description, which is the order the page's dropdown shows.
            Return Db.Query("SELECT ou_code, ouc_desc, ouc_type FROM outlet WHERE mh_code = @p0 AND ouc_type <> 'S' ORDER BY ouc_desc", clinic)
        End Function

        Public Function GetOutlets(ByVal outlet As String) As DataTable
            ' Returns at most one row. An unknown code gives an empty table, and callers that read
            ' Rows(0) then throw.
            Return Db.Query("SELECT ou_code, ouc_desc, ouc_type, mh_code FROM outlet WHERE ou_code = @p0", outlet)
        End Function

        ''' <summary>An item's batches in an outlet, earliest expiry first, zero-stock ones included; the page passes empty strings for the last three.</summary>
        Public Function GetBatchList(ByVal itemCode As String, ByVal outlet As Object, ByVal batchNo As String, ByVal docType As String, ByVal docNo As String) As DataTable
            ' row_number and the final ORDER BY use the same key, expiry then batch number, so
            ' lblslno 1 is the earliest-expiring batch. The qualified s.itd_expdate sorts on the
            ' real date, not on the DD/MM/YYYY text alias. The arguments batchNo, docType and
            ' docNo are not used.
            Return Db.Query("SELECT row_number() OVER (ORDER BY s.itd_expdate, s.itc_batchno) AS lblslno, s.itc_batchno AS batch, " &
                            "to_char(s.itd_expdate, 'DD/MM/YYYY') AS itd_expdate, s.itn_mrp, s.itc_doctype, s.itc_docno, s.itc_slno, s.itn_qty, s.itn_loose, " &
                            "i.it_code, i.itc_desc, i.mc_code, c.mcc_desc, c.mcc_batchrqd, i.itc_breakable, i.itn_breakqty, i.itn_strip, i.itn_pack, i.itc_mrptype, i.tx_code " &
                            "FROM item_stock s JOIN item i ON i.it_code = s.it_code JOIN item_category c ON c.mc_code = i.mc_code " &
                            "WHERE s.it_code = @p0 AND s.ou_code = @p1 ORDER BY s.itd_expdate, s.itc_batchno", itemCode, CStr(outlet))
        End Function

        ''' <summary>The items with batches in the outlet whose code or name holds the text.</summary>
        Public Function GetItemList(ByVal text As String, ByVal outlet As Object) As DataTable
            ' An item qualifies if it has any item_stock row in the outlet, even one with zero
            ' stock. @p1 is matched case-insensitively anywhere in the code or the name; for
            ' example "para" finds "Paracetamol 500mg Tab". Nothing becomes "", which matches
            ' every stocked item. At most 20 items are returned, by name.
            Return Db.Query("SELECT i.it_code, i.itc_desc, c.mcc_batchrqd, i.it_cssd FROM item i JOIN item_category c ON c.mc_code = i.mc_code " &
                            "WHERE EXISTS (SELECT 1 FROM item_stock s WHERE s.it_code = i.it_code AND s.ou_code = @p0) " &
                            "AND (i.it_code ILIKE '%' || @p1 || '%' OR i.itc_desc ILIKE '%' || @p1 || '%') ORDER BY i.itc_desc LIMIT 20", CStr(outlet), If(text, ""))
        End Function

        Public Function GetDeptIssueHistory(ByVal fromDate As Date, ByVal toDate As Date, ByVal docNo As String, ByVal clinic As String, ByVal outlet As String) As DataTable
            ' Lists only issues from the session's outlet. Both timestamps are cast to date, so
            ' the end day is included whatever the time of issue. An empty docNo, clinic or outlet
            ' switches that filter off. Serial numbers are counted newest first, matching the row
            ' order.
            Return Db.Query("SELECT row_number() OVER (ORDER BY d.imc_slno DESC) AS slno, d.im_no, to_char(d.imd_date, 'DD/MM/YYYY') AS imd_date, d.imc_recv, " &
                            "c.mhc_desc, o.ouc_desc, d.imc_user AS usc_name, d.imc_cancel AS cancel, d.imc_slno " &
                            "FROM dept_issue d JOIN clinic c ON c.mh_code = d.imc_destmhcode JOIN outlet o ON o.ou_code = d.imc_oucode " &
                            "WHERE d.imc_from_oucode = @p0 AND d.imd_date::date BETWEEN @p1::date AND @p2::date AND (@p3 = '' OR d.im_no = @p3) " &
                            "AND (@p4 = '' OR d.imc_destmhcode = @p4) AND (@p5 = '' OR d.imc_oucode = @p5) ORDER BY d.imc_slno DESC",
                            CStr(Session("IndentOutletCode")), fromDate, toDate, docNo, clinic, outlet)
        End Function

        ''' <summary>An issue's lines with its header values, in the columns of the page's item template.</summary>
        Public Function GetDeptWiseIssueItemDetails(ByVal imcSlno As String) As DataTable
            ' Several columns repeat under different aliases to fill the page's item template, and
            ' the header values repeat on every line. qoh and qohloose are the batch's current
            ' stock in the issuing outlet, not the stock at issue time, and are NULL when the
            ' batch row is gone. itemqty is '' and issitem is '' when there is no request or no
            ' alternative item. The serial is compared as text, so a non-numeric value returns an
            ' empty table instead of an error.
            Return Db.Query("SELECT l.imd_lineno AS slno, l.imd_lineno AS itemslno, l.imd_lineno AS dbserialno, l.it_code AS medcode, i.itc_desc AS item, " &
                            "l.itc_batchno AS batch, s.itn_qty AS qoh, s.itn_loose AS qohloose, l.itn_mrp AS rate, l.imd_qty AS issueqty, l.imd_loose AS looseqty, " &
                            "l.itc_breakable AS breakable, l.itn_breakqty AS breakqty, l.itn_strip AS itnstrip, l.itn_pack AS itnpack, l.itc_doctype AS doctype, " &
                            "l.itc_docno AS docno, l.itc_slno AS itcslno, l.itc_mrptype AS mrptype, l.itn_mrp AS itnmrp, l.mc_code AS mccode, l.tx_code AS txcode, " &
                            "l.it_code AS itemcode, i.it_cssd AS cssd, l.imd_amount AS itamount, c.mcc_batchrqd, COALESCE(r.rq_qty::text, '') AS itemqty, " &
                            "COALESCE(a.itc_desc, '') AS issitem, l.alt_itcode AS issitcode, d.src_slno, to_char(d.imd_date, 'DD/MM/YYYY') AS imddate, " &
                            "d.imc_amount AS itnamount, d.imc_oucode, d.imc_destmhcode, d.imc_recv " &
                            "FROM dept_issue_item l JOIN dept_issue d ON d.imc_slno = l.imc_slno JOIN item i ON i.it_code = l.it_code " &
                            "JOIN item_category c ON c.mc_code = i.mc_code LEFT JOIN item a ON a.it_code = l.alt_itcode " &
                            "LEFT JOIN item_stock s ON s.ou_code = d.imc_from_oucode AND s.itc_doctype = l.itc_doctype AND s.itc_docno = l.itc_docno AND s.itc_slno = l.itc_slno " &
                            "LEFT JOIN dept_request_item r ON r.src_slno = d.src_slno AND r.it_code = l.it_code " &
                            "WHERE l.imc_slno::text = @p0 ORDER BY l.imd_lineno", imcSlno)
        End Function

        Public Function CheckforCancelDeptIssue(ByVal imcSlno As String) As Boolean
            ' True only when the issue exists and is cancelled; an unknown serial gives False.
            Return Db.Query("SELECT 1 FROM dept_issue WHERE imc_slno::text = @p0 AND imc_cancel = 'Y'", imcSlno).Rows.Count > 0
        End Function

        ''' <summary>Cancels an issue and puts its stock back: True when cancelled now, False when it failed, "CANCELLED" or "ISSUED" (taken in by the receiving outlet) when it may not be.</summary>
        Public Function CancelDeptIssue(ByVal imcSlno As String) As Object
            ' When the method returns before Commit, disposing the transaction rolls it back, so
            ' the checks that return early leave nothing changed.
            Using con As NpgsqlConnection = Db.Open(), tx As NpgsqlTransaction = con.BeginTransaction()
                Try
                    ' FOR UPDATE locks the header row until commit. A concurrent cancel or receive
                    ' then waits, and the checks below see a state that cannot change under them.
                    Dim issue As DataTable = Db.Query(con, tx, "SELECT imc_slno, imc_from_oucode, imc_cancel, imc_received FROM dept_issue WHERE imc_slno::text = @p0 FOR UPDATE", imcSlno)
                    If issue.Rows.Count = 0 Then Return False
                    ' The result can be a Boolean or a String, so callers must tell the cases
                    ' apart by value. An issue that is both cancelled and received reports
                    ' "CANCELLED", because that check comes first.
                    If issue.Rows(0)("imc_cancel") = "Y" Then Return "CANCELLED"
                    If issue.Rows(0)("imc_received") = "Y" Then Return "ISSUED"
                    ' Reverses the stock change made at save. Lines are grouped per batch so that
                    ' a batch issued on several lines is updated once with the sum. Example with
                    ' 10 loose units per whole: 5 whole and 3 loose in stock, 8 loose issued. The
                    ' save opened 1, leaving 4 whole and 5 loose. Here qty = 4+0+1 = 5 and loose =
                    ' 5+(8−1·10) = 3, which is the original stock.
                    Db.Command(con, tx, "UPDATE item_stock s SET itn_qty = s.itn_qty + l.qty, itn_loose = s.itn_loose + l.loose " &
                               "FROM (SELECT itc_doctype, itc_docno, itc_slno, SUM(imd_qty + imd_opened) AS qty, SUM(imd_loose - imd_opened * itn_breakqty) AS loose " &
                               "FROM dept_issue_item WHERE imc_slno = @p0 GROUP BY itc_doctype, itc_docno, itc_slno) l " &
                               "WHERE s.ou_code = @p1 AND s.itc_doctype = l.itc_doctype AND s.itc_docno = l.itc_docno AND s.itc_slno = l.itc_slno",
                               issue.Rows(0)("imc_slno"), issue.Rows(0)("imc_from_oucode")).ExecuteNonQuery()
                    Db.Command(con, tx, "UPDATE dept_issue SET imc_cancel = 'Y' WHERE imc_slno = @p0", issue.Rows(0)("imc_slno")).ExecuteNonQuery()
                    tx.Commit()
                    Return True
                Catch ex As Exception
                    ' Any failure is logged with an empty user and empty remarks. Returning False
                    ' rolls the transaction back, so stock and the cancel flag stay as they were.
                    Call New GenFunction().AddToLogFile("Method : CancelDeptIssue , Exception: " & ex.Message, ex, "", "")
                    Return False
                End Try
            End Using
        End Function

        ''' <summary>Stores the issue and its lines in one transaction and takes the stock out of each batch, opening whole units where the loose stock is short; returns the issue's serial, or "" when it cannot save.</summary>
        Public Function SaveDeptWiseIssue(ByVal dto As DeptWiseIssueDto, ByVal receivedBy As String, ByVal total As Double, ByVal toOutlet As String, ByVal toClinic As String, ByVal srcSlno As String) As String
            ' The issuing outlet comes from the session, never from the posted lines, so the stock
            ' taken is always the signed-in outlet's.
            Dim fromOutlet As String = CStr(Session("IndentOutletCode"))
            Using con As NpgsqlConnection = Db.Open(), tx As NpgsqlTransaction = con.BeginTransaction()
                Try
                    ' The page doubles quotes for SQL text; parameters take the plain value.
                    Dim imcSlno As Integer = Db.Command(con, tx, "INSERT INTO dept_issue (imc_from_oucode, imc_from_mhcode, imc_oucode, imc_destmhcode, imc_recv, imc_user, imc_amount, src_slno) " &
                                                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, NULLIF(@p7, '')::int) RETURNING imc_slno",
                                                        fromOutlet, CStr(Session("HoCode")), toOutlet, toClinic, receivedBy.Replace("''", "'"), CStr(Session("UserName")), total, srcSlno).ExecuteScalar()
                    ' Lines are numbered 1, 2, … in list order. GetDeptWiseIssueItemDetails later
                    ' orders by this number.
                    Dim lineNo As Integer = 0
                    For Each line As DeptWiseIssueItemList In dto.DeptWiseIssue
                        lineNo += 1
                        ' Locks the batch row, so two saves drawing on the same batch cannot both
                        ' compute from the old counts.
                        Dim stock As DataTable = Db.Query(con, tx, "SELECT itn_qty, itn_loose FROM item_stock WHERE ou_code = @p0 AND itc_doctype = @p1 AND itc_docno = @p2 AND itc_slno = @p3 FOR UPDATE",
                                                          fromOutlet, line.Doctype, line.Docno, line.ItcSlno)
                        ' A missing batch abandons the whole save. Returning before Commit rolls
                        ' back the header, the earlier lines and their stock changes.
                        If stock.Rows.Count = 0 Then Return ""
                        Dim qty As Decimal = stock.Rows(0)("itn_qty"), loose As Decimal = stock.Rows(0)("itn_loose"), opened As Decimal = 0
                        ' Opens only enough whole units to cover the loose shortfall. With 10 per
                        ' whole and 3 loose: asking for 8 gives ceil(5/10) = 1, and asking for 25
                        ' gives ceil(22/10) = 3. When BreakQty is 0, nothing is opened, so a
                        ' shortfall makes loose go negative below.
                        If line.LooseQty > loose AndAlso line.BreakQty > 0 Then opened = Math.Ceiling((line.LooseQty - loose) / line.BreakQty)
                        qty = qty - line.PhyQty - opened
                        ' Continuing the example with 5 whole on hand, 2 whole asked for, 8 loose
                        ' and 1 opened: qty = 5−2−1 = 2 and loose = 3+10−8 = 5.
                        loose = loose + opened * line.BreakQty - line.LooseQty
                        ' Either count going below zero means the batch cannot cover the line, and
                        ' the whole save is rejected and rolled back.
                        If qty < 0 OrElse loose < 0 Then Return ""
                        Db.Command(con, tx, "UPDATE item_stock SET itn_qty = @p4, itn_loose = @p5 WHERE ou_code = @p0 AND itc_doctype = @p1 AND itc_docno = @p2 AND itc_slno = @p3",
                                   fromOutlet, line.Doctype, line.Docno, line.ItcSlno, qty, loose).ExecuteNonQuery()
                        ' imd_opened is stored so that CancelDeptIssue can reverse the opening
                        ' exactly. A Nothing Breakable is stored as 'N', and a Nothing batch
                        ' number as "".
                        Db.Command(con, tx, "INSERT INTO dept_issue_item (imc_slno, imd_lineno, it_code, alt_itcode, itc_doctype, itc_docno, itc_slno, itc_batchno, imd_qty, imd_loose, imd_opened, " &
                                   "itn_mrp, itn_strip, itn_pack, itc_mrptype, itc_breakable, itn_breakqty, mc_code, tx_code, imd_amount) " &
                                   "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, COALESCE(@p15, 'N'), @p16, @p17, @p18, @p19)",
                                   imcSlno, lineNo, line.Itcode, line.AltItcode, line.Doctype, line.Docno, line.ItcSlno, If(line.ItcBatchNo, ""), line.PhyQty, line.LooseQty, opened,
                                   line.ItnMrp, line.ItnStrip, line.ItnPack, line.MrpType, line.Breakable, line.BreakQty, line.McCode, line.TxCode, line.ItAmount).ExecuteNonQuery()
                    Next
                    ' Marks the request as issued, so GetDepartmentRequestedItemList, which
                    ' returns only 'P' requests, no longer offers it. With an empty srcSlno no
                    ' request row matches.
                    Db.Command(con, tx, "UPDATE dept_request SET rq_status = 'I' WHERE src_slno::text = @p0", srcSlno).ExecuteNonQuery()
                    tx.Commit()
                    ' Returns the serial as text; any exception above is logged and gives "" after
                    ' rollback.
                    Return imcSlno.ToString
                Catch ex As Exception
                    Call New GenFunction().AddToLogFile("Method : SaveDeptWiseIssue , Exception: " & ex.Message, ex, "", "")
                    Return ""
                End Try
            End Using
        End Function

        ''' <summary>A pending department request's lines in the columns of the page's item template; ItemQty is the requested quantity, OU_CODE the requesting outlet.</summary>
        Public Function GetDepartmentRequestedItemList(ByVal srcSlno As String) As DataTable
            ' Returns nothing once the request's status leaves 'P'. Batch, stock, rate and amount
            ' columns are blank for the page to fill once a batch is picked. ou_code is the
            ' requesting outlet, which the page uses as the destination.
            Return Db.Query("SELECT r.rq_lineno AS slno, r.rq_lineno AS itemslno, '' AS dbserialno, r.it_code AS medcode, i.itc_desc AS item, '' AS batch, '' AS qoh, " &
                            "'' AS qohloose, '' AS rate, '' AS issueqty, '' AS looseqty, i.itc_breakable AS breakable, i.itn_breakqty AS breakqty, i.itn_strip AS itnstrip, " &
                            "i.itn_pack AS itnpack, '' AS doctype, '' AS docno, '' AS itcslno, i.itc_mrptype AS mrptype, '' AS itnmrp, i.mc_code AS mccode, i.tx_code AS txcode, " &
                            "r.it_code AS itemcode, i.it_cssd AS cssd, '' AS itamount, c.mcc_batchrqd, r.rq_qty AS itemqty, '' AS issitem, q.rq_oucode AS ou_code " &
                            "FROM dept_request q JOIN dept_request_item r ON r.src_slno = q.src_slno JOIN item i ON i.it_code = r.it_code JOIN item_category c ON c.mc_code = i.mc_code " &
                            "WHERE q.src_slno::text = @p0 AND q.rq_status = 'P' ORDER BY r.rq_lineno", srcSlno)
        End Function
    End Class
End Namespace
