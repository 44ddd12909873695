''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests
    ''' <summary>
    ''' Each row gives the item, batch, issue and loose quantities, the number of Add clicks and the
    ''' warning expected from the last click.
    ''' </summary>
    <Theory>
    <InlineData("", "", "1", "", 1, "Select Any Item")>
    <InlineData("PCM500", "", "1", "", 1, "Please Select Batch#")>
    <InlineData("CSS01", "CS2401", "1", "", 1, "Issue Restricted to CSSD Outlet Only")>
    <InlineData("PCM500", "PC2402", "", "", 1, "Enter Issue Qty or Loose Qty")>
    <InlineData("PCM500", "PC2402", "999", "", 1, "Issue Qty should not be greater than selected Batch Qty")>
    <InlineData("PCM500", "PC2402", "1", "11", 1, "Issue Loose Qty should be less than or equal to Breakable Qty")>
    <InlineData("SYR100", "SY2401", "", "4", 1, "Issue Loose Qty should be less than or equal to Loose Qty on Hand")>
    <InlineData("PCM500", "PC2402", "1", "", 2, "Request Already Added")>
    Public Sub AddRowRefusesAnEntryRowThatBreaksARule(ByVal item As String, ByVal batch As String, ByVal qty As String, ByVal loose As String, ByVal times As Integer, ByVal warning As String)
        Dim page = PageClient.Open()
        For i As Integer = 1 To times
            ' With an empty batch, PickBatch still needs a batch row to copy from, so it uses
            ' PC2402, and the next line clears the batch again.
            If item <> "" Then page.PickBatch(item, item, If(batch = "", "PC2402", batch), qty, loose)
            If batch = "" Then page.SetField("txt_batch", "") : page.SetField("hdn_batch", "")
            page.Post(page.Name("StoreReqImagebtnAdd"), "image")
        Next
        Assert.Contains("ShowError('Warning','" & warning & "')", page.Scripts)
        ' A refused Add adds nothing, so one click leaves 0 lines and the duplicate case leaves
        ' only the first line.
        Assert.Equal(times - 1, page.Lines().Count)
    End Sub

    <Theory>
    <InlineData("AMX250", "AM2401", "4", "", "20.00")>
    <InlineData("SYR100", "SY2402", "2", "1", "135.00")>
    Public Sub AmountFollowsTheMrpType(ByVal item As String, ByVal batch As String, ByVal qty As String, ByVal loose As String, ByVal amount As String)
        Dim page = PageClient.Open()
        page.AddLine(item, item, batch, qty, loose)
        ' The amount is read as the page shows it, with two decimals.
        Assert.Equal(amount, page.Text("div_amount"))
    End Sub

    <Fact>
    Public Sub TotalAmountPastAThousandFollowsAddEditAndDelete()
        ' Amounts show with a group separator (1,000.00): every step must read them back whole.
        Dim page = PageClient.Open()
        page.AddLine("AMX250", "Amoxicillin 250mg Cap", "AM2401", "200")
        page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "4")
        page.AddLine("SYR100", "Cough Syrup 100ml", "SY2402", "1")
        ' Row 1 is the Amoxicillin line at 5.00 a unit (4 units show 20.00 above): 200 × 5.00 =
        ' 1,000.00, plus 120.00 for the other two lines.
        Assert.Equal("1,120.00", page.Text("div_amount"))
        page.Post(PageClient.Row(1, "DietListingimgEdit"), "image")
        page.SetField("txt_IssueQty", "190")
        page.Post(page.Name("StoreReqImagebtnAdd"), "image")
        ' Editing 200 down to 190 removes 10 × 5.00, so 1,120.00 falls to 1,070.00.
        Assert.Equal("1,070.00", page.Text("div_amount"))
        page.AddLine("PCM500", "Paracetamol 500mg Tab", "PC2405", "10")
        ' Row 4 is the Paracetamol line just added, so deleting it brings the total back to
        ' 1,070.00.
        page.Post(PageClient.Row(4, "DietListingimgDelete"), "image")
        Assert.Equal("1,070.00", page.Text("div_amount"))
    End Sub

    <Fact>
    Public Sub SplitTotalsTheLinesAndPassesOverABatchAlreadyAdded()
        Dim page = PageClient.Open()
        page.AddLine("GLV01", "Surgical Gloves (pair)", "GL2401", "2")
        ' Gauze Swab's first batch is expired: the check of batches already on the list must look past it.
        For Each qty In {"30", "100"}
            page.PickBatch("GAU01", "Gauze Swab", "GA2402", qty, "")
            ' The batch is cleared so that the split picks the batches itself.
            page.SetField("txt_batch", "") : page.SetField("hdn_batch", "")
            page.Post("btSplitByBatch", "button")
        Next
        ' Scripts only holds the last postback's scripts, so this warning comes from the second
        ' split.
        Assert.Contains("ShowError('Warning','Item already added')", page.Scripts)
        Assert.Equal(3, page.Lines().Count)
        Assert.Equal("195.00", page.Text("div_amount"))
    End Sub

    <Fact>
    Public Sub LooseShortOfStockOpensAUnitAndCancelPutsAllBack()
        Dim page = PageClient.Open()
        Dim before As String = PageClient.Stock("PC2402")
        Dim qty As Integer = CInt(before.Split("+"c)(0)), loose As Integer = CInt(before.Split("+"c)(1))
        ' Asking for 3 loose more than are on hand makes one unit open. The stock check below
        ' expects quantity to fall by 3 (2 issued plus 1 opened) and loose to end at 10 − 3 = 7.
        page.AddLine("PCM500", "Paracetamol 500mg Tab", "PC2402", "2", CStr(loose + 3))
        Dim docNo As String = JobTests.SaveForWardA(page)
        Assert.Equal((qty - 3) & "+" & (10 - 3), PageClient.Stock("PC2402"))
        JobTests.ViewIssue(page, docNo)
        ' The cancel is confirmed through the message box's button.
        page.Post("BtnCancel")
        page.Post("MsgButton", "button")
        Assert.Equal(before, PageClient.Stock("PC2402"))
    End Sub

    <Fact>
    Public Sub SaveRefusesWithoutOutletOrLinesAndWhenTheStockIsGone()
        Dim page = PageClient.Open()
        page.Post("SaveButton")
        ' The double space is part of the page's message, and Contains needs it exactly.
        Assert.Contains("ShowError('Warning','Select Any  Outlet')", page.Scripts)
        page.SetField("ddlOutlet", "WD02")
        page.Post("SaveButton")
        Assert.Contains("ShowError('Warning','Add Any Item')", page.Scripts)
        page.AddLine("AMX250", "Amoxicillin 250mg Cap", "AM2401", "5")
        ' The real quantity is kept so that Finally can restore it even when an assertion fails.
        Dim before As Object = PageClient.Sql("SELECT itn_qty FROM item_stock WHERE itc_batchno = 'AM2401'")
        Try
            ' Stock is dropped to 4, below the 5 on the line already added, so the check at save
            ' time fails.
            PageClient.Sql("UPDATE item_stock SET itn_qty = 4 WHERE itc_batchno = 'AM2401'")
            page.Post("SaveButton")
            Assert.Contains("ShowError('Error','Cannot Saved')", page.Scripts)
            ' A failed save deducts nothing, so the stock stays at the 4 set above.
            Assert.Equal("4", PageClient.Stock("AM2401").Split("+"c)(0))
        Finally
            PageClient.Sql("UPDATE item_stock SET itn_qty = @p0 WHERE itc_batchno = 'AM2401'", before)
        End Try
    End Sub

    <Theory>
    <InlineData("1", "ShowError('Warning','Stock process already done. Cannot delete the department issue')")>
    <InlineData("2", "ShowError('Info','Already Issued,Cannot Cancelled')")>
    <InlineData("3", "ShowError('Info','Already Cancelled')")>
    Public Sub DeleteRefusesAProcessedMonthATakenInOrACancelledIssue(ByVal docNo As String, ByVal answer As String)
        Dim page = PageClient.Open()
        JobTests.ViewIssue(page, docNo)
        page.Post("BtnCancel")
        ' The confirmation button is posted only when the page asks for confirmation; refusals
        ' arrive straight after BtnCancel.
        If page.Fields("hdnActionState") = "Cancel" Then page.Post("MsgButton", "button")
        Assert.Contains(answer, page.Scripts)
    End Sub
End Class
