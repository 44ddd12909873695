Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>Drives the page over HTTP as a browser with the page's script does: it keeps the form's fields, posts them back in full or async postbacks, and reads the startup scripts.</summary>
Public Class PageClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("DEPT_ISSUE_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/Indent/DeptWiseIssue.aspx"
    Public Const SignIn As String = "/Login.aspx?UserName=store%20user&HoCode=CL01&IndentOutletCode=ST01&IndentOutletName=Main%20Store"

    ''' <summary>
    ''' Each instance has its own cookie container, so the session cookie set while Open signs in is
    ''' sent with every later GET and POST from that instance. Two PageClient objects therefore hold
    ''' two separate sessions.
    ''' </summary>
    Private ReadOnly http As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(BaseUrl)}
    ''' <summary>
    ''' The form state that Post sends back, keyed by each control's full name; ReadFields fills it
    ''' the way a browser would fill it from the markup.
    ''' </summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)
    Public Html As String = ""
    ''' <summary>
    ''' Only Open sets this, and Post appends it, so every postback goes to the same URL and query
    ''' the page was opened with.
    ''' </summary>
    Private pageQuery As String = ""
    ''' <summary>
    ''' Load and each Post reset this, so assertions only see startup scripts from the latest
    ''' response.
    ''' </summary>
    Public Scripts As String = ""

    ''' <summary>Signs in through the stand-in, which redirects to the page with the query.</summary>
    Public Shared Function Open(Optional ByVal query As String = "", Optional ByVal signInExtra As String = "") As PageClient
        Dim client As New PageClient With {.pageQuery = query}
        ' SignIn already ends in a query string, so signInExtra must begin with "&". The return
        ' URL is escaped so that the page query's own "?" and "&" stay inside ReturnUrl; for
        ' example, "?a=1&b=2" travels as %3Fa%3D1%26b%3D2.
        client.Load(SignIn & signInExtra & "&ReturnUrl=" & Uri.EscapeDataString(PagePath & query))
        Return client
    End Function

    Public Sub Load(ByVal path As String)
        ' The handler follows redirects by default, so Html ends up as the markup of the page the
        ' sign-in redirects to, not the sign-in response itself.
        Html = http.GetStringAsync(path).Result
        Scripts = ""
        ' Fields is cleared before reading so that fields from a previous page never get posted
        ' with the new one.
        Fields.Clear()
        ReadFields(Html)
    End Sub

    ''' <summary>The full name of the field whose name ends with $id (a control inside a repeater), or id itself.</summary>
    Public Function Name(ByVal id As String) As String
        ' The first name attribute ending in "$" plus id wins: for "txt_batch", a name such as
        ' "Grid$ctl00$txt_batch" is returned. The id goes into the pattern as it is, so it should
        ' hold only plain name characters.
        Dim found As Match = Regex.Match(Html, "name=""([^""]*\$" & id & ")""")
        Return If(found.Success, found.Groups(1).Value, id)
    End Function

    ''' <summary>The name of a control in the n-th line of the item grid.</summary>
    Public Shared Function Row(ByVal n As Integer, ByVal id As String) As String
        ' The index is padded to two digits: Row(1, "DietListingimgEdit") gives
        ' "RptrDeptIssueTable$ctl01$DietListingimgEdit".
        Return "RptrDeptIssueTable$ctl" & n.ToString("00") & "$" & id
    End Function

    Public Sub SetField(ByVal id As String, ByVal value As String)
        ' A name not found on the page is still added under the bare id, so it is posted anyway.
        Fields(Name(id)) = value
    End Sub

    ''' <summary>An async postback of UpdatePanel1 for the control: kind "event" (__doPostBack), "button" (a submit button) or "image" (an image button).</summary>
    Public Sub Post(ByVal control As String, Optional ByVal kind As String = "event")
        ' The form is a copy, so postback-only keys such as ScriptManager1, __ASYNCPOST and the
        ' clicked button never stay in Fields to be resent by a later Post.
        Dim form As New Dictionary(Of String, String)(Fields)
        form("ScriptManager1") = "UpdatePanel1|" & control
        form("__ASYNCPOST") = "true"
        ' Buttons and image buttons are identified by their own form entries, so __EVENTTARGET
        ' stays empty for them.
        form("__EVENTTARGET") = If(kind = "event", control, "")
        form("__EVENTARGUMENT") = ""
        If kind = "button" Then form(control) = ""
        ' An image button posts name.x and name.y instead of its name; any coordinates count as a
        ' click.
        If kind = "image" Then form(control & ".x") = "5" : form(control & ".y") = "5"
        Dim request As New HttpRequestMessage(HttpMethod.Post, PagePath & pageQuery) With {.Content = New FormUrlEncodedContent(form)}
        ' This header makes the server answer with a delta of length|type|id|content| records
        ' instead of a full page; the loop below parses those records.
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Dim body As String = http.SendAsync(request).Result.Content.ReadAsStringAsync().Result
        Scripts = ""
        Dim pos As Integer = 0
        ' Content is taken by its declared length rather than by searching for a bar, because it
        ' may contain bars. For example, "5|hiddenField|__VIEWSTATE|abcde|" gives length 5, id
        ' __VIEWSTATE and content "abcde", and pos += 6 skips the content and its closing bar.
        While pos < body.Length
            Dim length As Integer = Integer.Parse(Part(body, pos))
            Dim type As String = Part(body, pos), id As String = Part(body, pos)
            Dim content As String = body.Substring(pos, length)
            pos += length + 1
            Select Case type
                Case "updatePanel"
                    Html = content
                    ' After a panel update, Html holds only the panel's markup, so Name, Lines and
                    ' Text then search only the panel. Fields whose names do not start with "__"
                    ' are dropped and re-read from the panel, while state fields such as
                    ' __VIEWSTATE are kept and updated by hiddenField records.
                    For Each key In Fields.Keys.Where(Function(k) Not k.StartsWith("__")).ToList()
                        Fields.Remove(key)
                    Next
                    ReadFields(content)
                Case "hiddenField" : Fields(id) = content
                ' All startup scripts are joined with newlines, so tests check for a script with
                ' Contains.
                Case "scriptStartupBlock" : Scripts &= content & vbLf
                ' Server errors and redirects in the async reply become exceptions, so the test
                ' fails at the postback that caused them; other record types are skipped.
                Case "error", "pageRedirect" : Throw New Exception(type & ": " & content)
            End Select
        End While
    End Sub

    ''' <summary>Calls a page method as the page's script does; answers what "d" holds (a string unquoted, else JSON).</summary>
    Public Function PageMethod(ByVal method As String, ByVal json As String) As String
        Dim response As HttpResponseMessage = http.PostAsync(PagePath & "/" & method, New StringContent(json, System.Text.Encoding.UTF8, "application/json")).Result
        ' Singleline lets the capture span newlines. A body that is not shaped as {"d":...} gives
        ' an empty group, so the method returns "".
        Dim d As String = Regex.Match(response.Content.ReadAsStringAsync().Result, "^\{""d"":(.*)\}$", RegexOptions.Singleline).Groups(1).Value
        ' A string result loses its quotes and has its backslash escapes undone; arrays, objects
        ' and numbers come back as raw JSON text.
        Return If(d.StartsWith(""""), Regex.Unescape(d.Substring(1, d.Length - 2)), d)
    End Function

    ''' <summary>Fills the entry row as a click on the batch's row of BindBatch's table does (getItemDetails), then sets the quantities.</summary>
    Public Sub PickBatch(ByVal itemCode As String, ByVal itemName As String, ByVal batch As String, ByVal qty As String, ByVal loose As String)
        ' Finds the GetItemList entry whose first element is itemCode and takes its third and
        ' fourth elements, each a single word character, as the batch-mandatory and CSSD flags. If
        ' nothing matches, both flags are set to "".
        Dim item As Match = Regex.Match(PageMethod("GetItemList", "{""prefix"":""" & itemCode & """}"), "\[""" & itemCode & """,""[^""]*"",""(\w)"",""(\w)""\]")
        Dim table As String = PageMethod("BindBatch", "{""itemCode"":""" & itemCode & """}")
        ' The BindBatch table is split at each "<tr " and the row whose hdn_batch holds the batch
        ' is kept. First throws when no row has it, so an unknown batch fails the test here.
        Dim row As String = Regex.Split(table, "<tr ").First(Function(r) r.Contains("id='hdn_batch' value='" & batch & "'"))
        ' Reads a single-quoted hidden value from that row, or "" when the id is absent.
        Dim hidden = Function(id As String) Regex.Match(row, "id='" & id & "' value='([^']*)'").Groups(1).Value
        ' These fields are set as the page's script sets them when a batch row is clicked; the
        ' quantities come last.
        SetField("txt_ItemAlias", itemCode) : SetField("txt_MedList", itemName) : SetField("hdnFooterMedCode", itemCode)
        SetField("hdnbatchMandatory", item.Groups(1).Value) : SetField("hid_CSSD", item.Groups(2).Value)
        SetField("txt_batch", batch) : SetField("hdn_batch", batch)
        SetField("txt_QOH", hidden("hdn_qoh")) : SetField("txt_qohloose", hidden("hdn_itnloose")) : SetField("hdn_ItnLoose", hidden("hdn_itnloose"))
        SetField("txt_Rate", hidden("hdn_itnMrp")) : SetField("hidMrp", hidden("hdn_itnMrp")) : SetField("hid_MrpType", hidden("hdn_mrptype"))
        SetField("hdn_ItnPack", hidden("hdn_itnpack")) : SetField("hdn_ItnStrip", hidden("hdn_itnstrip"))
        SetField("hdn_Breakable", hidden("hdn_breakable")) : SetField("hdn_BreakQty", hidden("hdn_breakqty"))
        SetField("hid_Doctype", hidden("hdn_itcDoctypeval")) : SetField("hid_docno", hidden("hdn_itcdocnoval")) : SetField("hid_itcSlno", hidden("hdn_itcSlno"))
        SetField("hid_mccode", hidden("hdn_mcCode")) : SetField("hid_txcode", hidden("hdn_txCode"))
        SetField("txt_IssueQty", qty) : SetField("txt_looseqty", loose)
    End Sub

    ''' <summary>Adds a line through the entry row's Add button.</summary>
    Public Sub AddLine(ByVal itemCode As String, ByVal itemName As String, ByVal batch As String, ByVal qty As String, Optional ByVal loose As String = "")
        PickBatch(itemCode, itemName, batch, qty, loose)
        ' The Add button's full name is resolved through Name because it may carry a container
        ' prefix.
        Post(Name("StoreReqImagebtnAdd"), "image")
    End Sub

    ''' <summary>The item lines shown in the grid, as text.</summary>
    Public Function Lines() As List(Of String)
        ' A grid line is a <tr> whose first left-aligned cell holds an input mentioning hdnItemId.
        ' The lazy match stops at that line's own </tr>, and then tags become spaces and
        ' whitespace is collapsed, so "<td>PCM500</td><td>10</td>" reads "PCM500 10".
        Return Regex.Matches(Html, "<tr>\s*<td style=""text-align: left;"">\s*<input[^>]*hdnItemId.*?</tr>", RegexOptions.Singleline).Cast(Of Match)().
            Select(Function(m) Regex.Replace(Regex.Replace(m.Value, "<[^>]+>", " "), "\s+", " ").Trim).ToList()
    End Function

    ''' <summary>The options of a drop-down list, as value=text.</summary>
    Public Function Options(ByVal name As String) As List(Of String)
        ' The name must be the full control name; an option such as value="WD02" with the text
        ' Ward is listed as "WD02=Ward".
        Dim list As String = Regex.Match(Html, "<select name=""" & name & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(list, "<option[^>]*value=""([^""]*)"">([^<]*)<").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & "=" & m.Groups(2).Value).ToList()
    End Function

    Public Function Text(ByVal id As String) As String
        ' Returns the text up to the first tag after the element with this id, decoded and
        ' trimmed: a span holding "1,120.00" gives "1,120.00", and an absent id gives "".
        Return Web.HttpUtility.HtmlDecode(Regex.Match(Html, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value).Trim
    End Function

    Private Sub ReadFields(ByVal markup As String)
        For Each input As Match In Regex.Matches(markup, "<input\b[^>]*>")
            Dim type As String = Attribute(input.Value, "type")
            ' These rules follow a browser: buttons are only sent when clicked, which Post adds
            ' itself, unchecked checkboxes are not sent, and checked ones send "on".
            If type = "submit" OrElse type = "image" OrElse type = "button" OrElse (type = "checkbox" AndAlso Not input.Value.Contains("checked")) Then Continue For
            ' Inputs without a name are skipped, and a later input with the same name overwrites
            ' an earlier one.
            If Attribute(input.Value, "name") <> "" Then Fields(Attribute(input.Value, "name")) = If(type = "checkbox", "on", Attribute(input.Value, "value"))
        Next
        For Each sel As Match In Regex.Matches(markup, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            ' A disabled select is not submitted, and any value it already has in Fields stays as
            ' it was.
            If sel.Groups(1).Value.Contains("disabled=") Then Continue For
            Dim options = Regex.Matches(sel.Groups(2).Value, "<option\b[^>]*>").Cast(Of Match)().Select(Function(o) o.Value).ToList()
            ' The selected option is used, or else the first one, as a browser shows it; a select
            ' with no options posts "".
            Dim chosen As String = If(options.FirstOrDefault(Function(o) o.Contains("selected")), options.FirstOrDefault())
            Fields(Attribute(sel.Groups(1).Value, "name")) = If(chosen Is Nothing, "", Attribute(chosen, "value"))
        Next
    End Sub

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        ' Only double-quoted attributes are read; the value is decoded, and a missing attribute
        ' gives "".
        Return Web.HttpUtility.HtmlDecode(Regex.Match(tag, "\b" & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    Private Shared Function Part(ByVal body As String, ByRef pos As Integer) As String
        ' Returns the text from pos up to the next bar and moves pos past that bar through ByRef,
        ' which advances Post's loop.
        Dim bar As Integer = body.IndexOf("|"c, pos)
        Dim value As String = body.Substring(pos, bar - pos)
        pos = bar + 1
        Return value
    End Function

    ''' <summary>Runs SQL on the page's database (checks and set-up of stock).</summary>
    Public Shared Function Sql(ByVal text As String, ByVal ParamArray args() As Object) As Object
        ' The connection string comes from DEPT_ISSUE_DB if it is set. Each call opens and closes
        ' its own connection, so no transaction spans two calls.
        Using con As New NpgsqlConnection(If(Environment.GetEnvironmentVariable("DEPT_ISSUE_DB"), "Host=127.0.0.1;Database=cas;Username=cas;Password=cas"))
            con.Open()
            Using cmd As New NpgsqlCommand(text, con)
                For i As Integer = 0 To args.Length - 1
                    ' Arguments are named p0, p1 and so on in order, and the SQL refers to them as
                    ' @p0 and @p1.
                    cmd.Parameters.AddWithValue("p" & i, args(i))
                Next
                ' Returns the first column of the first row; an UPDATE returns Nothing.
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Shared Function Stock(ByVal batch As String) As String
        ' Gives "qty+loose" for the batch in outlet ST01: with itn_qty 40 and itn_loose 7 the
        ' result is "40+7".
        Return CStr(Sql("SELECT itn_qty::int || '+' || itn_loose::int FROM item_stock WHERE ou_code = 'ST01' AND itc_batchno = @p0", batch))
    End Function
End Class
