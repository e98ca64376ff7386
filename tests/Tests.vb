Imports System.Data
Imports System.IO
Imports System.Net.Http
Imports System.Text.RegularExpressions

' Runs each job of the site over HTTP against the site as start.sh serves it.
Module Tests

    ''' <summary>
    ''' Every job requests or posts back this one page, so the site must already be listening at
    ''' this address.
    ''' </summary>
    Private Const PageUrl As String = "http://127.0.0.1:8080/AddBeneficiary.aspx"
    ''' <summary>
    ''' Climbs four directories from the build output to the folder holding src, reaching the same
    ''' XML file that Session_Start loads.
    ''' </summary>
    Private ReadOnly AccountListPath As String = Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", "src", "App_Data", "AccountList.xml")

    ''' <summary>
    ''' Returns 0 only when every job passes and 1 otherwise, so a script can treat the result as an
    ''' exit code.
    ''' </summary>
    Function Main() As Integer
        Dim jobs As New Dictionary(Of String, Action) From {
            {"the page shows the form inside the master with the account list", AddressOf PageShowsFormAndAccounts},
            {"Save marks the empty required fields and Cancel does not", AddressOf SaveValidatesAndCancelDoesNot},
            {"a missing accounts table shows the error in the message box", AddressOf MissingAccountsTableShowsError}
        }
        Dim passed As Integer = 0
        For Each job In jobs
            ' A failing job is caught and reported, and the remaining jobs still run.
            Try
                job.Value.Invoke()
                passed += 1
                Console.WriteLine("passed: " & job.Key)
            Catch ex As Exception
                Console.WriteLine("FAILED: " & job.Key & ": " & ex.Message)
            End Try
        Next
        Console.WriteLine(String.Format("{0} passed, {1} failed", passed, jobs.Count - passed))
        ' For example, 2 of 3 passing prints "2 passed, 1 failed" and returns 1.
        Return If(passed = jobs.Count, 0, 1)
    End Function

    Private Sub PageShowsFormAndAccounts()
        Dim page As String = GetPage(New HttpClient())
        Check(page.Contains("App_Themes/bank_theme1/bank_theme1.css"), "no theme stylesheet")
        ' The ctl00 prefix is the id ASP.NET gives controls placed in the master page.
        Check(page.Contains("id=""ctl00_uxHorizontalMenu_uxAddBeneficiary"" href=""AddBeneficiary.aspx"""), "no horizontal menu")
        Check(page.Contains("id=""ctl00_uxVerticalMenu_uxAddBeneficiary"" href=""AddBeneficiary.aspx"""), "no vertical menu")
        Dim rows(,) As String = {{"From Account", "uxFromAcc"}, {"Balance", "uxBalance"}, {"Branch", "uxBranch"},
            {"Beneficiary Account No", "uxBeneficiaryAccNo"}, {"Beneficiary Name", "uxBeneficiaryNm"}, {"Amount", "uxAmount"}}
        For i As Integer = 0 To rows.GetUpperBound(0)
            ' Matches a row whose first cell holds the label and whose second cell begins with an
            ' element carrying the control's id inside the CPH_HelpDesk placeholder.
            Dim row As String = "<tr>\s*<td[^>]*>\s*" & rows(i, 0) & "\s*</td>\s*<td[^>]*>\s*<[^>]* id=""ctl00_CPH_HelpDesk_" & rows(i, 1) & """"
            Check(Regex.IsMatch(page, row), rows(i, 0) & " is not in a row beside its control")
        Next
        Dim accounts As New DataSet()
        accounts.ReadXml(AccountListPath)
        ' Table 1 holds the accounts, as Session_Start loads them; each FullAccountNumber must be
        ' offered with its value equal to its text.
        For Each account As DataRow In accounts.Tables(1).Rows
            Dim number As String = account("FullAccountNumber")
            Check(page.Contains("<option value=""" & number & """>" & number & "</option>"), number & " is not offered")
        Next
    End Sub

    Private Sub SaveValidatesAndCancelDoesNot()
        Dim client As New HttpClient()
        ' All three posts reuse the hidden fields of this one fetched page, so each posts back the
        ' freshly loaded form.
        Dim page As String = GetPage(client)
        ' Both text fields are blank, so both required marks are expected.
        Check(CountMarks(Post(client, page, "uxSave", "", "")) = 2, "Save with empty fields does not mark both")
        Dim saved As String = Post(client, page, "uxSave", "00990100123", "Ravi Kumar", "00110200361")
        Check(CountMarks(saved) = 0, "Save with both filled marks a field")
        ' The account chosen in the post must still be selected in the page that comes back.
        Check(saved.Contains("<option selected=""selected"" value=""00110200361"">"), "Save loses the chosen account")
        Check(CountMarks(Post(client, page, "uxCancel", "", "")) = 0, "Cancel marks a field")
    End Sub

    Private Sub MissingAccountsTableShowsError()
        ' The original text is restored in Finally, so the shared file is put back even when a
        ' check fails.
        Dim original As String = File.ReadAllText(AccountListPath)
        Try
            Dim accounts As New DataSet()
            accounts.ReadXml(AccountListPath)
            accounts.Tables.RemoveAt(1)
            accounts.WriteXml(AccountListPath)
            ' A new HttpClient has its own cookies, so the site starts a new session and
            ' Session_Start rereads the altered file.
            Dim page As String = GetPage(New HttpClient())
            Check(page.Contains("ctl00_CPH_HelpDesk_uxPanelBeneficiary"), "the page did not open")
            ' The expected text is the error for a missing table 1, passed through MessageBox.Show
            ' into the startup script.
            Check(page.Contains("alert(""Cannot find table 1."");"), "the message box does not carry the error")
        Finally
            File.WriteAllText(AccountListPath, original)
        End Try
    End Sub

    Private Function GetPage(ByVal client As HttpClient) As String
        Return client.GetStringAsync(PageUrl).Result
    End Function

    ' Posts the page back as the browser does when the button is clicked.
    Private Function Post(ByVal client As HttpClient, ByVal page As String, ByVal button As String, ByVal accountNo As String, ByVal name As String, Optional ByVal fromAcc As String = Nothing) As String
        Dim fields As New Dictionary(Of String, String)
        ' Copies each hidden input by name so the server accepts the postback; the pattern needs
        ' the attributes in the order type, name, id, value.
        For Each hidden As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            fields(hidden.Groups(1).Value) = hidden.Groups(2).Value
        Next
        ' Posting the button's name with a value is how the server tells which button was clicked.
        fields("ctl00$CPH_HelpDesk$" & button) = button
        fields("ctl00$CPH_HelpDesk$uxBeneficiaryAccNo") = accountNo
        fields("ctl00$CPH_HelpDesk$uxBeneficiaryNm") = name
        ' Without fromAcc, the drop-down is left out of the post.
        If fromAcc IsNot Nothing Then fields("ctl00$CPH_HelpDesk$uxFromAcc") = fromAcc
        Dim response As HttpResponseMessage = client.PostAsync(PageUrl, New FormUrlEncodedContent(fields)).Result
        ' A non-success status throws here and fails the job.
        Return response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    Private Function CountMarks(ByVal page As String) As Integer
        ' Counts each span whose whole text is an asterisk, taken as one marked field.
        Return Regex.Matches(page, ">\*</span>").Count
    End Function

    Private Sub Check(ByVal condition As Boolean, ByVal failure As String)
        ' The exception carries the failure text to Main's catch, which prints it.
        If Not condition Then Throw New Exception(failure)
    End Sub
End Module
