Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Web

''' <summary>The site as the README starts it (run.sh), on a port of its own, and the sqlite3 lines that add its users and leads.</summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' A fixed port, passed to run.sh as the PORT variable and used by Url, so the site under test
    ''' answers at a known place.
    ''' </summary>
    Public Const Port As Integer = 18080
    ''' <summary>
    ''' Four parent folders up from the test output folder: the folder that holds run.sh and
    ''' src/App_Data.
    ''' </summary>
    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Private ReadOnly _run As Process

    Public Sub New()
        ' UseShellExecute must be False for EnvironmentVariables to reach the new process.
        Dim start As New ProcessStartInfo("bash", "run.sh") With {.WorkingDirectory = Root, .UseShellExecute = False}
        start.EnvironmentVariables("PORT") = Port.ToString()
        _run = Process.Start(start)
        Using client As New HttpClient
            ' 240 attempts with 500 ms sleeps wait about two minutes, plus request time, for the
            ' site to answer.
            For attempt As Integer = 1 To 240
                Try
                    ' A refused connection surfaces from .Result as an AggregateException and is
                    ' retried, as is a non-success status.
                    If client.GetAsync(Url("/Login.aspx")).Result.IsSuccessStatusCode Then Return
                Catch ex As AggregateException
                End Try
                Thread.Sleep(500)
            Next
        End Using
        ' A constructor that throws leaves no object for xUnit to dispose, so the site process is
        ' stopped here before the timeout is raised.
        Dispose()
        Throw New TimeoutException("The site did not start.")
    End Sub

    Public Function Url(ByVal path As String) As String
        Return "http://127.0.0.1:" & Port & path
    End Function

    ''' <summary>
    ''' Runs the sqlite3 shell on the site's own database file with the text on standard input, and
    ''' returns what it printed, trimmed.
    ''' </summary>
    Public Function Sql(ByVal text As String) As String
        Dim start As New ProcessStartInfo("sqlite3", "src/App_Data/Emr.db") With {
            .WorkingDirectory = Root, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using sqlite As Process = Process.Start(start)
            sqlite.StandardInput.Write(text)
            ' Closing standard input ends the shell's input, so it runs the statements and exits.
            sqlite.StandardInput.Close()
            ' Output is read to the end before WaitForExit, so the shell cannot block on a full
            ' output pipe while this waits for it.
            Dim output As String = sqlite.StandardOutput.ReadToEnd()
            sqlite.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>A new lead, and the address of the page for it.</summary>
    Public Function NewLead(ByRef ldcSlno As String) As String
        ' All three statements run in one sqlite3 session, so last_insert_rowid gives the new
        ' MKLEAD row; JT is added only once, and LDC_NO is numbered from the lead count, e.g. 3
        ' leads give 'LD-3'.
        ldcSlno = Sql("INSERT OR IGNORE INTO USERS VALUES ('JT', 'Job Tester'); INSERT INTO MKLEAD (LDC_NO) VALUES ('LD-' || (SELECT COUNT(*) FROM MKLEAD)); SELECT last_insert_rowid();")
        Return "/SM/LeadCommunication.aspx?ldcslno=" & ldcSlno
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Waits for the kill command itself, then up to 30 seconds for the bash process to end.
        Process.Start("kill", _run.Id.ToString()).WaitForExit()
        _run.WaitForExit(30000)
    End Sub
End Class

''' <summary>
''' All tests share one running site and its database, so each makes its own lead and signs in with
''' its own hospital code.
''' </summary>
Public Class SiteTests
    Implements IClassFixture(Of Site)

    Private ReadOnly _site As Site
    ''' <summary>
    ''' The cookie container keeps the session cookie set at sign-in, so later requests from this
    ''' client are signed in; xUnit makes a new instance, and so a new client, for each test.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})

    Public Sub New(ByVal site As Site)
        _site = site
    End Sub

    Private Function OpenSignedIn(ByVal page As String, ByVal hoCode As String) As String
        ' The login handler stores both codes in the session and redirects to ReturnUrl, which
        ' HttpClient follows, so the result is the page's HTML; ReturnUrl is encoded so the page's
        ' own query string stays part of the value.
        Return _client.GetStringAsync(_site.Url("/Login.aspx?UserCode=JT&HoCode=" & hoCode & "&ReturnUrl=" & HttpUtility.UrlEncode(page))).Result
    End Function

    ''' <summary>Posts the form back as a browser does: the hidden fields of the page, then the given fields.</summary>
    Private Function PostBack(ByVal page As String, ByVal html As String, ByVal ParamArray fields() As String) As String
        Dim form As New Dictionary(Of String, String)
        ' Hidden inputs hold the page's WebForms state fields, which a postback must send back;
        ' values are HTML-decoded because the page writes them encoded in attributes.
        For Each input As Match In Regex.Matches(html, "<input[^>]*type=""hidden""[^>]*>")
            Dim name As Match = Regex.Match(input.Value, " name=""([^""]*)""")
            If name.Success Then form(name.Groups(1).Value) = HttpUtility.HtmlDecode(Regex.Match(input.Value, " value=""([^""]*)""").Groups(1).Value)
        Next
        ' fields are name, value pairs; a later name overwrites an earlier one, including a hidden
        ' field such as __EVENTTARGET.
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Return _client.PostAsync(_site.Url(page), New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Options(ByVal html As String, ByVal list As String) As String()
        ' Lazy .*? with Singleline stops at the first </select> after the named list, so only that
        ' list's options are taken, in page order.
        Dim selectHtml As String = Regex.Match(html, "<select name=""" & list & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(selectHtml, ">([^<]*)</option>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Shared Function InputValue(ByVal html As String, ByVal id As String) As String
        ' Matches only when id comes before value in the tag; with no match the result is an empty
        ' string.
        Return Regex.Match(html, "<input[^>]* id=""" & id & """[^>]* value=""([^""]*)""").Groups(1).Value
    End Function

    Private Function SaveFields(ByVal html As String, ByVal status As String) As String()
        ' txtRegDate is sent back as the page showed it, and btSave with its caption, so the post
        ' counts as a click on Save.
        Return {"cmbLeadStatus", status, "cmbPurpose", "P2", "cmbleadRslt", "R1", "cmbPrefCom", "C1",
                "txtdescription", "Asked for a call on Monday", "txtFollowupDate", "20/12/2026",
                "txtRegDate", InputValue(html, "txtRegDate"), "btSave", "Save [Alt+S]"}
    End Function

    <Fact>
    Public Sub OpenShowsTheListsTheDateTheLeadAndTheNextNumber()
        Dim ldcSlno As String = Nothing
        Dim page As String = _site.NewLead(ldcSlno)

        Dim html As String = OpenSignedIn(page, "OPEN")

        ' Each list starts with --Select--, then the descriptions from its lookup table.
        Assert.Equal({"--Select--", "Enquiry", "Appointment", "Follow up", "Feedback"}, Options(html, "cmbPurpose"))
        Assert.Equal({"--Select--", "Open", "Interested", "Not interested", "Converted"}, Options(html, "cmbLeadStatus"))
        Assert.Equal({"--Select--", "Reached", "No answer", "Call back later"}, Options(html, "cmbleadRslt"))
        Assert.Equal({"--Select--", "Phone", "Email", "SMS", "Visit"}, Options(html, "cmbPrefCom"))
        Assert.Equal(DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), InputValue(html, "txtRegDate"))
        Assert.Equal(_site.Sql("SELECT LDC_NO FROM MKLEAD WHERE LDC_SLNO = " & ldcSlno), InputValue(html, "txtLeadno"))
        ' A new lead has no communications, so the next number shown is 1.
        Assert.Equal("1", InputValue(html, "txtfcnt"))
        Assert.Contains(">Communication Count</th>", html)

        ' A client without cookies has no session, and with redirects off, the 302 that matches
        ' CheckSession's redirect is seen directly, with the page's address in ReturnUrl.
        Dim signedOut As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        Dim response As HttpResponseMessage = signedOut.GetAsync(_site.Url(page)).Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(page), response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub SaveStoresTheCommunicationAndShowsItInTheGrid()
        Dim ldcSlno As String = Nothing
        Dim page As String = _site.NewLead(ldcSlno)
        Dim html As String = OpenSignedIn(page, "SAVE")

        Dim saved As String = PostBack(page, html, SaveFields(html, "S2"))

        Assert.Contains("ShowError('Info','Data saved successfully')", saved)
        Assert.Matches("<textarea[^>]* id=""txtdescription""[^>]*></textarea>", saved)
        ' One row now exists for this lead and hospital, so the next number moves to 2.
        Assert.Equal("2", InputValue(saved, "txtfcnt"))
        Dim grid As String = Regex.Match(saved, "<table.*</table>", RegexOptions.Singleline).Value
        ' The grid shows the descriptions, the signed-in user's name and the entry date as
        ' txtRegDate showed it.
        For Each shown As String In {"Appointment", "Interested", "Reached", "Phone", "Job Tester", InputValue(html, "txtRegDate")}
            Assert.Contains(shown, grid)
        Next
    End Sub

    <Fact>
    Public Sub SaveWithoutStatusWarnsAndStoresNothing()
        Dim ldcSlno As String = Nothing
        Dim page As String = _site.NewLead(ldcSlno)
        Dim html As String = OpenSignedIn(page, "NOSTATUS")

        ' Status "0" gets the warning, and the count query shows the refused save wrote no row.
        Dim refused As String = PostBack(page, html, SaveFields(html, "0"))

        ' The text must match exactly, double space included.
        Assert.Contains("ShowError('Warning','Enter  Status')", refused)
        Assert.Equal("0", _site.Sql("SELECT COUNT(*) FROM MKLEADCommu WHERE LDC_SLNO = " & ldcSlno))
    End Sub

    <Fact>
    Public Sub SecondPageOfTheGridShowsTheEleventhCommunication()
        Dim ldcSlno As String = Nothing
        Dim page As String = _site.NewLead(ldcSlno)
        ' Eleven rows go straight into the database; only the eleventh uses P4, the rest P1, so
        ' each page's descriptions show which rows it holds.
        For lccNo As Integer = 1 To 11
            _site.Sql("INSERT INTO MKLEADCommu (LCC_NO, LDC_SLNO, LCC_MHCODE, CPC_CODE, LSC_CODE, CRC_CODE, CTC_CODE, LCC_DATE, LCC_USERCODE) VALUES (" &
                      lccNo & ", " & ldcSlno & ", 'PAGE', '" & If(lccNo = 11, "P4", "P1") & "', 'S1', 'R1', 'C1', '2026-12-01 10:00:00', 'JT');")
        Next
        Dim html As String = OpenSignedIn(page, "PAGE")
        Assert.DoesNotContain("Feedback</span>", html)

        ' __EVENTTARGET grdPatients with argument Page$2 is the postback a GridView pager link
        ' makes for page 2.
        Dim secondPage As String = PostBack(page, html, "__EVENTTARGET", "grdPatients", "__EVENTARGUMENT", "Page$2")

        Assert.Contains("Feedback</span>", secondPage)
        ' Page 2 holds only the eleventh row, so page 1 held the first ten.
        Assert.DoesNotContain("Enquiry</span>", secondPage)
    End Sub
End Class
