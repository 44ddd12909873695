<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test a job of shared/JOBS.md, through the running site.</summary>
Public Class JobTests
    ''' <summary>
    ''' A start date early enough for history searches to take in every seeded issue, written
    ''' dd/MM/yyyy like the page's date boxes.
    ''' </summary>
    Private Shared ReadOnly LongAgo As String = "01/01/2000"

    ''' <summary>Searches past issues for the doc # and opens the one found (history command view).</summary>
    Friend Shared Sub ViewIssue(ByVal page As PageClient, ByVal docNo As String)
        ' Searches from LongAgo through today so that the doc # is the only limiting filter, then
        ' posts the listing's edit image to open the issue found.
        page.SetField("txtFDate", LongAgo)
        page.SetField("txtTDate", Date.Today.ToString("dd/MM/yyyy"))
        page.SetField("txtDocId", docNo)
        page.Post("ImgPendingSearch", "image")
        page.Post(page.Name("ListingimgEdit"), "image")
    End Sub

    ''' <summary>Saves the lines in the grid for Ward A and answers the doc # stored.</summary>
    Friend Shared Function SaveForWardA(ByVal page As PageClient) As String
        page.SetField("ddlOutlet", "WD01")
        ' The apostrophe checks that the received-by name is stored exactly as typed.
        ' SaveDeptWiseIssue undoes the page's doubled quotes before passing the parameter.
        page.SetField("txt_ReceivedBy", "Nurse O'Neil")
        page.Post("SaveButton")
        ' hdnSerial holds the serial of the issue just saved; the doc # is looked up from it.
        Return CStr(PageClient.Sql("SELECT im_no FROM dept_issue WHERE imc_slno::text = @p0", page.Fields("hdnSerial")))
    End Function

    <Fact>
    Public Sub OpenScreen()
        Dim page = PageClient.Open()
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy"), page.Text("div_date"))
        Assert.Equal("Main Clinic", page.Text("div_Clinic"))
        Assert.Equal("Store User", page.Text("div_Issuedby"))
        Assert.Equal("Main Store", page.Text("div_FromOutlet"))
        Assert.Equal("CL01", page.Fields("ddlClinic"))
        ' The list is "--Select--" and then CL01's outlets without the store, by description, as
        ' GetDeptIssueOutletList returns them.
        Assert.Equal({"--Select--=--Select--", "CS01=CSSD Unit", "DY01=Dialysis Unit", "WD01=Ward A", "WD02=Ward B"}, page.Options("ddlOutlet"))
        ' The seeded issue 000002 is expected in the page's opening HTML, while the entry grid
        ' starts empty.
        Assert.Contains("000002", page.Html)
        Assert.Empty(page.Lines())
    End Sub

    <Fact>
    Public Sub OpenScreenFromPharmacyOrDialysisOrWithoutSignIn()
        ' The shown issuing outlet follows the module: PB shows the pharmacy outlet name from the
        ' session, and CD shows the dialysis outlet's description.
        Assert.Equal("Pharmacy Store", PageClient.Open("?Module=PB", "&PHCode=ST01&PHOUTLET=Pharmacy%20Store").Text("div_FromOutlet"))
        Assert.Equal("Dialysis Unit", PageClient.Open("?Module=CD", "&OutletCode=DY01").Text("div_FromOutlet"))
        Dim anonymous As New PageClient
        anonymous.Load(PageClient.PagePath)
        Assert.Contains("Sign in (stand-in)", anonymous.Html)
    End Sub

    <Fact>
    Public Sub IssueAgainstRequest()
        Dim page = PageClient.Open("?srcslno=1")
        ' Replace drops the blank amount columns, so only line number, code, name and requested
        ' quantity are compared.
        Assert.Equal({"1 PCM500 Paracetamol 500mg Tab 20", "2 GLV01 Surgical Gloves (pair) 10"}, page.Lines().Select(Function(l) l.Replace(" 0.00", "")))
        ' Against a request, the destination outlet is fixed to the requesting outlet, WD01, and
        ' cannot be changed.
        Assert.Matches("<select name=""ddlOutlet""[^>]*disabled=""disabled""", page.Html)
        Assert.Contains("<option selected=""selected"" value=""WD01"">Ward A</option>", page.Html)
        ' Stock is read before saving so the test can check the exact decrease after the save and
        ' the exact restore after the cancel.
        Dim before = {PageClient.Stock("PC2405"), PageClient.Stock("GL2401")}
        ' What the page's script carries from the typed boxes and the picked batch into each line's hidden fields.
        For Each line In {New With {.Row = 1, .DocNo = "1003", .Slno = "1", .Batch = "PC2405", .Qty = "20", .Mrp = "22", .Strip = "10"},
                          New With {.Row = 2, .DocNo = "1005", .Slno = "1", .Batch = "GL2401", .Qty = "10", .Mrp = "15", .Strip = "1"}}
            Dim field = Sub(id As String, value As String) page.Fields(PageClient.Row(line.Row, id)) = value
            field("txtBatchItem", line.Batch) : field("hdnbatch", line.Batch) : field("txtIssueQty", line.Qty) : field("hdnissueqty", line.Qty)
            field("hidItcDoctype", "GRN") : field("hiditcDocno", line.DocNo) : field("hiditcItcSlno", line.Slno)
            field("hidItnMrp", line.Mrp) : field("hidstrip", line.Strip) : field("hidpack", "1")
        Next
        page.Post("SaveButton")
        Assert.Contains("ShowError('Info','Data Saved')", page.Scripts)
        ' Saving against request 1 sets its status to 'I', so it is no longer listed as pending.
        Assert.Equal("I", PageClient.Sql("SELECT rq_status FROM dept_request WHERE src_slno = 1"))
        Assert.Equal(Val(before(0)) - 20, Val(PageClient.Stock("PC2405")))
        Assert.Equal(Val(before(1)) - 10, Val(PageClient.Stock("GL2401")))
        ' The request view keeps Delete for the issue just saved.
        page.Post("BtnCancel")
        page.Post("MsgButton", "button")
        Assert.Contains("ShowError('Info','Cancelled successfully')", page.Scripts)
        ' After the cancel both batches are back at their starting stock, which shows
        ' CancelDeptIssue reversing SaveDeptWiseIssue exactly.
        Assert.Equal(before, {PageClient.Stock("PC2405"), PageClient.Stock("GL2401")})
    End Sub

    <Fact>
    Public Sub BindBatch()
        Dim page = PageClient.Open()
        ' BindBatch answers an HTML table of the item's batches. The earliest expiry comes first,
        ' matching the order of GetBatchList.
        Dim table As String = page.PageMethod("BindBatch", "{""itemCode"":""PCM500""}")
        Assert.Contains("onclick='getItemDetails(this);'", table)
        Assert.True(table.IndexOf("PC2402") < table.IndexOf("PC2405"), "earliest expiry first")
        Assert.Contains("Item Details Not Found.", page.PageMethod("BindBatch", "{""itemCode"":""NONE""}"))
        ' A description with an apostrophe stays whole in its hidden field.
        PageClient.Sql("UPDATE item SET itc_desc = 'Children''s Syrup' WHERE it_code = 'SYR100'; UPDATE item_category SET mcc_desc = 'Doctor''s Drugs' WHERE mc_code = 'DRG'")
        Try
            table = page.PageMethod("BindBatch", "{""itemCode"":""SYR100""}")
            ' The apostrophe is HTML-encoded as &#39;, so it cannot end the single-quoted value
            ' attribute early.
            Assert.Contains("id='hdn_itc_Desc' value='Children&#39;s Syrup'", table)
            Assert.Contains("id='hdn_mcc_desc' value='Doctor&#39;s Drugs'", table)
        Finally
            PageClient.Sql("UPDATE item SET itc_desc = 'Cough Syrup 100ml' WHERE it_code = 'SYR100'; UPDATE item_category SET mcc_desc = 'Drugs' WHERE mc_code = 'DRG'")
        End Try
    End Sub

    <Fact>
    Public Sub ItemListForTheEntryRow()
        Dim page = PageClient.Open()
        ' Each entry is code, name, batch-required flag and CSSD flag. The prefix matches anywhere
        ' in the code or name regardless of case, and "aspirin" matches no stocked item, giving an
        ' empty array.
        Assert.Equal("[[""PCM500"",""Paracetamol 500mg Tab"",""Y"",""0""]]", page.PageMethod("GetItemList", "{""prefix"":""para""}"))
        Assert.Equal("[[""GAU01"",""Gauze Swab"",""N"",""0""]]", page.PageMethod("GetItemList", "{""prefix"":""gau""}"))
        Assert.Equal("[[""CSS01"",""Dressing Set"",""Y"",""1""]]", page.PageMethod("GetItemList", "{""prefix"":""CSS""}"))
        Assert.Equal("[]", page.PageMethod("GetItemList", "{""prefix"":""aspirin""}"))
    End Sub

    <Fact>
    Public Sub AddLine()
        Dim page = PageClient.Open()
        page.AddLine("PCM500", "Paracetamol 500mg Tab", "PC2402", "3", "2")
        Assert.Equal({"1 PCM500 Paracetamol 500mg Tab PC2402 30 5 20 3 2 6.40"}, page.Lines())
        ' With one line, the total shown equals that line's amount.
        Assert.Equal("6.40", page.Text("div_amount"))
        Assert.Contains("disableReqFromList();", page.Scripts)
    End Sub

    <Fact>
    Public Sub SplitByBatch()
        Dim page = PageClient.Open()
        page.PickBatch("GAU01", "Gauze Swab", "GA2402", "30", "")
        page.SetField("txt_batch", "") : page.SetField("hdn_batch", "")
        page.Post(page.Name("StoreReqImagebtnAdd"), "image")
        ' Adding without a batch makes the page press the split button itself instead of adding
        ' the line.
        Assert.Contains("$('#btSplitByBatch').trigger('click');", page.Scripts)
        page.Post("btSplitByBatch", "button")
        ' The expired batch and the empty one are passed over; the earliest expiry goes first.
        Assert.Equal({"1 GAU01 Gauze Swab 15 0 5.00 15 0 75.00", "2 GAU01 Gauze Swab 25 0 6.00 15 0 90.00"}, page.Lines())
        Assert.Equal({"GA2402", "GA2403"}, {page.Fields(PageClient.Row(1, "hdnbatch")), page.Fields(PageClient.Row(2, "hdnbatch"))})

        page.PickBatch("BND01", "Crepe Bandage", "BN2301", "1", "")
        page.SetField("txt_batch", "") : page.SetField("hdn_batch", "")
        page.Post("btSplitByBatch", "button")
        ' The bandage has no batch that can be used, so the split issues nothing and warns.
        Assert.Contains("ShowError('Warning','Stock is not available')", page.Scripts)
    End Sub

    <Fact>
    Public Sub EditDeleteAndClearLines()
        Dim page = PageClient.Open()
        page.AddLine("AMX250", "Amoxicillin 250mg Cap", "AM2401", "4")
        page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "3")
        ' The total is 4 Amoxicillin at 5.00 (20.00) plus 3 pairs of gloves at 15.00 (45.00),
        ' which makes 65.00.
        Assert.Equal("65.00", page.Text("div_amount"))
        page.Post(PageClient.Row(1, "DietListingimgEdit"), "image")
        Assert.Equal("AMX250", page.Fields(page.Name("hdnFooterMedCode")))
        Assert.Equal("4", page.Fields(page.Name("txt_IssueQty")))
        page.SetField("txt_IssueQty", "6")
        page.Post(page.Name("StoreReqImagebtnAdd"), "image")
        ' Editing replaces row 1 instead of adding a row, so there are still two lines, and 6×5.00
        ' + 45.00 gives 75.00.
        Assert.Equal(2, page.Lines().Count)
        Assert.Equal("75.00", page.Text("div_amount"))
        page.Post(PageClient.Row(2, "DietListingimgDelete"), "image")
        ' Deleting the gloves row leaves only the Amoxicillin line, and the total falls to its
        ' 30.00.
        Assert.Equal({"1 AMX250 Amoxicillin 250mg Cap 200 0 500.00 6 30.00"}, page.Lines())
        Assert.Equal("30.00", page.Text("div_amount"))
        page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "")
        page.Post(page.Name("StoreReqImagebtnClear"), "image")
        Assert.Equal("", page.Fields(page.Name("txt_MedList")))
        Assert.Equal("", page.Fields(page.Name("hdnFooterMedCode")))
    End Sub

    <Fact>
    Public Sub ChangeClinicOutletAndSearchClinic()
        Dim page = PageClient.Open()
        page.SetField("ddlOutlet", "CS01")
        page.Post("ddlOutlet")
        ' Picking the CSSD outlet puts its type 'C' into hdnOutType, after which the CSSD item
        ' Dressing Set can be added.
        Assert.Equal("C", page.Fields("hdnOutType"))
        page.PickBatch("CSS01", "Dressing Set", "CS2401", "1", "")
        page.Post(page.Name("StoreReqImagebtnAdd"), "image")
        Assert.Single(page.Lines())

        page = PageClient.Open()
        page.SetField("ddlClinic", "CL02")
        page.Post("ddlClinic")
        ' Changing the clinic reloads the outlet list with that clinic's outlets that are not
        ' stores.
        Assert.Equal({"--Select--=--Select--", "WD11=North Ward"}, page.Options("ddlOutlet"))
        page.SetField("ddlSearchClinic", "CL02")
        page.Post("ddlSearchClinic")
        Assert.Equal({"--Select--=--Select--", "WD11=North Ward"}, page.Options("ddlSearchOutlet"))
        Assert.Contains("ChagePageView();", page.Scripts)
    End Sub

    <Fact>
    Public Sub SaveAndPrint()
        Dim page = PageClient.Open()
        Dim before As String = PageClient.Stock("GL2401")
        page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "4")
        Dim docNo As String = SaveForWardA(page)
        Assert.Contains("ShowError('Info','Data Saved')", page.Scripts)
        Assert.Contains("UserMsgBox('Do you want to print ?','Print Confirmation')", page.Scripts)
        ' After a save the grid is empty and the outlet is reset, ready for the next issue.
        Assert.Empty(page.Lines())
        Assert.Equal("--Select--", page.Fields("ddlOutlet"))
        Assert.Equal(Val(before) - 4, Val(PageClient.Stock("GL2401")))
        Assert.Equal("Nurse O'Neil", PageClient.Sql("SELECT imc_recv FROM dept_issue WHERE im_no = @p0", docNo))
        Assert.Matches("^\d{6}$", docNo)

        ' The state "Print" tells the confirmation's MsgButton post to print instead of
        ' cancelling.
        Assert.Equal("Print", page.Fields("hdnActionState"))
        page.Post("MsgButton", "button")
        Assert.Contains("PrintData();", page.Scripts)
    End Sub

    <Fact>
    Public Sub SearchPastIssues()
        Dim page = PageClient.Open()
        page.SetField("txtFDate", LongAgo)
        page.Post("ImgPendingSearch", "image")
        Assert.Contains("000001", page.Html)
        Assert.Contains("<b>Cancelled</b>", page.Html)
        Assert.Contains("ChagePageView();", page.Scripts)
        page.SetField("ddlSearchOutlet", "WD02")
        page.Post("ImgPendingSearch", "image")
        Assert.Contains("000002", page.Html)
        Assert.DoesNotContain("000001", page.Html)
        page.SetField("ddlSearchOutlet", "--Select--")
        page.SetField("txtDocId", "3")
        page.Post("ImgPendingSearch", "image")
        ' The typed "3" is padded to six digits, because the history search compares im_no
        ' exactly.
        Assert.Equal("000003", page.Fields("txtDocId"))
        Assert.DoesNotContain("000001", page.Html)
        Assert.Contains("title='Cancelled'", page.Html)
    End Sub

    <Fact>
    Public Sub ViewPastIssue()
        Dim page = PageClient.Open()
        ViewIssue(page, "1")
        ' The regex sets the current-stock column to 10, since other tests move GL2401's stock, so
        ' that only the issued values are compared.
        Assert.Equal({"1 GLV01 Surgical Gloves (pair) 10 0 15.00 10 0 150.00"}, page.Lines().Select(Function(l) System.Text.RegularExpressions.Regex.Replace(l, " \d+ 0 15.00", " 10 0 15.00")))
        Assert.Equal("150.00", page.Text("div_amount"))
        Assert.Matches("<option selected=""selected"" value=""WD01"">", page.Html)
        Assert.Equal("Nurse Asha", page.Fields("txt_ReceivedBy"))
        ' A viewed issue is read-only: received-by is disabled and there is no save button.
        Assert.Matches("<input name=""txt_ReceivedBy""[^>]*disabled", page.Html)
        Assert.DoesNotContain("name=""btnSave""", page.Html)
        ViewIssue(page, "3")
        Assert.Contains("ShowError('Info','Cancelled Issue')", page.Scripts)
    End Sub

    <Fact>
    Public Sub DeleteIssue()
        Dim page = PageClient.Open()
        Dim before As String = PageClient.Stock("GL2401")
        page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "7")
        Dim docNo As String = SaveForWardA(page)
        ViewIssue(page, docNo)
        page.Post("BtnCancel")
        ' BtnCancel only asks for confirmation and sets hdnActionState to Cancel. The cancel
        ' itself runs on the MsgButton post that follows.
        Assert.Contains("UserMsgBox('Do you want to delete ?','Delete Confirmation')", page.Scripts)
        Assert.Equal("Cancel", page.Fields("hdnActionState"))
        page.Post("MsgButton", "button")
        Assert.Contains("ShowError('Info','Cancelled successfully')", page.Scripts)
        Assert.Equal(before, PageClient.Stock("GL2401"))
    End Sub

    <Fact>
    Public Sub NewAndClear()
        ' New and Back must both clear the lines, the outlet and the total.
        For Each button In {"btnReset", "BackButton"}
            Dim page = PageClient.Open()
            page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "2")
            page.SetField("ddlOutlet", "WD02")
            page.Post(button)
            Assert.Empty(page.Lines())
            Assert.Equal("--Select--", page.Fields("ddlOutlet"))
            Assert.Equal("", page.Text("div_amount"))
        Next
    End Sub
End Class
