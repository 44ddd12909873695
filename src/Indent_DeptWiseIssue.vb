Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core


Partial Class Indent_DeptWiseIssue
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared scratch table. LoadRepeater adds the item-grid columns to it, and later methods
    ''' overwrite it with clinic, outlet, history or detail tables, so it holds no lasting state
    ''' between methods.
    ''' </summary>
    Dim _dt As New DataTable
    Dim _genfun As New GenFunction
    ''' <summary>
    ''' Raw search-range texts. FillDeptIssueHistory converts them into Fdate and Tdate with the
    ''' dd/MM/yyyy pattern.
    ''' </summary>
    Dim strFdate As String
    Dim StrTdate As String
    ''' <summary>
    ''' If the matching text box is empty, the date stays at the DateTime default and is passed to
    ''' the history query that way.
    ''' </summary>
    Dim Fdate As DateTime
    Dim Tdate As DateTime
    Dim _Criteria As New Criteria
    ''' <summary>
    ''' Number of decimals for amounts passed to FormatNumber. It is filled only on postbacks in
    ''' Page_Load, so on the first request it is still zero.
    ''' </summary>
    Dim decimalCount As Decimal
    ''' <summary>
    ''' Number of decimals used when formatting rates. It is loaded together with decimalCount on
    ''' postbacks.
    ''' </summary>
    Dim InventoryCount As Decimal
    Dim _HospitalDto As New IndentHospitalSettingsDto
    Dim _IndentBLL As New IndentBLL

    ''' <summary>
    ''' Page fields live only for one request, so every postback reloads the decimal settings here.
    ''' Load runs before control event handlers, so those handlers see the loaded values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genfun.CheckSession()
        If IsPostBack = False Then
            _LoadData()
            ' A srcslno query value opens the page for an existing request. Its requested items
            ' are bound straight into the issue grid, and the outlet is fixed from the first row.
            If Request("srcslno") <> "" Then
                hdnSrcSlno.Value = Request("srcslno")
                Dim dtDeptReq As New DataTable
                dtDeptReq = _IndentBLL.GetDepartmentRequestedItemList(Request("srcslno"))
                If dtDeptReq.Rows.Count > 0 Then
                    RptrDeptIssueTable.DataSource = dtDeptReq
                    RptrDeptIssueTable.DataBind()
                    ' Clinic and outlet are locked so the issue stays tied to the outlet that made
                    ' the request.
                    ddlOutlet.SelectedValue = dtDeptReq.Rows(0)("OU_CODE")
                    ddlOutlet.Enabled = False
                    ddlClinic.Enabled = False
                End If
            End If
        Else
            ' On every postback the client date pickers are re-initialised and the hospital
            ' decimal settings are read again.
            _genfun.RunScript(Me, "DateShow();", False)
            _HospitalDto = _IndentBLL.GetHospitalSettings
            decimalCount = _HospitalDto.HospitalDecimal
            InventoryCount = _HospitalDto.HospitalInventoryDecimal
        End If
    End Sub
    ''' <summary>
    ''' Resets the page to a blank new-issue state. It is used on first load, by Back and by Reset.
    ''' Any exception is logged and swallowed, so a failing lookup leaves the page partly filled
    ''' instead of erroring.
    ''' </summary>
    Sub _LoadData()
        Try
            btnSave.Visible = True
            BtnCancel.Visible = False
            btnPrint.Visible = False
            btnDelivery.Visible = False
            txt_ReceivedBy.Value = ""
            ' Default history range is the last five days including today. For example, if today
            ' is the 10th the range is the 6th to the 10th.
            txtFDate.Value = _genfun.GetDateString(Date.Today.Date.AddDays(-4), "dd/MM/yyyy")
            txtTDate.Value = _genfun.GetDateString(Date.Today.Date, "dd/MM/yyyy")
            txt_ReceivedBy.Disabled = False
            txt_ReceivedBy.Value = ""

            ' LoadRepeater adds columns to _dt, so it must run while _dt is still the fresh empty
            ' table, before LoadPageInitData and FillOutlet assign other tables to _dt.
            LoadRepeater()
            ClientSideJavaScriptExecute()

            ' LoadPageInitData sets Session IndentOutletCode. BindBatch, SplitItemToDiffBatch and
            ' BtnCancel later read stock for that outlet.
            LoadPageInitData()
            ' An empty argument makes FillOutlet rebuild the clinic list and preselect the session
            ' hospital before loading its outlets.
            FillOutlet("")
            FillClinicSearch()
            ' The search outlet list depends on the search clinic just selected by
            ' FillClinicSearch, so the order of these two calls matters.
            FillOutletSearch(ddlSearchClinic.SelectedValue.Trim)
            FillDeptIssueHistory()
            div_amount.InnerHtml = ""
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' With a non-empty serial number it stores the number, shows the print and delivery buttons,
    ''' and registers a confirm prompt. With an empty serial it registers an empty script.
    ''' </summary>
    Private Sub ShowPopUp(ByVal nSerialNo As String)
        Dim _Script As String = ""
        If nSerialNo.Length > 0 Then
            hdnSerial.Value = nSerialNo
            btnPrint.Visible = True
            btnDelivery.Visible = True
            ' btnPrint is rendered but hidden with CSS so the confirm script can still trigger its
            ' click. Setting Visible to False would not render it at all, leaving nothing for the
            ' script to click.
            btnPrint.Style.Add("display", "none")
            _Script = "var cnfm=confirm('Do you want to print ?'); " & _
                      "   if (cnfm) { " & _
                      "$('#btnPrint').trigger('click'); " & _
                      "} "
        End If
        ' The fixed key ShowAlert means only one such startup script is registered per request.
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "ShowAlert", _Script, True)
    End Sub
    ''' <summary>
    ''' Reads the search panel (date range, document number, clinic, outlet) and rebinds the history
    ''' repeater. An empty result binds an empty table so old rows are cleared.
    ''' </summary>
    Public Sub FillDeptIssueHistory()

        Try
            strFdate = txtFDate.Value.Trim
            StrTdate = txtTDate.Value.Trim
            If strFdate <> "" Then
                _genfun.ConvertToDate(strFdate, Fdate, "dd/MM/yyyy")
            End If
            If StrTdate <> "" Then
                _genfun.ConvertToDate(StrTdate, Tdate, "dd/MM/yyyy")
            End If

            Dim _DocNo As String
            ' Document numbers are left-padded with zeros to six characters and written back to
            ' the box. For example, 42 becomes 000042; longer values are left unchanged.
            If txtDocId.Value <> "" Then
                _DocNo = txtDocId.Value.PadLeft(6, "0")
                txtDocId.Value = _DocNo
            End If
            'Fill Clinic
            Dim strFrmClinic As String = ddlSearchClinic.SelectedValue
            Dim strFrmOutlet As String = ddlSearchOutlet.SelectedValue

            ' --Select-- is the placeholder inserted at index 0 of the dropdown. It is turned into
            ' an empty string, which is passed to the query as the clinic filter.
            If strFrmClinic = "--Select--" Then
                strFrmClinic = ""
            Else
                strFrmClinic = ddlSearchClinic.SelectedValue
            End If

            If strFrmOutlet = "--Select--" Then
                strFrmOutlet = ""
            Else
                strFrmOutlet = ddlSearchOutlet.SelectedValue
            End If

            Dim objBLL As New IndentBLL

            ' A new IndentBLL instance is used here rather than the page field; both come from the
            ' same class.
            _dt = objBLL.GetDeptIssueHistory(Fdate, Tdate, txtDocId.Value, strFrmClinic, strFrmOutlet)

            ' An empty DataTable is bound when nothing matches so the previous search results do
            ' not remain on screen.
            If _dt.Rows.Count > 0 Then
                RptrStoreReqHistory.DataSource = _dt
                RptrStoreReqHistory.DataBind()
            Else
                RptrStoreReqHistory.DataSource = New DataTable
                RptrStoreReqHistory.DataBind()
            End If

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    Public Sub ClientSideJavaScriptExecute()
    End Sub

    ''' <summary>
    ''' Fills the header labels (date, clinic, issuer, source outlet) and, based on the Module query
    ''' value, copies outlet details into the Indent* session keys used by the rest of the page.
    ''' </summary>
    Public Sub LoadPageInitData() 'Date, Outlet,Medical center, user..
        Try
            div_date.InnerText = _genfun.GetDateString(Date.Now, "dd/MM/yyyy")

            'Fill Medical Center 
            _dt = _IndentBLL.GetClinic(Session("HoCode"))
            ' Reads only the first row, so GetClinic must return at least one row. Otherwise the
            ' indexer throws and the Catch below logs it.
            div_Clinic.InnerText = IIf(IsDBNull(_dt.Rows(0)("Mhc_Desc")), "", _dt.Rows(0)("Mhc_Desc"))

            ' The session user name is shown in proper case. For example, "JOHN SMITH" becomes
            ' "John Smith".
            div_Issuedby.InnerText = StrConv(Session("UserName"), VbStrConv.ProperCase)

            ' Module PB maps the PH* session values into the indent outlet keys.
            If Len(Request("Module")) > 0 Then
                If Request("Module") = "PB" Then
                    Session("IndentOutletCode") = Session("PHCode")
                    Session("HoName") = Session("HoCode")
                    Session("IndentOutletName") = Session("PHOUTLET")
                    div_FromOutlet.InnerText = Session("IndentOutletName")
                End If
            End If

            ' Module CD uses Session OutletCode and looks up the outlet description through
            ' DialysisBLL. If no row comes back, IndentOutletName keeps whatever it held before.
            If Len(Request("Module")) > 0 Then
                If Request("Module") = "CD" Then
                    Session("IndentOutletCode") = Session("OutletCode")
                    Session("HoName") = Session("HoCode")
                    If Len(Trim(Session("OutletCode"))) > 0 Then
                        Dim Outlets As New DataTable
                        Dim _DialysisBLL As New DialysisBLL
                        Outlets = _DialysisBLL.GetOutlets(Trim(Session("OutletCode")), "")
                        If Outlets.Rows.Count > 0 Then
                            Session("IndentOutletName") = Trim(Outlets.Rows(0)("OUC_DESC"))
                        End If
                    End If
                End If
            End If

            ' Runs for every module value, so with no Module parameter the label shows whatever
            ' outlet name the session already holds.
            div_FromOutlet.InnerText = Session("IndentOutletName")

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Binds an empty table to the issue grid so it renders with no rows but with its footer entry
    ''' line. The columns match the names used by the add, delete and split handlers that rebuild
    ''' this grid.
    ''' </summary>
    Sub LoadRepeater()
        _dt.Columns.Add("slno")
        _dt.Columns.Add("ItemSlno")
        _dt.Columns.Add("DbSerialNo")
        _dt.Columns.Add("item")
        _dt.Columns.Add("batch")
        _dt.Columns.Add("qoh")
        _dt.Columns.Add("rate")
        _dt.Columns.Add("issueqty")
        _dt.Columns.Add("looseqty")
        _dt.Columns.Add("Medcode")
        _dt.Columns.Add("qohloose")
        _dt.Columns.Add("breakable")
        _dt.Columns.Add("breakqty")
        _dt.Columns.Add("itnstrip")
        _dt.Columns.Add("itnpack")
        _dt.Columns.Add("doctype")
        _dt.Columns.Add("docno")
        _dt.Columns.Add("itcslno")
        _dt.Columns.Add("mrptype")
        _dt.Columns.Add("itnmrp")
        _dt.Columns.Add("mccode")
        _dt.Columns.Add("txcode")
        _dt.Columns.Add("itemcode")
        _dt.Columns.Add("cssd")
        _dt.Columns.Add("ItemQty")
        _dt.Columns.Add("Issitem")
        _dt.Columns.Add("Issitcode")

        ' Binding is what creates the repeater's footer item. The handlers find that footer as the
        ' repeater's last control, so the grid must be bound before any of them run.
        RptrDeptIssueTable.DataSource = _dt
        RptrDeptIssueTable.DataBind()
    End Sub
    ''' <summary>
    ''' Page method called from client script. Because it is Shared it cannot touch page controls,
    ''' so it reads the outlet from Session and returns ready-made HTML for the batch picker.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function BindBatch(ByVal itemCode As String) As String
        Dim _htmlTable As String
        Dim _GenFun As New GenFunction
        Dim _IndentBLL As New IndentBLL
        Dim dt As New DataTable
        Try
            _GenFun.CheckSession()
            ' Stock batches are looked up for the item in the outlet held in Session
            ' IndentOutletCode, which LoadPageInitData sets.
            dt = _IndentBLL.GetBatchList(itemCode, HttpContext.Current.Session("IndentOutletCode"), "", "", "")

            ' A Nothing or empty result produces the "Item Details Not Found" message instead of a
            ' table.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                _htmlTable = "    <table width='100%'  border='0' cellspacing='0' cellpadding='4' class='CommonTable' id='tblIpList' >"
                _htmlTable = _htmlTable & "    <thead>"
                _htmlTable = _htmlTable & "      <tr>"
                _htmlTable = _htmlTable & "        <th>Sl#</th>"
                _htmlTable = _htmlTable & "        <th>Batch </th>"
                _htmlTable = _htmlTable & "<th>Expiry Date</th>"
                _htmlTable = _htmlTable & "<th align='right'>Rate</th>"
                _htmlTable = _htmlTable & "<th style ='display:none'>DocNo</th>"
                _htmlTable = _htmlTable & "        <th></th>"
                _htmlTable = _htmlTable & "<th align='right'>Qty.</th>"
                _htmlTable = _htmlTable & "      </tr>"
                _htmlTable = _htmlTable & "     </thead>"
                _htmlTable = _htmlTable & "     <tbody >"

                For i As Integer = 0 To dt.Rows.Count - 1
                    ' Each row calls the client function getItemDetails(this) when clicked. That
                    ' function reads the hidden inputs below, so their ids and order form the
                    ' contract with the page script.
                    _htmlTable = _htmlTable & "<tr title='Click on  the row to select Batch' onclick='getItemDetails(this);' >"
                    _htmlTable = _htmlTable & "<td>" & dt.Rows(i).Item("lblSlNo")
                    _htmlTable = _htmlTable & "</td>"
                    _htmlTable = _htmlTable & "<td>" & dt.Rows(i).Item("batch") & " </td>"
                    _htmlTable = _htmlTable & "<td>" & dt.Rows(i).Item("Itd_Expdate")
                    _htmlTable = _htmlTable & "</td>"
                    _htmlTable = _htmlTable & "<td align='right'>" & dt.Rows(i).Item("itn_mrp")
                    _htmlTable = _htmlTable & "</td>"

                    _htmlTable = _htmlTable & "<td style ='display:none'>" & dt.Rows(i).Item("ITC_DOCNO")
                    _htmlTable = _htmlTable & "</td>"
                    _htmlTable = _htmlTable & "<td>"
                    ' Hidden inputs carry the batch's stock, pack, strip, break and price fields
                    ' into the footer entry line. The same values later travel in the footer's
                    ' hidden fields to AddRow.
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdnslno' value='" & dt.Rows(i).Item("lblSlNo") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_mcCode' value='" & dt.Rows(i).Item("mc_code") & "'/>"
                    ' The two description fields go through HtmlAttributeEncode, so quotes in a
                    ' description do not end the value attribute.
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_mcc_desc' value='" & HttpUtility.HtmlAttributeEncode(dt.Rows(i).Item("mcc_desc").ToString) & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_it_code' value='" & dt.Rows(i).Item("it_code") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itc_Desc' value='" & HttpUtility.HtmlAttributeEncode(dt.Rows(i).Item("itc_desc").ToString) & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_batch' value='" & dt.Rows(i).Item("batch") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_qoh' value='" & dt.Rows(i).Item("Itn_Qty") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itcDoctypeval' value='" & dt.Rows(i).Item("itc_doctype") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itcdocnoval' value='" & dt.Rows(i).Item("itc_docno") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itcSlno' value='" & dt.Rows(i).Item("itc_slno") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_breakable' value='" & dt.Rows(i).Item("ITC_BREAKABLE") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_breakqty' value='" & dt.Rows(i).Item("ITN_BREAKQTY") & "'/>"

                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itnstrip' value='" & dt.Rows(i).Item("Itn_Strip") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itnpack' value='" & dt.Rows(i).Item("Itn_Pack") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_mrptype' value='" & dt.Rows(i).Item("Itc_Mrptype") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itnloose' value='" & dt.Rows(i).Item("Itn_loose") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_itnMrp' value='" & dt.Rows(i).Item("Itn_Mrp") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_mcCode' value='" & dt.Rows(i).Item("mc_code") & "'/>"
                    _htmlTable = _htmlTable & "<input type='hidden' id='hdn_txCode' value='" & dt.Rows(i).Item("tx_Code") & "'/>"
                    _htmlTable = _htmlTable & "</td>"
                    _htmlTable = _htmlTable & "<td align='right'>" & dt.Rows(i).Item("Itn_Qty")
                    _htmlTable = _htmlTable & "</tr>"
                Next
                _htmlTable = _htmlTable & "</table>"
            Else
                ' When no batch rows are found the caller receives only this message div.
                _htmlTable = "<div style='margin-top:10px' class='cssNoContent'>Item Details Not Found.</div>"
            End If
            Return _htmlTable
        Catch ex As Exception
            _GenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' On an exception the error is logged and the client receives Nothing instead of HTML.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The Clinic argument decides whether the clinic dropdown is rebuilt: an empty value rebuilds
    ''' it and selects Session HoCode. The outlet list is always reloaded for whatever clinic is
    ''' then selected.
    ''' </summary>
    Sub FillOutlet(Optional ByVal Clinic As Object = "")
        Try
            ddlOutlet.Items.Clear()
            ' Clinic is declared as Object, so Trim is resolved late and needs a string value. The
            ' clinic dropdown change handler passes a non-empty code, which keeps the user's
            ' clinic choice.
            If Clinic.Trim.Length = 0 Then  'SOLDEREX-151 28/10/16
                If _IndentBLL.GetHospitalSettings.CentralHospital Then
                    Dim dtMultiHospital As New DataTable
                    dtMultiHospital = _IndentBLL.GetMultiHospitalList("", "", "")
                    ddlClinic.DataSource = dtMultiHospital
                    ddlClinic.DataValueField = "MH_CODE"
                    ddlClinic.DataTextField = "MHC_DESC"
                    ddlClinic.DataBind()
                    ' Setting SelectedValue to a code that is not in the list throws; the Catch
                    ' below logs it and the outlet list is left cleared.
                    ddlClinic.SelectedValue = Session("HoCode")
                Else
                    ddlClinic.DataSource = _IndentBLL.GetMultiHospitalList("", "", "")
                    ddlClinic.DataValueField = "MH_CODE"
                    ddlClinic.DataTextField = "MHC_DESC"
                    ddlClinic.DataBind()
                    ddlClinic.SelectedValue = Session("HoCode")
                End If


            End If

            ' Outlets come from the clinic currently selected in ddlClinic, not from the Clinic
            ' argument.
            _dt = _IndentBLL.GetDeptIssueOutletList(ddlClinic.SelectedValue.Trim)
            If _dt.Rows.Count > 0 Then

                ddlOutlet.DataSource = _dt
                ddlOutlet.DataValueField = "OU_CODE"
                ddlOutlet.DataTextField = "OUC_DESC"
                ddlOutlet.DataBind()
                ' Both branches insert --Select-- at index 0. SaveButton_ServerClick treats
                ' SelectedIndex 0 as "no outlet chosen", and ddlOutlet_SelectedIndexChanged
                ' ignores index 0.
                ddlOutlet.Items.Insert(0, "--Select--")
                ddlOutlet.SelectedIndex = 0
                ddlOutlet.Enabled = True
            Else
                ddlOutlet.Items.Insert(0, "--Select--")
                ddlOutlet.SelectedIndex = 0
                ddlOutlet.Enabled = True
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the search clinic dropdown and preselects the session hospital. It also clears the
    ''' search outlet list, which FillOutletSearch must then refill.
    ''' </summary>
    Sub FillClinicSearch()
        Try
            ddlSearchOutlet.Items.Clear()
            If _IndentBLL.GetHospitalSettings.CentralHospital Then
                Dim dtMultiHospital As New DataTable
                dtMultiHospital = _IndentBLL.GetMultiHospitalList("", "", "")
                ddlSearchClinic.DataSource = dtMultiHospital
                ddlSearchClinic.DataValueField = "MH_CODE"
                ddlSearchClinic.DataTextField = "MHC_DESC"
                ddlSearchClinic.DataBind()
                ddlSearchClinic.SelectedValue = Session("HoCode")
            Else
                ddlSearchClinic.DataSource = _IndentBLL.GetMultiHospitalList("", "", "")
                ddlSearchClinic.DataValueField = "MH_CODE"
                ddlSearchClinic.DataTextField = "MHC_DESC"
                ddlSearchClinic.DataBind()
                ddlSearchClinic.SelectedValue = Session("HoCode")
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The SearchClinic argument is not read. Outlets always come from the current ddlSearchClinic
    ''' selection.
    ''' </summary>
    Sub FillOutletSearch(Optional ByVal SearchClinic As Object = "")
        Try
            ddlSearchOutlet.Items.Clear()
            Dim dt1 As New DataTable
            dt1 = _IndentBLL.GetDeptIssueOutletList(ddlSearchClinic.SelectedValue.Trim)
            If dt1.Rows.Count > 0 Then
                ddlSearchOutlet.DataSource = dt1
                ddlSearchOutlet.DataValueField = "OU_CODE"
                ddlSearchOutlet.DataTextField = "OUC_DESC"
                ddlSearchOutlet.DataBind()
                ' The placeholder at index 0 is turned into an empty filter by
                ' FillDeptIssueHistory.
                ddlSearchOutlet.Items.Insert(0, "--Select--")
                ddlSearchOutlet.SelectedIndex = 0
                ddlSearchOutlet.Enabled = True
            Else
                ddlSearchOutlet.Items.Insert(0, "--Select--")
                ddlSearchOutlet.SelectedIndex = 0
                ddlSearchOutlet.Enabled = True

            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' The grid's rows are not stored server-side. Every command rebuilds a DataTable from each
    ''' row's hidden fields, changes it, and rebinds, so the hidden field ids below must match the
    ''' item template.
    ''' </summary>
    Protected Sub RptrDeptIssueTable_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptrDeptIssueTable.ItemCommand

        Dim dt As New DataTable

        Dim i As Integer = 0
        Dim slno As Integer = 0
        Dim Amount As String = ""
        Dim datarow As DataRow
        ' Column names match what the item template binds to. Lookups in a DataTable ignore case
        ' here, so "SlNo" and "slno" refer to the same column.
        dt.Columns.Add("slno")
        dt.Columns.Add("ItemSlno")
        dt.Columns.Add("DbSerialNo")
        dt.Columns.Add("item")
        dt.Columns.Add("MedCode")
        dt.Columns.Add("batch")
        dt.Columns.Add("qoh")
        dt.Columns.Add("qohloose")
        dt.Columns.Add("rate")
        dt.Columns.Add("issueqty")
        dt.Columns.Add("looseqty")
        'SOLDEREX-151 Customization
        dt.Columns.Add("breakable")
        dt.Columns.Add("breakqty")
        dt.Columns.Add("itnstrip")
        dt.Columns.Add("itnpack")
        dt.Columns.Add("doctype")
        dt.Columns.Add("docno")
        dt.Columns.Add("itcslno")
        dt.Columns.Add("mrptype")
        dt.Columns.Add("itnmrp")
        dt.Columns.Add("mccode")
        dt.Columns.Add("txcode")
        dt.Columns.Add("itemcode")
        'SOLDEREX-151 Customization
        dt.Columns.Add("cssd")
        ' ItAmount, MCC_BATCHRQD, ItemQty and the Issitem fields are extra columns, beyond those
        ' LoadRepeater creates, that the rebound rows carry.
        dt.Columns.Add("ItAmount")
        dt.Columns.Add("MCC_BATCHRQD")
        dt.Columns.Add("ItemQty")
        dt.Columns.Add("Issitem")
        dt.Columns.Add("Issitcode")

        Dim Amt As Double = 0
        Dim _RowAmount As Double
        Dim Footercheck As String
        Dim batch As String
        ' AddRow inserts or updates a line from the footer. EditRow loads a line into the footer.
        ' DeleteRow drops a line. ClearTxt empties the footer.
        Select Case e.CommandName
            Case "AddRow"
                'add row
                Dim footer As Control = RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0)
                ' An item must be chosen from the list, which fills both the visible text and the
                ' hidden code; typed text alone is rejected.
                If CType(footer.FindControl("txt_MedList"), HtmlInputText).Value.Length = 0 Or (CType(footer.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value.Length = 0) Then
                    _genfun.RunScript(Me, "ShowError('Warning','Select Any Item');", False)
                    CType(footer.FindControl("txt_MedList"), HtmlInputText).Focus()
                    Exit Sub
                End If
                ' When the item's batch-mandatory flag is Y, an explicit batch must be chosen
                ' before anything else is checked.
                Footercheck = CType(footer.FindControl("hdnbatchMandatory"), HtmlInputHidden).Value.Trim
                If Footercheck = "Y" Then
                    If CType(footer.FindControl("txt_batch"), HtmlInputText).Value.Length = 0 Or (CType(footer.FindControl("hdn_batch"), HtmlInputHidden).Value.Length = 0) Then
                        _genfun.RunScript(Me, "ShowError('Warning','Please Select Batch#');", False)
                        CType(footer.FindControl("txt_batch"), HtmlInputText).Focus()
                        Exit Sub
                    End If
                End If
                ' Items whose CSSD flag is not "0" may only go to an outlet whose type, stored in
                ' hdnOutType by ddlOutlet_SelectedIndexChanged, is C.
                If CType(footer.FindControl("hid_CSSD"), HtmlInputHidden).Value <> "0" Then
                    If hdnOutType.Value <> "C" Then
                        _genfun.RunScript(Me, "ShowError('Warning','Issue Restricted to CSSD Outlet Only');", False)
                        ddlOutlet.Focus()
                        Exit Sub
                    End If
                End If
                ' For a non-mandatory item with no batch chosen, the request is handed to
                ' btSplitByBatch through a client click, and that handler spreads the quantity
                ' over the available batches.
                If CType(footer.FindControl("txt_batch"), HtmlInputText).Value.Length = 0 Or (CType(footer.FindControl("hdn_batch"), HtmlInputHidden).Value.Length = 0) Then
                    _genfun.RunScript(Me, "$('#btSplitByBatch').trigger('click');", True)
                    Exit Sub
                End If
                footer = Nothing
                ' The total restarts at zero and is rebuilt from the rows below, so it always
                ' matches the lines on screen.
                div_amount.InnerHtml = "0"
                Amount = FormatNumber(div_amount.InnerText, decimalCount)

                With RptrDeptIssueTable
                    dt.Clear()
                    For row As Integer = 0 To RptrDeptIssueTable.Items.Count - 1
                        datarow = dt.NewRow
                        i = i + 1
                        datarow("slno") = i
                        datarow("ItemSlno") = CType(.Items(row).FindControl("hdnItemId"), HtmlInputHidden).Value
                        datarow("DbSerialNo") = CType(.Items(row).FindControl("hdnDBSerialNo"), HtmlInputHidden).Value
                        datarow("item") = CType(.Items(row).FindControl("hdnItem"), HtmlInputHidden).Value
                        datarow("batch") = CType(.Items(row).FindControl("hdnbatch"), HtmlInputHidden).Value
                        datarow("MedCode") = CType(.Items(row).FindControl("hdnMedCode"), HtmlInputHidden).Value
                        datarow("qoh") = CType(.Items(row).FindControl("hdnqoh"), HtmlInputHidden).Value
                        datarow("qohloose") = CType(.Items(row).FindControl("hdnqohLoose"), HtmlInputHidden).Value
                        datarow("rate") = CType(.Items(row).FindControl("hdnrate"), HtmlInputHidden).Value
                        datarow("issueqty") = CType(.Items(row).FindControl("hdnissueqty"), HtmlInputHidden).Value
                        datarow("looseqty") = CType(.Items(row).FindControl("hdnlooseqty"), HtmlInputHidden).Value
                        'SOLDEREX-151 Customization
                        datarow("breakable") = CType(.Items(row).FindControl("hidbreakable"), HtmlInputHidden).Value
                        datarow("breakqty") = CType(.Items(row).FindControl("hidbreakqty"), HtmlInputHidden).Value
                        datarow("itnstrip") = CType(.Items(row).FindControl("hidstrip"), HtmlInputHidden).Value
                        datarow("itnpack") = CType(.Items(row).FindControl("hidpack"), HtmlInputHidden).Value
                        datarow("doctype") = CType(.Items(row).FindControl("hidItcDoctype"), HtmlInputHidden).Value
                        datarow("docno") = CType(.Items(row).FindControl("hiditcDocno"), HtmlInputHidden).Value
                        datarow("itcslno") = CType(.Items(row).FindControl("hiditcItcSlno"), HtmlInputHidden).Value
                        datarow("mrptype") = CType(.Items(row).FindControl("hidItcMrptype"), HtmlInputHidden).Value
                        datarow("itnmrp") = CType(.Items(row).FindControl("hidItnMrp"), HtmlInputHidden).Value
                        datarow("mccode") = CType(.Items(row).FindControl("hidMcCode"), HtmlInputHidden).Value
                        datarow("txcode") = CType(.Items(row).FindControl("hidTxCode"), HtmlInputHidden).Value
                        datarow("itemcode") = CType(.Items(row).FindControl("hiditemcode"), HtmlInputHidden).Value
                        'SOLDEREX-151 Customization
                        datarow("cssd") = CType(.Items(row).FindControl("hidCSSD"), HtmlInputHidden).Value
                        ' FormatNumber adds thousands separators, so later sums strip commas
                        ' before calling Val.
                        datarow("Itamount") = FormatNumber(CType(.Items(row).FindControl("hidamount"), HtmlInputHidden).Value, decimalCount)
                        datarow("ItemQty") = CType(.Items(row).FindControl("lblReqQty"), Label).Text
                        _RowAmount = FormatNumber(CType(.Items(row).FindControl("hidamount"), HtmlInputHidden).Value, decimalCount)
                        ' A line whose lblSlno label is empty is marked as not batch-required; any
                        ' text there marks it Y.
                        batch = CType(.Items(row).FindControl("lblSlno"), Label).Text
                        'If batch of row  is empty then marked as N
                        If batch = "" Then
                            datarow("MCC_BATCHRQD") = "N"
                        Else
                            datarow("MCC_BATCHRQD") = "Y"
                        End If

                        ' Commas are removed because Val stops at the first comma. For example,
                        ' Val("1,250.00") gives 1, but after stripping the comma it gives 1250.
                        Amount = FormatNumber(Val(Amount.Replace(",", "")) + Val(_RowAmount), decimalCount)

                        ' After the loop, slno holds the ItemSlno of the last line, and a new line
                        ' gets that value plus one.
                        slno = (datarow("ItemSlno"))
                        dt.Rows.Add(datarow)
                    Next row
                End With

                ' hidetamount holds the old amount of a line opened with EditRow. Subtracting it
                ' removes that line's old value before the new amount is added. For example, lines
                ' of 10.00 and 5.50 with the 5.50 line under edit give 10.00.
                div_amount.InnerHtml = (Val(Amount.Replace(",", "")) - Val(hidetamount.Value.Replace(",", ""))).ToString
                ' It is cleared so the old amount is subtracted only once.
                hidetamount.Value = ""
                Amount = FormatNumber(div_amount.InnerHtml, decimalCount)

                Dim footer1 As Control = RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0)

                ' Three cases. If the footer's item id matches an existing line, that line is
                ' updated in place. If no line has the same item code and batch, a new line is
                ' made. Otherwise the pair is already listed and the add is refused.
                If dt.Select("ItemSlno='" & CType(footer1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count() <> 0 Then
                    datarow = dt.Select("ItemSlno='" & CType(footer1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault
                ElseIf dt.Select("MedCode='" & CType(footer1.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value & "' and batch='" & CType(footer1.FindControl("txt_batch"), HtmlInputText).Value & "'    ").Count() = 0 Then

                    ' New line id is last id + 1. For example, with ids 1, 2 and 5 the new line
                    ' gets 6, because ids are not renumbered after deletes.
                    datarow = dt.NewRow
                    i = i + 1
                    datarow("SlNo") = i
                    datarow("ItemSlno") = slno + 1
                Else
                    _genfun.RunScript(Me, "ShowError('Warning','Request Already Added');", False)
                    CType(footer1.FindControl("txt_MedList"), HtmlInputText).Focus()
                    Exit Sub
                End If


                ' Everything here is the footer's raw text. The checks below use Val, which turns
                ' empty or non-numeric text into 0.
                Dim footBreakable As String = CType(footer1.FindControl("hdn_Breakable"), HtmlInputHidden).Value
                Dim footBreakQty As String = CType(footer1.FindControl("hdn_BreakQty"), HtmlInputHidden).Value
                Dim LooseQty As String = CType(footer1.FindControl("txt_looseqty"), HtmlInputText).Value
                Dim QtyRequired As String = CType(footer1.FindControl("txt_IssueQty"), HtmlInputText).Value
                Dim QOH As String = CType(footer1.FindControl("txt_QOH"), HtmlInputText).Value
                Dim QOHLooseQty As String = CType(footer1.FindControl("txt_qohloose"), HtmlInputText).Value
                Dim MrpType As String = CType(footer1.FindControl("hid_MrpType"), HtmlInputHidden).Value
                Dim mrp As String = CType(footer1.FindControl("hidMrp"), HtmlInputHidden).Value.Replace(",", "")
                Dim Pack As String = CType(footer1.FindControl("hdn_ItnPack"), HtmlInputHidden).Value
                Dim Strip As String = CType(footer1.FindControl("hdn_ItnStrip"), HtmlInputHidden).Value

                ' A line must issue at least some whole or loose quantity.
                If Val(QtyRequired) = 0 And Val(LooseQty) = 0 Then
                    _genfun.RunScript(Me, "ShowError('Warning','Enter Issue Qty or Loose Qty');", False)
                    CType(footer1.FindControl("txt_IssueQty"), HtmlInputText).Focus()
                    Exit Sub
                End If

                If Val(QtyRequired) > 0 AndAlso Val(QtyRequired) > Val(QOH) Then
                    _genfun.RunScript(Me, "ShowError('Warning','Issue Qty should not be greater than selected Batch Qty');", False)
                    CType(footer1.FindControl("txt_IssueQty"), HtmlInputText).Focus()
                    Exit Sub
                End If

                ' For breakable items, loose quantity is capped by the break quantity. If the
                ' batch has no whole stock, it is also capped by the loose stock on hand.
                If footBreakable = "Y" Then
                    If Val(LooseQty) > Val(footBreakQty) Then
                        CType(footer1.FindControl("txt_looseqty"), HtmlInputText).Value = ""
                        CType(footer1.FindControl("txt_looseqty"), HtmlInputText).Focus()
                        _genfun.RunScript(Me, "ShowError('Warning','Issue Loose Qty should be less than or equal to Breakable Qty');", False)
                        Exit Sub
                    End If

                    'SOLDEREX-226/07/03/17 - Stockable Item is not reducing the StockQuantity properly if IssueQty and Stock is Zero
                    If Val(QOH) = 0 Then
                        ' For example, QOH 0, loose on hand 3, loose requested 5 is refused, and
                        ' the loose box is emptied.
                        If Val(LooseQty) > Val(QOHLooseQty) Then
                            CType(footer1.FindControl("txt_looseqty"), HtmlInputText).Value = ""
                            CType(footer1.FindControl("txt_looseqty"), HtmlInputText).Focus()
                            _genfun.RunScript(Me, "ShowError('Warning','Issue Loose Qty should be less than or equal to Loose Qty on Hand');", False)
                            Exit Sub
                        End If
                    End If
                End If

                ' This compares whole issue quantity with batch stock even when the issue quantity
                ' is zero; zero never exceeds a non-negative stock.
                If Val(QtyRequired) > Val(QOH) Then
                    'SOLDEREX-226/07/03/17 - Stock validation should be based on issue qty and not loose qty
                    _genfun.RunScript(Me, "ShowError('Warning','Issue Qty should be less than or equal to Qty on Hand');", False)
                    CType(footer1.FindControl("txt_IssueQty"), HtmlInputText).Focus()
                    Exit Sub
                End If

                ' Line amount from the price fields by price type. N prices per unit. B divides by
                ' pack and strip. Any other type divides by strip. A pack or strip of "0" is
                ' treated as 1.
                Amt = 0
                If Val(QtyRequired) > 0 Then
                    If MrpType = "N" Then
                        Amt = Val(mrp) * Val(QtyRequired)
                    ElseIf MrpType = "B" Then
                        ' For example, type B with mrp 120, pack 10, strip 2 and quantity 3 gives
                        ' 120 / 10 / 2 × 3 = 18.
                        Amt = (mrp / (IIf(Pack = "0", "1", Pack)) / (IIf(Strip = "0", "1", Strip))) * QtyRequired
                    Else
                        Amt = (mrp / (IIf(Strip = "0", "1", Strip))) * QtyRequired
                    End If
                End If

                ' Loose units add a share of the unit price divided by the break quantity. For
                ' example, type B with the values above, break 4 and loose 2 adds 6 / 4 × 2 = 3,
                ' for a total of 21.
                If footBreakable = "Y" Then
                    If Val(LooseQty) > 0 Then
                        If MrpType = "N" Then
                            ' For type N the break quantity divides directly. For example, mrp 5,
                            ' break 10 and loose 3 add 1.5.
                            Amt = Amt + mrp / footBreakQty * LooseQty
                        ElseIf MrpType = "B" Then
                            Amt = Amt + (mrp / (IIf(Pack = "0", "1", Pack)) / (IIf(Strip = "0", "1", Strip)) / (IIf(footBreakQty = "0", "1", footBreakQty))) * LooseQty
                        Else
                            Amt = Amt + ((mrp / (IIf(Strip = "0", "1", Strip)) / (IIf(footBreakQty = "0", "1", footBreakQty))) * LooseQty)
                        End If
                    End If
                End If
                datarow("DbSerialNo") = CType(footer1.FindControl("hidFooterDbSerialNo"), HtmlInputHidden).Value
                datarow("item") = CType(footer1.FindControl("txt_MedList"), HtmlInputText).Value
                datarow("batch") = CType(footer1.FindControl("txt_batch"), HtmlInputText).Value
                datarow("MedCode") = CType(footer1.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value
                datarow("qoh") = CType(footer1.FindControl("txt_QOH"), HtmlInputText).Value
                datarow("qohloose") = CType(footer1.FindControl("txt_qohloose"), HtmlInputText).Value
                datarow("rate") = CType(footer1.FindControl("txt_Rate"), HtmlInputText).Value
                datarow("issueqty") = CType(footer1.FindControl("txt_IssueQty"), HtmlInputText).Value
                datarow("looseqty") = CType(footer1.FindControl("txt_looseqty"), HtmlInputText).Value

                'SOLDEREX-151 Customization
                datarow("breakable") = CType(footer1.FindControl("hdn_Breakable"), HtmlInputHidden).Value
                datarow("breakqty") = CType(footer1.FindControl("hdn_BreakQty"), HtmlInputHidden).Value
                datarow("itnstrip") = CType(footer1.FindControl("hdn_ItnStrip"), HtmlInputHidden).Value
                datarow("itnpack") = CType(footer1.FindControl("hdn_ItnPack"), HtmlInputHidden).Value
                datarow("doctype") = CType(footer1.FindControl("hid_Doctype"), HtmlInputHidden).Value
                datarow("docno") = CType(footer1.FindControl("hid_docno"), HtmlInputHidden).Value
                datarow("itcslno") = CType(footer1.FindControl("hid_itcSlno"), HtmlInputHidden).Value
                datarow("mrptype") = CType(footer1.FindControl("hid_MrpType"), HtmlInputHidden).Value
                datarow("itnmrp") = CType(footer1.FindControl("hidMrp"), HtmlInputHidden).Value
                datarow("mccode") = CType(footer1.FindControl("hid_mccode"), HtmlInputHidden).Value
                datarow("txcode") = CType(footer1.FindControl("hid_txcode"), HtmlInputHidden).Value
                datarow("itemcode") = CType(footer1.FindControl("txt_ItemAlias"), HtmlInputText).Value
                'SOLDEREX-151 Customization
                datarow("cssd") = CType(footer1.FindControl("hid_CSSD"), HtmlInputHidden).Value
                ' The amount is stored formatted to the hospital's decimal setting and becomes the
                ' line's hidden amount after binding.
                datarow("ItAmount") = FormatNumber(Amt, decimalCount)
                ' A new or edited line takes its batch flag from the footer's mandatory flag, not
                ' from the batch label used for existing lines.
                Dim batchcheck As String = CType(footer1.FindControl("hdnbatchMandatory"), HtmlInputHidden).Value.Trim
                If batchcheck = "Y" Then
                    datarow("MCC_BATCHRQD") = "Y"
                Else
                    datarow("MCC_BATCHRQD") = "N"
                End If

                ' The running total now holds the other lines plus this line's new amount.
                Amount = FormatNumber(Val(Amount.Replace(",", "")) + Val(Amt), decimalCount)

                ' An existing line being edited is already in dt, and a new line has no matching
                ' item code and batch, so only new lines are added here.
                If dt.Select("MedCode='" & CType(footer1.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value & "' and   batch='" & CType(footer1.FindControl("txt_batch"), HtmlInputText).Value & "'").Count() = 0 Then
                    dt.Rows.Add(datarow)
                End If
                footer1 = Nothing
                div_amount.InnerHtml = FormatNumber(Amount, decimalCount)
                ' Locks the request-source list on the client once the grid has content.
                _genfun.RunScript(Me, "disableReqFromList();", False)
                ' AcceptChanges commits the added and changed rows before the table is bound.
                dt.AcceptChanges()

                RptrDeptIssueTable.DataSource = dt
                RptrDeptIssueTable.DataBind()
                ' After rebinding, the footer is a new control, so it is looked up again to put
                ' focus on the item box.
                RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0).FindControl("txt_MedList").Focus()
                ' Once a line exists, clinic and outlet are locked so all lines issue from and to
                ' the same place.
                ddlOutlet.Enabled = False
                ddlClinic.Enabled = False
            Case "EditRow"
                'Edit the row slection into footer
                With RptrDeptIssueTable
                    dt.Clear()
                    For row As Integer = 0 To .Items.Count - 1

                        ' Only the line whose hidden item id equals the command argument is copied
                        ' into the footer; other lines stay as they are.
                        Select Case e.CommandArgument
                            Case CType(.Items(row).FindControl("hdnItemId"), HtmlInputHidden).Value
                                With RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0)
                                    CType(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnItemId"), HtmlInputHidden).Value
                                    CType(.FindControl("hidFooterDbSerialNo"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnDBSerialNo"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_MedList"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnItem"), HtmlInputHidden).Value
                                    CType(.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnMedCode"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_batch"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnbatch"), HtmlInputHidden).Value
                                    CType(.FindControl("hdn_batch"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnbatch"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_QOH"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnqoh"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_qohloose"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnqohLoose"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_Rate"), HtmlInputText).Value = FormatNumber(CType(RptrDeptIssueTable.Items(row).FindControl("hdnrate"), HtmlInputHidden).Value, InventoryCount)
                                    CType(.FindControl("txt_IssueQty"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnissueqty"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_looseqty"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnlooseqty"), HtmlInputHidden).Value
                                    'SOLDEREX-151 Customization
                                    CType(.FindControl("hdn_Breakable"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidbreakable"), HtmlInputHidden).Value
                                    CType(.FindControl("hdn_ItnLoose"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnqohLoose"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_ItemAlias"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hiditemcode"), HtmlInputHidden).Value
                                    CType(.FindControl("hdn_BreakQty"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidbreakqty"), HtmlInputHidden).Value
                                    CType(.FindControl("hdn_ItnStrip"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidstrip"), HtmlInputHidden).Value
                                    CType(.FindControl("hdn_ItnPack"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidpack"), HtmlInputHidden).Value
                                    CType(.FindControl("hid_Doctype"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidItcDoctype"), HtmlInputHidden).Value
                                    CType(.FindControl("hid_docno"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hiditcDocno"), HtmlInputHidden).Value
                                    CType(.FindControl("hid_itcSlno"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hiditcItcSlno"), HtmlInputHidden).Value
                                    CType(.FindControl("hid_MrpType"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidItcMrptype"), HtmlInputHidden).Value
                                    CType(.FindControl("hidMrp"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidItnMrp"), HtmlInputHidden).Value
                                    CType(.FindControl("hid_mccode"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidMcCode"), HtmlInputHidden).Value
                                    CType(.FindControl("hid_txcode"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidTxCode"), HtmlInputHidden).Value
                                    CType(.FindControl("txt_ItemAlias"), HtmlInputText).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hiditemcode"), HtmlInputHidden).Value
                                    'SOLDEREX-151 Customization
                                    CType(.FindControl("hid_CSSD"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hidCSSD"), HtmlInputHidden).Value
                                    CType(.FindControl("hdn_batch"), HtmlInputHidden).Value = CType(RptrDeptIssueTable.Items(row).FindControl("hdnbatch"), HtmlInputHidden).Value
                                    ' The line's current amount is kept in hidetamount so the next
                                    ' AddRow can subtract it when the edited line is saved back.
                                    Amount = CType(RptrDeptIssueTable.Items(row).FindControl("hidamount"), HtmlInputHidden).Value
                                    hidetamount.Value = Amount
                                End With
                        End Select
                    Next


                End With
            ' Rebuilds the lines without the one whose item id matches the command argument and
            ' recomputes the total from the remaining lines.
            Case "DeleteRow"
                'Delete auto the row slection into footer
                With RptrDeptIssueTable
                    dt.Clear()
                    ' The total restarts at zero and only kept lines add to it.
                    div_amount.InnerText = FormatNumber("0", decimalCount)
                    For row As Integer = 0 To RptrDeptIssueTable.Items.Count - 1
                        datarow = dt.NewRow
                        ' i is set again for each kept line below. A skipped line never reaches
                        ' dt.
                        datarow("slno") = i
                        datarow("ItemSlno") = CType(.Items(row).FindControl("hdnItemId"), HtmlInputHidden).Value
                        datarow("DbSerialNo") = CType(.Items(row).FindControl("hdnDBSerialNo"), HtmlInputHidden).Value
                        datarow("item") = CType(.Items(row).FindControl("hdnItem"), HtmlInputHidden).Value
                        datarow("batch") = CType(.Items(row).FindControl("hdnbatch"), HtmlInputHidden).Value
                        datarow("MedCode") = CType(.Items(row).FindControl("hdnMedCode"), HtmlInputHidden).Value
                        datarow("qoh") = CType(.Items(row).FindControl("hdnqoh"), HtmlInputHidden).Value
                        datarow("qohloose") = CType(.Items(row).FindControl("hdnqohLoose"), HtmlInputHidden).Value
                        datarow("rate") = FormatNumber(CType(.Items(row).FindControl("hdnrate"), HtmlInputHidden).Value, InventoryCount)
                        datarow("issueqty") = CType(.Items(row).FindControl("hdnissueqty"), HtmlInputHidden).Value
                        datarow("looseqty") = CType(.Items(row).FindControl("hdnlooseqty"), HtmlInputHidden).Value
                        'SOLDEREX-151 Customization
                        datarow("breakable") = CType(.Items(row).FindControl("hidbreakable"), HtmlInputHidden).Value
                        datarow("breakqty") = CType(.Items(row).FindControl("hidbreakqty"), HtmlInputHidden).Value
                        datarow("itnstrip") = CType(.Items(row).FindControl("hidstrip"), HtmlInputHidden).Value
                        datarow("itnpack") = CType(.Items(row).FindControl("hidpack"), HtmlInputHidden).Value
                        datarow("doctype") = CType(.Items(row).FindControl("hidItcDoctype"), HtmlInputHidden).Value
                        datarow("docno") = CType(.Items(row).FindControl("hiditcDocno"), HtmlInputHidden).Value
                        datarow("itcslno") = CType(.Items(row).FindControl("hiditcItcSlno"), HtmlInputHidden).Value
                        datarow("mrptype") = CType(.Items(row).FindControl("hidItcMrptype"), HtmlInputHidden).Value
                        datarow("itnmrp") = CType(.Items(row).FindControl("hidItnMrp"), HtmlInputHidden).Value
                        datarow("mccode") = CType(.Items(row).FindControl("hidMcCode"), HtmlInputHidden).Value
                        datarow("txcode") = CType(.Items(row).FindControl("hidTxCode"), HtmlInputHidden).Value
                        datarow("itemcode") = CType(.Items(row).FindControl("hiditemcode"), HtmlInputHidden).Value
                        'SOLDEREX-151 Customization
                        datarow("cssd") = CType(.Items(row).FindControl("hidCSSD"), HtmlInputHidden).Value
                        datarow("ItAmount") = FormatNumber(CType(.Items(row).FindControl("hidamount"), HtmlInputHidden).Value, decimalCount)
                        datarow("ItemQty") = CType(.Items(row).FindControl("lblReqQty"), Label).Text
                        ' For example, with item ids 1, 2 and 3, deleting 2 keeps ids 1 and 3 with
                        ' display numbers 1 and 2; the ids themselves are not renumbered.
                        Dim _imcAmount As Double = FormatNumber(CType(.Items(row).FindControl("hidamount"), HtmlInputHidden).Value, decimalCount)
                        'If batch of row not match with deleted batch then
                        If CType(.Items(row).FindControl("hdnItemId"), HtmlInputHidden).Value <> e.CommandArgument.ToString Then
                            i = i + 1
                            datarow("slno") = i
                            dt.Rows.Add(datarow)
                            div_amount.InnerText = FormatNumber(Val(div_amount.InnerText.Replace(",", "")) + Val(_imcAmount), decimalCount)
                            batch = CType(.Items(row).FindControl("lblSlno"), Label).Text
                            If batch = "" Then
                                datarow("MCC_BATCHRQD") = "N"
                            Else
                                datarow("MCC_BATCHRQD") = "Y"
                            End If

                        End If
                    Next row
                End With
                ' AcceptChanges commits the rebuilt rows before the table is bound.
                dt.AcceptChanges()

                RptrDeptIssueTable.DataSource = dt
                RptrDeptIssueTable.DataBind()

            ' Empties the footer entry fields. The database serial placeholder is set to NIL
            ' rather than to an empty string.
            Case "ClearTxt"
                Dim footer As Control = RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0)
                CType(footer.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = ""
                CType(footer.FindControl("hidFooterDbSerialNo"), HtmlInputHidden).Value = "NIL"
                CType(footer.FindControl("txt_MedList"), HtmlInputText).Value = ""
                CType(footer.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value = ""
                CType(footer.FindControl("txt_batch"), HtmlInputText).Value = ""
                CType(footer.FindControl("txt_QOH"), HtmlInputText).Value = ""
                CType(footer.FindControl("txt_Rate"), HtmlInputText).Value = ""
                CType(footer.FindControl("txt_IssueQty"), HtmlInputText).Value = ""
                CType(footer.FindControl("txt_looseqty"), HtmlInputText).Value = ""
                CType(footer.FindControl("txt_ItemAlias"), HtmlInputText).Value = ""
                CType(footer.FindControl("hid_CSSD"), HtmlInputHidden).Value = ""
                footer = Nothing
        End Select
        ' After any command, a grid with lines keeps the request-source list locked on the client.
        If RptrDeptIssueTable.Items.Count > 0 Then
            _genfun.RunScript(Me, "disableReqFromList();", False)
        End If
        _genfun.RunScript(Me, "$('#RptrDeptIssueTable_txt_MedList').focus();", False)
    End Sub

    ''' <summary>
    ''' Clears the receiver and rebuilds the clinic and outlet dropdowns to their defaults.
    ''' </summary>
    Public Sub Clear()
        txt_ReceivedBy.Value = ""
        FillOutlet("")
    End Sub
    ''' <summary>
    ''' Builds the issue DTO from the grid's hidden fields and passes it to SaveDeptWiseIssue. It
    ''' returns that call's result, or an empty string after a logged exception.
    ''' </summary>
    Public Function SaveData() As String

        Dim DeptIssueDto As New DeptWiseIssueDto
        Dim total As Double = 0
        Dim _resultSrcSlno As String

        Try
            ' Each grid line becomes one DeptWiseIssueItemList entry, in display order.
            For i As Integer = 0 To RptrDeptIssueTable.Items.Count - 1
                ' When the page came from a request (SrcSlno), every line must have a batch typed
                ' in its own box and a non-zero whole or loose quantity. The first failing line
                ' stops the save.
                If Len(Request("SrcSlno")) > 0 Then
                    If CType(RptrDeptIssueTable.Items(i).FindControl("txtBatchItem"), HtmlInputText).Value.Trim = "" Then
                        _genfun.RunScript(Me, "ShowError('Warning','Please select batch');", False)
                        CType(RptrDeptIssueTable.Items(i).FindControl("txtBatchItem"), HtmlInputText).Focus()
                        Exit Function
                    End If
                    If Val(CType(RptrDeptIssueTable.Items(i).FindControl("txtIssueQty"), HtmlInputText).Value) = 0 And Val(CType(RptrDeptIssueTable.Items(i).FindControl("txtLooseQty"), HtmlInputText).Value) = 0 Then
                        _genfun.RunScript(Me, "ShowError('Warning','Please enter Quantity/Loose');", False)
                        CType(RptrDeptIssueTable.Items(i).FindControl("txtIssueQty"), HtmlInputText).Focus()
                        Exit Function
                    End If
                End If

                Dim DeptIssueItemList As New DeptWiseIssueItemList

                ' Every line carries the one outlet chosen in the header dropdown.
                DeptIssueItemList.ImcOuCode = ddlOutlet.SelectedValue
                If CType(RptrDeptIssueTable.Items(i).FindControl("hdnMedCode"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.Itcode = CType(RptrDeptIssueTable.Items(i).FindControl("hdnMedCode"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidaltitcode"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.AltItcode = CType(RptrDeptIssueTable.Items(i).FindControl("hidaltitcode"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidItcDoctype"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.Doctype = CType(RptrDeptIssueTable.Items(i).FindControl("hidItcDoctype"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hiditcDocno"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.Docno = CType(RptrDeptIssueTable.Items(i).FindControl("hiditcDocno"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hiditcItcSlno"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.ItcSlno = CType(RptrDeptIssueTable.Items(i).FindControl("hiditcItcSlno"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidbreakable"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.Breakable = CType(RptrDeptIssueTable.Items(i).FindControl("hidbreakable"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidbreakqty"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.BreakQty = CType(RptrDeptIssueTable.Items(i).FindControl("hidbreakqty"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidItcMrptype"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.MrpType = CType(RptrDeptIssueTable.Items(i).FindControl("hidItcMrptype"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hdnissueqty"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.PhyQty = CType(RptrDeptIssueTable.Items(i).FindControl("hdnissueqty"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hdnlooseqty"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.LooseQty = CType(RptrDeptIssueTable.Items(i).FindControl("hdnlooseqty"), HtmlInputHidden).Value
                End If
                ' Blank strip or pack defaults to 1, so the amount divisions below have a usable
                ' divisor.
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidstrip"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.ItnStrip = CType(RptrDeptIssueTable.Items(i).FindControl("hidstrip"), HtmlInputHidden).Value
                Else
                    DeptIssueItemList.ItnStrip = 1
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidpack"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.ItnPack = CType(RptrDeptIssueTable.Items(i).FindControl("hidpack"), HtmlInputHidden).Value
                Else
                    DeptIssueItemList.ItnPack = 1
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hdnqoh"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.QOH = CType(RptrDeptIssueTable.Items(i).FindControl("hdnqoh"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hdnqohLoose"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.QOHLoose = CType(RptrDeptIssueTable.Items(i).FindControl("hdnqohLoose"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidItnMrp"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.ItnMrp = CType(RptrDeptIssueTable.Items(i).FindControl("hidItnMrp"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidMcCode"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.McCode = CType(RptrDeptIssueTable.Items(i).FindControl("hidMcCode"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hidTxCode"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.TxCode = CType(RptrDeptIssueTable.Items(i).FindControl("hidTxCode"), HtmlInputHidden).Value
                End If
                If CType(RptrDeptIssueTable.Items(i).FindControl("hdnbatch"), HtmlInputHidden).Value <> "" Then
                    DeptIssueItemList.ItcBatchNo = CType(RptrDeptIssueTable.Items(i).FindControl("hdnbatch"), HtmlInputHidden).Value
                End If

                ' The amount is recomputed here from the line's price fields with the same rules
                ' as AddRow, instead of reusing the displayed amount.
                If DeptIssueItemList.PhyQty > 0 Then
                    If DeptIssueItemList.MrpType = "N" Then
                        DeptIssueItemList.ItAmount = DeptIssueItemList.ItnMrp * DeptIssueItemList.PhyQty
                    ElseIf DeptIssueItemList.MrpType = "B" Then
                        DeptIssueItemList.ItAmount = (DeptIssueItemList.ItnMrp / (IIf(DeptIssueItemList.ItnPack = "0", "1", DeptIssueItemList.ItnPack)) / (IIf(DeptIssueItemList.ItnStrip = "0", "1", DeptIssueItemList.ItnStrip))) * DeptIssueItemList.PhyQty
                    Else
                        DeptIssueItemList.ItAmount = (DeptIssueItemList.ItnMrp / (IIf(DeptIssueItemList.ItnStrip = "0", "1", DeptIssueItemList.ItnStrip))) * DeptIssueItemList.PhyQty
                    End If
                End If
                ' Loose units on breakable items add their share. For example, type C-like
                ' (neither N nor B) with mrp 40, strip 10, break 2 and loose 1 adds 40 / 10 / 2 ×
                ' 1 = 2.
                If DeptIssueItemList.Breakable = "Y" Then
                    If DeptIssueItemList.LooseQty > 0 Then
                        If DeptIssueItemList.MrpType = "N" Then
                            DeptIssueItemList.ItAmount = (DeptIssueItemList.ItAmount) + DeptIssueItemList.ItnMrp / DeptIssueItemList.BreakQty * DeptIssueItemList.LooseQty
                        ElseIf DeptIssueItemList.MrpType = "B" Then
                            DeptIssueItemList.ItAmount = (DeptIssueItemList.ItAmount) + (DeptIssueItemList.ItnMrp / (IIf(DeptIssueItemList.ItnPack = "0", "1", DeptIssueItemList.ItnPack)) / (IIf(DeptIssueItemList.ItnStrip = "0", "1", DeptIssueItemList.ItnStrip)) / (IIf(DeptIssueItemList.BreakQty = "0", "1", DeptIssueItemList.BreakQty))) * DeptIssueItemList.LooseQty
                        Else
                            DeptIssueItemList.ItAmount = (DeptIssueItemList.ItAmount) + ((DeptIssueItemList.ItnMrp / (IIf(DeptIssueItemList.ItnStrip = "0", "1", DeptIssueItemList.ItnStrip)) / (IIf(DeptIssueItemList.BreakQty = "0", "1", DeptIssueItemList.BreakQty))) * DeptIssueItemList.LooseQty)
                        End If
                    End If
                End If
                ' The total is rounded to the decimal setting after each line, so the sum is made
                ' from rounded running values.
                total = FormatNumber(total + DeptIssueItemList.ItAmount, decimalCount)
                DeptIssueDto.DeptWiseIssue.Add(DeptIssueItemList)
            Next
            ' An empty source serial saves a standalone issue; a non-empty one links the issue to
            ' the request it fulfils.
            _resultSrcSlno = ""
            If Len(Request("SrcSlno")) > 0 Then
                _resultSrcSlno = Request("SrcSlno")
            End If
            ' Single quotes in the receiver name are doubled. For example, a'b becomes a''b.
            Return New IndentBLL().SaveDeptWiseIssue(DeptIssueDto, txt_ReceivedBy.Value.Replace("'", "''"), total, ddlOutlet.SelectedValue.Trim, ddlClinic.SelectedValue.Trim, _resultSrcSlno)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        ' Reached only when the Try block ends in the Catch; the caller treats an empty string as
        ' "not saved".
        Return ""
    End Function
    ''' <summary>
    ''' Checks that an outlet and at least one line exist, then saves. On success it prepares the
    ''' print prompt; the print runs in MsgButton_Click.
    ''' </summary>
    Protected Sub SaveButton_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.ServerClick

        Try
            Dim _result As String = ""
            ' Index 0 is the --Select-- placeholder that FillOutlet inserts.
            If ddlOutlet.SelectedIndex = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Select Any  Outlet');", False)
                ddlOutlet.Focus()
                Exit Sub
            End If
            If RptrDeptIssueTable.Items.Count = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Add Any Item');", False)
                Exit Sub
            End If
            ' The returned value is the new issue's serial. It is stored for printing, and also as
            ' the id that cancellation uses.
            _result = SaveData()
            hdnSerial.Value = _result
            hdn_imcSlno.Value = _result
            ' For a request-based issue, the form stays on screen locked, with Cancel offered. A
            ' standalone issue resets the form for the next entry.
            If _result.Trim <> "" And Request("SrcSlno") <> "" Then
                _genfun.RunScript(Me, "ShowError('Info','Data Saved');$('.ClsReq').attr('disabled','disabled');$('#btnSave').hide();$('#BtnCancel').show();", False)
                BtnCancel.Visible = True
                hdnActionState.Value = "Print"
                _genfun.RunScript(Me, "UserMsgBox('Do you want to print ?','Print Confirmation')", False)
            ElseIf _result.Trim <> "" Then
                _genfun.RunScript(Me, "ShowError('Info','Data Saved');", False)
                ' Resets header and grid for a new issue and refreshes the history so the saved
                ' issue appears.
                ddlOutlet.SelectedIndex = 0
                ddlOutlet.Enabled = True
                ddlClinic.Enabled = True
                txt_ReceivedBy.Value = ""
                LoadRepeater()
                FillDeptIssueHistory()
                ' hdnActionState tells MsgButton_Click to print when the confirmation box is
                ' answered.
                hdnActionState.Value = "Print"
                div_amount.InnerHtml = ""
                _genfun.RunScript(Me, "UserMsgBox('Do you want to print ?','Print Confirmation')", False)
            Else
                ' An empty result, from SaveData's Catch path, reports that nothing was saved.
                _genfun.RunScript(Me, "ShowError('Error','Cannot Saved');", False)
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        Finally
            ' Runs on every path, including early exits, so the save button is never left
            ' disabled.
            btnSave.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Handles the answer to the confirmation box. hdnActionState decides whether to cancel the
    ''' current issue or print it.
    ''' </summary>
    Protected Sub MsgButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MsgButton.Click
        If hdnActionState.Value = "Cancel" Then
            ' CancelDeptIssue returns either a Boolean for success or failure, or a string naming
            ' why it refused, which is why the result is Object.
            Dim _result As Object = New IndentBLL().CancelDeptIssue(hdn_imcSlno.Value)
            If hdnSrcSlno.Value <> "" Then
                _genfun.RunScript(Me, "$('.ClsReq').attr('disabled','disabled');$('#btnSave').hide();$('#BtnCancel').show();", False)
                BtnCancel.Visible = True
            End If
            ' True reports success and False reports failure. The strings ISSUED and CANCELLED
            ' each get their own message; any other string shows nothing.
            If TypeOf (_result) Is Boolean Then
                If _result Then
                    _genfun.RunScript(Me, "ShowError('Info','Cancelled successfully');", False)
                    If Request("SrcSlno") <> "" Then
                        _genfun.RunScript(Me, "$('.ClsReq').attr('disabled','disabled');$('#btnSave').hide();$('#BtnCancel').show();", False)
                        BtnCancel.Visible = True
                    Else
                        _genfun.RunScript(Me, "ChagePageView();", False)
                    End If
                Else
                    _genfun.RunScript(Me, "ShowError('Info','Cancellation Failed');", False)
                End If
            ElseIf TypeOf (_result) Is String Then
                If _result = "ISSUED" Then
                    _genfun.RunScript(Me, "ShowError('Info','Already Issued,Cannot Cancelled');", False)
                ElseIf _result = "CANCELLED" Then
                    _genfun.RunScript(Me, "ShowError('Info','Already Cancelled');", False)
                End If
            End If
            ' For standalone issues the history is refreshed so the cancelled issue shows its new
            ' state.
            If Request("SrcSlno") <> "" Then
            Else
                _genfun.RunScript(Me, "$('.hide').hide();ChagePageView();", False)
                FillDeptIssueHistory()
            End If
        End If
        ' Print runs PrintData on the client, which relies on hdnSerial holding the issue just
        ' saved or viewed.
        If hdnActionState.Value = "Print" Then
            _genfun.RunScript(Me, "PrintData();", True)
            If hdnSrcSlno.Value <> "" Then
                _genfun.RunScript(Me, "$('.ClsReq').attr('disabled','disabled');$('#btnSave').hide();$('#BtnCancel').show();", False)
                BtnCancel.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Search button: reloads history with the current filters and switches the client to the
    ''' history view.
    ''' </summary>
    Protected Sub ImgPendingSearch_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ImgPendingSearch.Click
        Try
            FillDeptIssueHistory()
            ClientSideJavaScriptExecute()
            _genfun.RunScript(Me, "ChagePageView();", False)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' The view command loads a saved issue read-only into the issue grid. The command argument is
    ''' the issue serial, and it is stored for print and cancel.
    ''' </summary>
    Protected Sub RptrStoreReqHistory_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptrStoreReqHistory.ItemCommand
        Try
            If e.CommandName = "view" Then
                hdn_imcSlno.Value = e.CommandArgument
                hdnSerial.Value = e.CommandArgument
                _dt = New IndentBLL().GetDeptWiseIssueItemDetails(e.CommandArgument)

                ' A cancelled issue hides the cancel, print and delivery buttons on the client.
                If New IndentBLL().CheckforCancelDeptIssue(e.CommandArgument) = True Then
                    _genfun.RunScript(Me, "ShowError('Info','Cancelled Issue');$('#BtnCancel').hide();$('#btnPrint,#btnDelivery').hide();", False)
                End If

                ' If any line has an Issitcode, the extra description columns are shown.
                If _dt.Select("Issitcode Is Not Null").Count > 0 Then
                    _genfun.RunScript(Me, "$('.ClsDescr').show();", False)
                End If
                ' All header fields come from the first detail row, so they are only filled when
                ' at least one row is returned.
                If IsNothing(_dt) = False And _dt.Rows.Count > 0 Then
                    hdnSrcSlno.Value = _dt.Rows(0)("SRC_SLNO").ToString
                    div_date.InnerText = _dt.Rows(0)("IMDDATE").ToString
                    ' A source serial means the issue came from a request, so the request controls
                    ' are locked and the view list is shown.
                    If _dt.Rows(0)("SRC_SLNO").ToString <> "" Then
                        _genfun.RunScript(Me, "checkSrcSlno();$('.ClsReq').attr('disabled','disabled');$('#viewList').show();", False)
                        viewList.Visible = True
                    End If
                    btnPrint.Visible = True
                    btnDelivery.Visible = True
                    With RptrDeptIssueTable
                        RptrDeptIssueTable.DataSource = _dt
                        RptrDeptIssueTable.DataBind()
                        For row As Integer = 0 To RptrDeptIssueTable.Items.Count - 1
                            ' Rate and amount labels are reformatted after binding, using
                            ' InventoryCount and decimalCount respectively.
                            CType(.Items(row).FindControl("rate"), Label).Text = FormatNumber(CType(.Items(row).FindControl("rate"), Label).Text, InventoryCount)
                            CType(.Items(row).FindControl("Itamount"), Label).Text = FormatNumber(CType(.Items(row).FindControl("Itamount"), Label).Text, decimalCount)
                        Next
                    End With
                    ' Itnamount from the first row is the issue total; a null shows as zero.
                    div_amount.InnerHtml = FormatNumber(IIf(IsDBNull(_dt.Rows(0)("Itnamount")), 0, _dt.Rows(0)("Itnamount").ToString), decimalCount)
                    ddlOutlet.SelectedValue = _dt.Rows(0)("IMC_OUCODE")
                    ddlClinic.SelectedValue = _dt.Rows(0)("IMC_DESTMHCODE")
                    txt_ReceivedBy.Value = IIf(IsDBNull(_dt.Rows(0)("IMC_RECV")), "", _dt.Rows(0)("IMC_RECV"))
                    ddlOutlet.Enabled = False
                    ddlClinic.Enabled = False
                    ' Receiver, dropdowns and save are disabled and Cancel is offered, so a viewed
                    ' issue can only be printed or cancelled.
                    txt_ReceivedBy.Disabled = True
                    btnSave.Visible = False
                    BtnCancel.Visible = True
                    btnReset.Visible = False
                    _genfun.RunScript(Me, "$('.hide').hide();", True)
                End If
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Leaves a viewed issue: clears the source serial, reloads a blank form and unlocks clinic and
    ''' outlet.
    ''' </summary>
    Protected Sub BackButton_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles BackButton.ServerClick
        hdnSrcSlno.Value = ""
        btnReset.Visible = True
        _LoadData()
        ddlOutlet.Enabled = True
        ddlClinic.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancellation is allowed only while the monthly stock process for the issue date has not run.
    ''' The issue date is read back from div_date, which viewing a record fills.
    ''' </summary>
    Protected Sub BtnCancel_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.ServerClick
        Dim _date As DateTime
        ' If div_date does not parse as dd/MM/yyyy, nothing is cancelled.
        If _genfun.ConvertToDate(div_date.InnerText, _date, "dd/MM/yyyy") = False Then
            _genfun.RunScript(Me, "ShowError('Error','Invalid Date');", False)
            Exit Sub
        End If
        Dim _result As Integer = New PharmacyStoreBLL().CheckMonthlyProcessExists(Session("IndentOutletCode"), _date, "O")
        ' A zero from CheckMonthlyProcessExists is treated as "stock process already done", and
        ' the delete is refused.
        If _result = 0 Then
            _genfun.RunScript(Me, "ShowError('Warning','Stock process already done. Cannot delete the department issue');", False)
        Else
            ' Only arms the cancel and asks for confirmation; MsgButton_Click performs it when the
            ' user agrees.
            hdnActionState.Value = "Cancel"
            _genfun.RunScript(Me, "UserMsgBox('Do you want to delete ?','Delete Confirmation')", False)
            _genfun.RunScript(Me, "$('.hide').hide();", True)
            If hdnSrcSlno.Value <> "" Then
                _genfun.RunScript(Me, "$('.ClsReq').attr('disabled','disabled');$('#btnSave').hide();$('#BtnCancel').show();", False)
                BtnCancel.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the chosen outlet's type in hdnOutType. The CSSD checks in AddRow and btSplitByBatch
    ''' compare it with C.
    ''' </summary>
    Protected Sub ddlOutlet_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlOutlet.SelectedIndexChanged
        If ddlOutlet.SelectedIndex > 0 Then
            Dim _dtOutlet As DataTable = New IndentBLL().GetOutlets(ddlOutlet.SelectedValue)
            If Not IsNothing(_dtOutlet) AndAlso _dtOutlet.Rows.Count > 0 Then
                ' If the lookup returns no row, hdnOutType keeps its previous value.
                hdnOutType.Value = _dtOutlet.Rows(0)("OUC_TYPE")
            End If
        End If

        ddlOutlet.Focus()
    End Sub
    ''' <summary>
    ''' Same reset as Back, and it also puts the outlet on the placeholder and clears the total.
    ''' </summary>
    Protected Sub btnReset_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.ServerClick
        Try
            hdnSrcSlno.Value = ""
            _LoadData()
            ddlOutlet.Enabled = True
            ddlOutlet.SelectedIndex = 0
            ddlClinic.Enabled = True
            div_amount.InnerHtml = ""
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Passing the non-empty clinic code makes FillOutlet keep the clinic dropdown as chosen and
    ''' reload only its outlets.
    ''' </summary>
    Protected Sub ddlClinic_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlClinic.SelectedIndexChanged
        FillOutlet(ddlClinic.SelectedValue.Trim)
        ddlOutlet.Focus()
    End Sub
    ''' <summary>
    ''' Reloads search outlets for the new search clinic and keeps the client on the history view.
    ''' </summary>
    Protected Sub ddlSearchClinic_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlSearchClinic.SelectedIndexChanged
        FillOutletSearch(ddlSearchClinic.SelectedValue.Trim)
        ddlSearchOutlet.Focus()
        _genfun.RunScript(Me, "ChagePageView();", False)
    End Sub
    ''' <summary>
    ''' Used when an item is added without a batch. It checks the footer like AddRow, then lets
    ''' SplitItemToDiffBatch spread the requested quantity over the outlet's stock batches as new
    ''' lines.
    ''' </summary>
    Protected Sub btSplitByBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSplitByBatch.Click
        Try
            ' The repeater's last control is the footer item holding the entry fields.
            Dim footer As Control = RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0)
            If CType(footer.FindControl("txt_MedList"), HtmlInputText).Value.Length = 0 Or (CType(footer.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value.Length = 0) Then
                _genfun.RunScript(Me, "ShowError('Warning','Select Any Item');", False)
                CType(footer.FindControl("txt_MedList"), HtmlInputText).Focus()
                Exit Sub
            End If
            Dim Footercheck As String = CType(footer.FindControl("hdnbatchMandatory"), HtmlInputHidden).Value.Trim
            If Footercheck = "Y" Then
                If CType(footer.FindControl("txt_batch"), HtmlInputText).Value.Length = 0 Or (CType(footer.FindControl("hdn_batch"), HtmlInputHidden).Value.Length = 0) Then
                    _genfun.RunScript(Me, "ShowError('Warning','Please Select Batch#');", False)
                    CType(footer.FindControl("txt_batch"), HtmlInputText).Focus()
                    Exit Sub
                End If
            End If
            ' Same CSSD outlet rule as AddRow, checked here because this path skips AddRow's
            ' checks.
            If CType(footer.FindControl("hid_CSSD"), HtmlInputHidden).Value <> "0" Then
                If hdnOutType.Value <> "C" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Issue Restricted to CSSD Outlet Only');", False)
                    ddlOutlet.Focus()
                    Exit Sub
                End If
            End If

            Dim slno As Integer = 0
            Dim ItemSlno As Integer = 0
            ' Columns include the names SplitItemToDiffBatch writes, such as Mcc_Desc, Item_Alias
            ' and Mcc_Batchrqd, alongside those the grid binds.
            Dim dt As New DataTable
            Dim datarow As DataRow
            dt.Columns.Add("Slno")
            dt.Columns.Add("ItemSlno")
            dt.Columns.Add("DbSerialNo")
            dt.Columns.Add("McCode")
            dt.Columns.Add("Mcc_Desc")
            dt.Columns.Add("MedCode")
            dt.Columns.Add("item")
            dt.Columns.Add("Batch")
            dt.Columns.Add("Qoh")
            dt.Columns.Add("rate")
            dt.Columns.Add("issueqty")
            dt.Columns.Add("qohloose")
            dt.Columns.Add("looseqty")
            dt.Columns.Add("Doctype")
            dt.Columns.Add("Docno")
            dt.Columns.Add("ItcSlno")
            dt.Columns.Add("Cssd")
            dt.Columns.Add("Item_Alias")
            dt.Columns.Add("Mcc_Batchrqd")
            dt.Columns.Add("Breakable")
            dt.Columns.Add("Breakqty")
            dt.Columns.Add("itnstrip")
            dt.Columns.Add("itnpack")
            dt.Columns.Add("mrptype")
            dt.Columns.Add("itnmrp")
            dt.Columns.Add("txcode")
            dt.Columns.Add("Itamount")
            dt.Columns.Add("itemcode")
            dt.Columns.Add("ItemQty")
            dt.Columns.Add("Issitem")
            dt.Columns.Add("Issitcode")

            ' Copies existing lines from their hidden fields so the split lines are appended after
            ' them.
            With RptrDeptIssueTable
                dt.Clear()
                For row As Integer = 0 To RptrDeptIssueTable.Items.Count - 1
                    datarow = dt.NewRow
                    slno = slno + 1
                    datarow("slno") = slno
                    datarow("ItemSlno") = CType(.Items(row).FindControl("hdnItemId"), HtmlInputHidden).Value
                    datarow("DbSerialNo") = CType(.Items(row).FindControl("hdnDBSerialNo"), HtmlInputHidden).Value
                    datarow("item") = CType(.Items(row).FindControl("hdnItem"), HtmlInputHidden).Value
                    datarow("batch") = CType(.Items(row).FindControl("hdnbatch"), HtmlInputHidden).Value
                    datarow("MedCode") = CType(.Items(row).FindControl("hdnMedCode"), HtmlInputHidden).Value
                    datarow("qoh") = CType(.Items(row).FindControl("hdnqoh"), HtmlInputHidden).Value
                    datarow("qohloose") = CType(.Items(row).FindControl("hdnqohLoose"), HtmlInputHidden).Value
                    datarow("rate") = CType(.Items(row).FindControl("hdnrate"), HtmlInputHidden).Value
                    datarow("issueqty") = CType(.Items(row).FindControl("hdnissueqty"), HtmlInputHidden).Value
                    datarow("looseqty") = CType(.Items(row).FindControl("hdnlooseqty"), HtmlInputHidden).Value
                    'SOLDEREX -151 Customization
                    datarow("breakable") = CType(.Items(row).FindControl("hidbreakable"), HtmlInputHidden).Value
                    datarow("breakqty") = CType(.Items(row).FindControl("hidbreakqty"), HtmlInputHidden).Value
                    datarow("itnstrip") = CType(.Items(row).FindControl("hidstrip"), HtmlInputHidden).Value
                    datarow("itnpack") = CType(.Items(row).FindControl("hidpack"), HtmlInputHidden).Value
                    datarow("doctype") = CType(.Items(row).FindControl("hidItcDoctype"), HtmlInputHidden).Value
                    datarow("docno") = CType(.Items(row).FindControl("hiditcDocno"), HtmlInputHidden).Value
                    datarow("itcslno") = CType(.Items(row).FindControl("hiditcItcSlno"), HtmlInputHidden).Value
                    datarow("mrptype") = CType(.Items(row).FindControl("hidItcMrptype"), HtmlInputHidden).Value
                    datarow("itnmrp") = CType(.Items(row).FindControl("hidItnMrp"), HtmlInputHidden).Value
                    datarow("mccode") = CType(.Items(row).FindControl("hidMcCode"), HtmlInputHidden).Value
                    datarow("txcode") = CType(.Items(row).FindControl("hidTxCode"), HtmlInputHidden).Value
                    datarow("itemcode") = CType(.Items(row).FindControl("hiditemcode"), HtmlInputHidden).Value
                    'SOLDEREX -151 Customization
                    datarow("cssd") = CType(.Items(row).FindControl("hidCSSD"), HtmlInputHidden).Value
                    datarow("Itamount") = FormatNumber(CType(.Items(row).FindControl("hidamount"), HtmlInputHidden).Value, decimalCount)
                    datarow("ItemQty") = CType(.Items(row).FindControl("lblReqQty"), Label).Text
                    ' An empty batch label marks the line as not batch-required, the same rule as
                    ' in AddRow.
                    Dim btchchk As String = CType(.Items(row).FindControl("lblSlno"), Label).Text

                    If btchchk = "" Then
                        datarow("MCC_BATCHRQD") = "N"
                    Else
                        datarow("MCC_BATCHRQD") = "Y"
                    End If
                    ' After the loop, this holds the last line's id and is used for the template
                    ' row.
                    ItemSlno = datarow("ItemSlno")

                    dt.Rows.Add(datarow)

                Next row

            End With

            ' The template row is never added to dt. It only passes item, alias and requested
            ' quantities to SplitItemToDiffBatch, which adds its own lines.
            datarow = dt.NewRow
            slno = slno + 1
            datarow("SlNo") = slno
            ' For example, last id 4 gives 5. SplitItemToDiffBatch assigns its own ids from the
            ' row count.
            datarow("ItemSlno") = ItemSlno + 1
            datarow("MedCode") = CType(footer.FindControl("hdnFooterMedCode"), HtmlInputHidden).Value
            datarow("item") = CType(footer.FindControl("txt_MedList"), HtmlInputText).Value
            datarow("Item_Alias") = CType(footer.FindControl("txt_ItemAlias"), HtmlInputText).Value

            datarow("issueqty") = CType(footer.FindControl("txt_IssueQty"), HtmlInputText).Value
            datarow("looseqty") = CType(footer.FindControl("txt_looseqty"), HtmlInputText).Value
            ' dt is passed by reference and receives one new line for each batch used.
            SplitItemToDiffBatch(datarow("MedCode"), dt, datarow)
            RptrDeptIssueTable.DataSource = dt
            RptrDeptIssueTable.DataBind()
            Dim Amount As Double = 0
            ' Assumes grid items and dt rows line up one to one, because the total is read from dt
            ' by the same index as the label being formatted.
            For row As Integer = 0 To RptrDeptIssueTable.Items.Count - 1
                CType(RptrDeptIssueTable.Items(row).FindControl("rate"), Label).Text = FormatNumber(CType(RptrDeptIssueTable.Items(row).FindControl("rate"), Label).Text, InventoryCount)
                CType(RptrDeptIssueTable.Items(row).FindControl("Itamount"), Label).Text = FormatNumber(CType(RptrDeptIssueTable.Items(row).FindControl("Itamount"), Label).Text, decimalCount)
                ' CDbl reads the unformatted amount CalculateAmount stored, or the formatted text
                ' of existing lines.
                Amount = Amount + CDbl(dt.Rows(row)("Itamount"))
            Next
            div_amount.InnerHtml = FormatNumber(Amount, decimalCount)
            footer = Nothing
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Allocates the requested whole and loose quantity across the outlet's batches in the order
    ''' GetBatchList returns them. It skips empty, expired and already-listed batches, appends one
    ''' line per batch used, and prices each line with CalculateAmount.
    ''' </summary>
    Private Sub SplitItemToDiffBatch(ByVal medCode As String, Optional ByRef _DtProList As DataTable = Nothing, Optional ByRef _dtNewRow As DataRow = Nothing)
        Try
            Dim _dt As New DataTable
            Dim _BLL As New IndentBLL
            Dim _item As String = ""

            ' Batches come from the outlet in Session IndentOutletCode, like BindBatch.
            _dt = _BLL.GetBatchList(medCode, HttpContext.Current.Session("IndentOutletCode"), "", "", "")
            If _dt.Rows.Count > 0 Then
                ' A batch is dropped only when both whole and loose stock are zero or less; a
                ' batch with only loose stock remains.
                Dim _Rows = _dt.AsEnumerable().Where(Function(row) row.Field(Of Decimal)("ITN_QTY") <= 0 And row.Field(Of Decimal)("ITN_LOOSE") <= 0)
                For Each rw In _Rows
                    rw.Delete()
                Next
            End If
            ' AcceptChanges removes the deleted rows, so the count and indexes below see only
            ' usable batches.
            _dt.AcceptChanges()
            ' With no usable batch, a warning is shown and nothing is added.
            If _dt.Rows.Count = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Stock is not available');", False)
                _genfun.RunScript(Me, "$('#RptrDeptIssueTable_txt_MedList').focus();$('#RptrDeptIssueTable_txt_MedList').select();", False)
                Exit Sub
            End If
            If _dt.Rows.Count > 0 Then

                ' i is compared with 0 during allocation and is only reset to 0 below.
                Dim i As Integer = 0
                Dim _Dtprol As DataRow
                _item = _dtNewRow("Item")
                ' Requested whole and loose quantities come from the template row; Val turns empty
                ' text into 0.
                Dim _IssueQty As Decimal = Val(_dtNewRow("issueqty"))
                Dim _LooseQty As Integer = Val(_dtNewRow("looseqty"))
                ' Running totals of what has been allocated so far across batches.
                Dim _BatchIssueQty As Integer = 0
                Dim _BatchLooseIssueQty As Integer = 0
                ' An empty item description from the footer skips allocation entirely.
                If _item <> "" Then
                    For j As Integer = 0 To _dt.Rows.Count - 1
                        '-----------------------------------------------------------------------
                        If j > _dt.Rows.Count - 1 Then Exit For
                        ' Each new line starts at zero whole and zero loose quantity, so a batch
                        ' that contributes only one kind leaves the other at zero.
                        _Dtprol = _DtProList.NewRow
                        _Dtprol("issueqty") = "0"
                        _Dtprol("looseqty") = "0"
                        Dim _dtExp As DateTime
                        ' Skips forward past batches whose expiry date is before today. If every
                        ' remaining batch has expired, the method ends and only the lines already
                        ' added stay.
                        While True
                            _genfun.ConvertToDate(_dt.Rows(j)("Itd_Expdate").ToString, _dtExp, "dd/MM/yyyy")
                            If _dtExp < Date.Today Then
                                j = j + 1
                                If j > _dt.Rows.Count - 1 Then
                                    Exit Sub
                                End If
                            Else
                                Exit While
                            End If
                        End While
                        ' Key fields of the batch; the duplicate check below compares them with
                        ' the lines already listed.
                        Dim _batch1 As String = _dt.Rows(j)("Batch").ToString.Trim
                        Dim _it_code1 As String = _dt.Rows(j)("IT_CODE").ToString.Trim
                        Dim _docno1 As String = _dt.Rows(j)("ITC_DOCNO").ToString.Trim
                        Dim _doctype1 As String = _dt.Rows(j)("ITC_DOCTYPE").ToString.Trim
                        Dim _itcslno1 As String = _dt.Rows(j)("ITC_SLNO").ToString.Trim

                        If j > _dt.Rows.Count - 1 Then
                            _genfun.RunScript(Me, "ShowError('Warning','Requested quantity is not avalilable. Available quantity is  " & Val(_dt.Rows(j)("Itn_Qoh")) & " (No.)');", False)
                            CType(RptrDeptIssueTable.Controls(RptrDeptIssueTable.Controls.Count - 1).Controls(0).FindControl("txtQtyConsum"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                        'For checking item already added in list
                        Dim _batchList2 As Object
                        Dim _medcodeList2 As Object
                        Dim _docno2 As Object
                        Dim _doctype2 As Object
                        Dim _itcslno2 As Object
                        ' A batch already present in the list with the same item code, batch,
                        ' document number, document type and serial is removed. The next batch
                        ' then moves into index j and is checked in its place.
                        For k As Integer = 0 To _DtProList.Rows.Count - 1

                            With _DtProList
                                _batchList2 = .Rows(k)("Batch")
                                _medcodeList2 = .Rows(k)("MedCode")
                                _docno2 = .Rows(k)("Docno")
                                _doctype2 = .Rows(k)("Doctype")
                                _itcslno2 = .Rows(k)("ItcSlno")
                                ' Values come from the list as Object and are compared with
                                ' strings, so the comparison is done as text.
                                If _batchList2 = _batch1 And _medcodeList2 = _it_code1 And _docno2 = _docno1 And _doctype2 = _doctype1 And _itcslno2 = _itcslno1 Then
                                    _dt.Rows.RemoveAt(j)
                                    _dt.AcceptChanges()
                                    _genfun.RunScript(Me, "ShowError('Warning','Item already added');", False)
                                    ' Removing the last batch leaves nothing at index j, so the
                                    ' method ends.
                                    If j > _dt.Rows.Count - 1 Then Exit Sub
                                    _batch1 = _dt.Rows(j)("Batch").ToString.Trim
                                    _it_code1 = _dt.Rows(j)("IT_CODE").ToString.Trim
                                    _docno1 = _dt.Rows(j)("ITC_DOCNO").ToString.Trim
                                    _doctype1 = _dt.Rows(j)("ITC_DOCTYPE").ToString.Trim
                                    _itcslno1 = _dt.Rows(j)("ITC_SLNO").ToString.Trim
                                End If
                            End With
                        Next
                        'End of checking item already added in list

                        _Dtprol("Slno") = _DtProList.Rows.Count + 1
                        ' Each new line takes its batch, stock, price, pack, strip and break
                        ' fields from the chosen batch row.
                        _Dtprol("Batch") = _dt.Rows(j)("Batch").ToString
                        _Dtprol("Item") = _item
                        'SOLDEREX-47 Item Alias 
                        _Dtprol("Item_Alias") = _dtNewRow("Item_Alias")
                        _Dtprol("Qoh") = _dt.Rows(j)("Itn_Qty").ToString
                        _Dtprol("qohloose") = _dt.Rows(j)("Itn_loose").ToString
                        _Dtprol("Mcc_Desc") = _dt.Rows(j)("mcc_desc").ToString
                        _Dtprol("McCode") = _dt.Rows(j)("Mc_Code").ToString
                        _Dtprol("Mcc_Batchrqd") = _dt.Rows(j)("Mcc_Batchrqd").ToString
                        _Dtprol("Breakable") = _dt.Rows(j)("ITC_BREAKABLE")
                        _Dtprol("BreakQty") = _dt.Rows(j)("ITN_BREAKQTY")
                        _Dtprol("rate") = _dt.Rows(j)("Itn_Mrp")
                        _Dtprol("MedCode") = _dt.Rows(j)("IT_CODE").ToString
                        ' Line id is the list's row count plus one, taken before the row is added.
                        _Dtprol("ItemSlno") = _DtProList.Rows.Count + 1
                        _Dtprol("Docno") = _dt.Rows(j)("ITC_DOCNO").ToString
                        _Dtprol("Doctype") = _dt.Rows(j)("ITC_DOCTYPE").ToString
                        _Dtprol("ItcSlno") = _dt.Rows(j)("ITC_SLNO").ToString
                        _Dtprol("itnstrip") = _dt.Rows(j)("Itn_Strip").ToString
                        _Dtprol("itnpack") = _dt.Rows(j)("Itn_Pack").ToString
                        _Dtprol("mrptype") = _dt.Rows(j)("Itc_Mrptype").ToString
                        _Dtprol("itnmrp") = _dt.Rows(j)("Itn_Mrp")
                        _Dtprol("txcode") = _dt.Rows(j)("tx_Code")
                        _Dtprol("itemcode") = _dt.Rows(j)("It_Code")
                        ' These flags record whether this batch took any whole or loose quantity.
                        ' They decide below whether a partly filled batch is still added.
                        Dim _IsBatchAdded As Boolean = False
                        Dim _IsLooseBatchAdded As Boolean = False
                        ' With nothing requested, no line is made for any batch.
                        If _IssueQty > 0 Or _LooseQty > 0 Then
                            Dim _itnQty As Integer = _dt.Rows(j)("Itn_Qty").ToString
                            Dim _itnLoose As String = _dt.Rows(j)("Itn_Loose").ToString
                            ' Whole quantity goes only to batches with whole stock.
                            If _itnQty > 0 And _IssueQty > 0 Then
                                _IsBatchAdded = True
                                ' For example, a request of 25 with batches of 10 and 20: the
                                ' first batch has 25 remaining and takes all 10; the second has 15
                                ' remaining and takes 15.
                                Dim _remainingQty As Integer = _IssueQty - _BatchIssueQty
                                If _remainingQty > _itnQty Then
                                    _Dtprol("issueqty") = _itnQty
                                ElseIf i = 0 Then
                                    _Dtprol("issueqty") = _remainingQty
                                Else
                                    If _IssueQty <= _itnQty Then
                                        _Dtprol("issueqty") = _IssueQty
                                    Else
                                        _genfun.RunScript(Me, "ShowError('Warning','Requested quantity is not avalilable.Available quantity is  " & _itnQty & " (No.)');", False)
                                        Exit Sub
                                    End If
                                End If
                            End If
                            ' Loose quantity may come from a batch with either whole or loose
                            ' stock.
                            If (_itnQty > 0 Or _itnLoose > 0) And _LooseQty > 0 Then
                                _IsLooseBatchAdded = True
                                Dim _LooseQty1 As Integer = _LooseQty - _BatchLooseIssueQty
                                ' The remaining loose quantity is placed only if it does not
                                ' exceed the line's break quantity; otherwise the line keeps zero
                                ' loose.
                                If _LooseQty1 <= Convert.ToInt32(_Dtprol("BreakQty")) Then
                                    If Convert.ToDecimal(_dt.Rows(j)("ITN_LOOSE").ToString) > 0 Then
                                        ' When the batch has some loose stock and there is more
                                        ' than one batch, the line takes at most that loose stock.
                                        ' For example, 5 remaining with 3 loose gives 3, and 2 are
                                        ' left for later batches.
                                        If _LooseQty1 > Convert.ToDecimal(_dt.Rows(j)("ITN_LOOSE").ToString) And _dt.Rows.Count > 1 Then
                                            _Dtprol("looseqty") = Convert.ToDecimal(_dt.Rows(j)("ITN_LOOSE").ToString)
                                        Else
                                            _Dtprol("looseqty") = _LooseQty1
                                        End If
                                    Else
                                        _Dtprol("looseqty") = _LooseQty1
                                    End If
                                End If
                            End If
                            ' Both running totals include this line, whether or not it is finally
                            ' added.
                            _BatchIssueQty = _BatchIssueQty + Convert.ToDecimal(_Dtprol("issueqty"))
                            _BatchLooseIssueQty = _BatchLooseIssueQty + Convert.ToDecimal(_Dtprol("looseqty"))
                            ' A batch that contributed nothing is not added, and the loop moves to
                            ' the next batch.
                            If _BatchIssueQty + _BatchLooseIssueQty > 0 Then
                                ' Loose still short and this batch's loose stock below the
                                ' request: the line is added and the loop carries on to other
                                ' batches.
                                If _BatchLooseIssueQty < _LooseQty And _LooseQty > Convert.ToDecimal(_itnLoose) And _LooseQty > 0 Then
                                    If Not _IsLooseBatchAdded And _BatchLooseIssueQty < _LooseQty Then
                                        Continue For
                                    Else
                                        CalculateAmount(_Dtprol)
                                        _DtProList.Rows.Add(_Dtprol)
                                    End If
                                ElseIf _BatchIssueQty < _IssueQty And _IssueQty > Convert.ToDecimal(_itnQty) And _IssueQty > 0 Then
                                    ' Whole quantity still short and this batch's stock below the
                                    ' request: a contributing batch is added, and the loop
                                    ' continues for the rest.
                                    If Not _IsBatchAdded And _BatchIssueQty < _IssueQty Then
                                        Continue For
                                    Else
                                        CalculateAmount(_Dtprol)
                                        _DtProList.Rows.Add(_Dtprol)
                                    End If
                                Else
                                    ' Both requests are met, so the last line is added and the
                                    ' loop stops. For example, with 10 then 15 from two batches,
                                    ' the second batch ends the loop.
                                    CalculateAmount(_Dtprol)
                                    _DtProList.Rows.Add(_Dtprol)
                                    i = 0
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Prices one split line with the same type rules as AddRow and SaveData and stores the result
    ''' in ItAmount unformatted.
    ''' </summary>
    Private Sub CalculateAmount(ByRef _Dtprow As DataRow)
        Dim Amount As Double = 0
        Dim Mrp As Double
        Dim Strip As Double
        Dim Pack As Double
        Dim BreakQty As Integer
        Dim Breakable As String
        ' Whole and loose quantities are converted to Integer, so fractional quantities are
        ' rounded before pricing.
        Dim Issueqty As Integer = _Dtprow("issueqty")
        Dim Looseqty As Integer = _Dtprow("looseqty")
        Dim Mrptype As String = _Dtprow("mrptype")
        Mrp = _Dtprow("itnmrp")
        Pack = _Dtprow("itnpack")
        Strip = _Dtprow("itnstrip")
        Breakable = _Dtprow("Breakable")
        BreakQty = _Dtprow("BreakQty")
        ' For example, type N with mrp 5 and issue 4 gives 20. A type other than N or B with mrp
        ' 40, strip 10 and issue 2 gives 8.
        If Val(Issueqty) > 0 Then
            If Mrptype = "N" Then
                Amount = Val(Mrp) * Val(Issueqty)
            ElseIf Mrptype = "B" Then
                ' Pack and strip are Doubles compared with "0", so zero values are replaced by 1
                ' before dividing.
                Amount = (Mrp / (IIf(Pack = "0", "1", Pack)) / (IIf(Strip = "0", "1", Strip))) * Issueqty
            Else
                Amount = (Mrp / (IIf(Strip = "0", "1", Strip))) * Issueqty
            End If
        End If
        ' Loose units are priced only for breakable lines. For example, type B with mrp 120, pack
        ' 10, strip 2, break 4 and loose 2 adds 3.
        If Breakable = "Y" Then
            If Val(Looseqty) > 0 Then
                If (Mrptype = "N") Then
                    Amount = Amount + Mrp / BreakQty * Looseqty
                ElseIf (Mrptype = "B") Then
                    Amount = (Amount) + (Mrp / (IIf(Pack = "0", "1", Pack)) / (IIf(Strip = "0", "1", Strip)) / (IIf(BreakQty = "0", "1", BreakQty))) * Looseqty
                Else
                    Amount = (Amount) + ((Mrp / (IIf(Strip = "0", "1", Strip)) / (IIf(BreakQty = "0", "1", BreakQty))) * Looseqty)
                End If
            End If
        End If
        ' BtSplitByBatch sums this value from the table and formats it only for display.
        _Dtprow("ItAmount") = Amount
    End Sub
End Class
