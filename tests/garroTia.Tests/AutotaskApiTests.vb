Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the Autotask web service stand-in on a free 127.0.0.1 port with a data file written
''' here (dates relative to today) and points the program's service setting at it.
''' </summary>
Public Class AutotaskServiceFixture
    Implements IDisposable
    ''' <summary>
    ''' The same pair is passed to the service process on its command line and typed into the
    ''' program's settings; the credentials theory changes only the password to get the rejection
    ''' text.
    ''' </summary>
    Public Const User As String = "api@example.com", Password As String = "s3cret"
    ''' <summary>
    ''' The mono process that runs the service; Dispose kills it after the last test of the class.
    ''' </summary>
    Private ReadOnly server As Process

    Public Sub New()
        ' Listening on port 0 lets the operating system pick a free loopback port; the listener is
        ' stopped right away so that the service can bind the same port, which is passed to it
        ' below.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' A new file name for each fixture, so runs do not share one data file.
        Dim data = Path.Combine(Path.GetTempPath(), "atws" & Guid.NewGuid().ToString("N") & ".xml")
        ' Each ticket ties an account to a contact and a resource by id: 60 is Acme with Mia
        ' Roberts and Sam Nguyen, and 61 and 62 are Blue Sky and Harbour Cafe with Tom Baker and
        ' Priya Patel; the description asserts look for these names.
        Dim ticket = Function(id%, account%, contact%, resource%) <Ticket id=<%= id %>><AccountID type="long"><%= account %></AccountID>
                                                                     <TicketNumber>T<%= id %></TicketNumber><Title>Printer offline</Title>
                                                                     <ContactID type="long"><%= contact %></ContactID><AssignedResourceID type="long"><%= resource %></AssignedResourceID></Ticket>
        ' The invoice number is the id plus 6000, so invoice 1001 carries 7001, the number the
        ' import tests expect in MYOB; the date is written as day text such as today-1, counted
        ' from the current day.
        Dim invoice = Function(id%, account%, day$) <Invoice id=<%= id %>><AccountID type="long"><%= account %></AccountID><InvoiceNumber><%= id + 6000 %></InvoiceNumber>
                                                        <InvoiceDateTime type="dateTime"><%= day %></InvoiceDateTime><OrderNumber>PO-<%= id %></OrderNumber></Invoice>
        ' Rate and total are both the amount at quantity 1; a TicketID of 0 points at no ticket,
        ' and allocation code 10 is Remote Support, the one row that SaveApiSettings maps.
        Dim line = Function(id%, inv%, tkt%, amount%) <BillingItem id=<%= id %>><InvoiceID type="long"><%= inv %></InvoiceID><ItemName>Support <%= id %></ItemName>
                                                          <Type type="int">1</Type><Quantity type="double">1</Quantity><Rate type="decimal"><%= amount %></Rate><TotalAmount type="decimal"><%= amount %></TotalAmount>
                                                          <ItemDate type="dateTime">today-1</ItemDate><TicketID type="long"><%= tkt %></TicketID><AllocationCodeID type="long">10</AllocationCodeID></BillingItem>
        Dim acct = Function(id%, name$) <Account id=<%= id %>><AccountName><%= name %></AccountName><Address1>1 Test St</Address1><Address2>Level 3</Address2>
                                               <City>Sydney</City><State>NSW</State><PostalCode>2000</PostalCode><Country>Australia</Country><Phone>02 9555 0100</Phone><WebAddress>x.example</WebAddress></Account>
        Dim person = Function(kind$, id%, first$, last$) New XElement(kind, New XAttribute("id", id), New XElement("FirstName", first), New XElement("LastName", last))
        Dim doc = <AutotaskData><%= acct(1, "Acme Pty Ltd") %><%= acct(2, "Blue Sky Consulting") %><%= acct(3, "Harbour Cafe") %><AllocationCode id="10"><Name>Remote Support</Name></AllocationCode>
                      <%= person("Contact", 40, "Mia", "Roberts") %><%= person("Contact", 41, "Tom", "Baker") %>
                      <%= person("Resource", 30, "Sam", "Nguyen") %><%= person("Resource", 31, "Priya", "Patel") %>
                      <%= ticket(60, 1, 40, 30) %><%= ticket(61, 2, 41, 31) %><%= ticket(62, 3, 41, 31) %>
                      <%= invoice(1001, 1, "today-1") %><%= invoice(1002, 2, "today-1") %><%= invoice(1003, 1, "today") %><%= invoice(1004, 1, "today-2") %><%= invoice(1005, 3, "today-40") %>
                      <%= line(1, 1001, 60, 100) %><%= line(2, 1001, 60, 50) %><%= line(3, 1002, 61, 80) %><%= line(4, 1003, 60, 70) %><%= line(5, 1004, 60, 60) %><%= line(6, 1005, 62, 90) %><%= line(7, 1004, 0, 40) %>
                  </AutotaskData>
        doc.Save(data)
        Dim exe = Path.Combine(RepoRoot(), "stubs", "AutotaskService", "bin", "Release", "net48", "AutotaskService.exe")
        ' The service takes, in order, the port, user, password and data file path; the two paths
        ' are quoted in case they hold spaces.
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} {2} {3} ""{4}""", exe, port, User, Password, data)) With {.UseShellExecute = False})
        ' Waits up to about ten seconds, 100 tries 100 ms apart, for the service to accept a TCP
        ' connection; if it never does, the loop just ends and the tests fail on their first call.
        For i = 1 To 100
            Try
                Using c As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        ' Points the program's web-service address setting at the local service, so every Autotask
        ' call made in these tests goes there.
        Global.garroTia.My.MySettings.Default("garroTia_net_autotask_webservices6_ATWS") = "http://127.0.0.1:" & port & "/atservices/1.5/atws.asmx"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        ' Waiting after Kill makes sure the process has exited before the test run goes on.
        server.WaitForExit()
    End Sub
End Class

''' <summary>
''' Through IClassFixture, xUnit builds one AutotaskServiceFixture for all tests of this class and
''' disposes it after the last one; taking it in the constructor is enough to start the service, so
''' it is not stored.
''' </summary>
Public Class AutotaskApiTests
    Implements IClassFixture(Of AutotaskServiceFixture)

    Public Sub New(fixture As AutotaskServiceFixture)
    End Sub

    <Theory>
    <InlineData(AutotaskServiceFixture.Password, "Success!")>
    <InlineData("wrong", "Incorrect user id and/or password")>
    Public Sub TestCredentialsReportsWhetherTheServiceAcceptsThem(password As String, expected As String)
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   Click(main, "AutoTaskToolStripMenuItem1")
                   Dim form = Global.garroTia.My.MyProject.Forms.FormConfigAutotask
                   ' The web service option is chosen so that the test uses the api user name and
                   ' password fields.
                   Field(form, "rbWebServiceApi").Checked = True
                   Field(form, "txtWebApiUserName").Text = AutotaskServiceFixture.User
                   Field(form, "txtWebApiPassword").Text = password
                   ' Cleared just before the click, so the assert sees only what the connection
                   ' test reported, and it must be exactly one message.
                   Messages.Clear()
                   Click(form, "cmdTestApiConnection")
                   form.Close()
                   Assert.Equal({expected}, Messages)
               End Sub)
    End Sub

    ''' <summary>
    ''' Saves the api settings with the import duration "yesterday", opens FormAutotaskApi as
    ''' FormMain does once its licence gate is passed (the gate stays in force: OpenForm's
    ''' MdiParent and Show), and imports: only yesterday's invoices reach MYOB (ODBC stand-in).
    ''' </summary>
    <Fact>
    Public Sub ImportOfTheSavedRangePostsOnlyItsInvoicesWithLinesAndNumbers()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   ' The yesterday range covers invoices 1001 and 1002 only, three lines in all.
                   SaveApiSettings("yesterday")
                   Dim form = OpenImportForm()
                   Messages.Clear()
                   Click(form, "cmdImport")
                   form.Close()
                   ' No messages means every account was found in MYOB and nothing failed along
                   ' the way.
                   Assert.Empty(Messages)
                   Dim rows = Myob.GetMyobInstance(gMyobType).GetDataTableByQuery(
                       "SELECT InvoiceNumber, CoLastName, AddressLine1, AddressLine3, ExTaxAmount, Description FROM Import_Service_Sales").Rows.Cast(Of DataRow).OrderBy(Function(r) CDbl(r(4))).ToList()
                   ' Closed before the asserts, so that a failing assert does not leave the
                   ' connection open.
                   CloseMyobConnection()
                   Assert.Equal({"7001", "7002", "7001"}, rows.Select(Function(r) CStr(r(0))))
                   Assert.Equal({"Acme Pty Ltd", "Blue Sky Consulting", "Acme Pty Ltd"}, rows.Select(Function(r) CStr(r(1))))
                   ' AddressLine3 is the account's City and State joined by a space.
                   Assert.All(rows, Sub(r) Assert.Equal({"1 Test St", "Sydney NSW"}, {CStr(r(2)), CStr(r(3))}))
                   Assert.Equal({50.0, 80.0, 100.0}, rows.Select(Function(r) CDbl(r(4))))
                   ' Row 1 is invoice 1002 on ticket 61 and row 2 is the 100 line of 1001 on
                   ' ticket 60, which explains their contact and engineer names.
                   Assert.Contains("Contact:  Tom Baker,  Engineer:  Priya Patel", CStr(rows(1)(5)))
                   Assert.Contains("Contact:  Mia Roberts,  Engineer:  Sam Nguyen", CStr(rows(2)(5)))
                   Dim report As New DataSet()
                   ' The import also writes AutotaskService.xml in the application folder, with
                   ' one row for each imported line.
                   report.ReadXml(Path.Combine(strAppDir, "AutotaskService.xml"))
                   Assert.Equal({"7001", "7001", "7002"}, report.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("InvoiceNumber"))).OrderBy(Function(n) n))
               End Sub)
    End Sub

    ''' <summary>
    ''' An account MYOB does not know, answered No and mapped in frmNewCustomers to an existing
    ''' card: its invoice is posted under the chosen card.
    ''' </summary>
    <Fact>
    Public Sub UnknownAccountMappedToAnExistingCardIsPostedUnderThatCard()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   SaveApiSettings("today")
                   ' Forty days ago holds only invoice 1005, and its account, Harbour Cafe, is
                   ' unknown to MYOB.
                   Dim form = OpenImportForm(40)
                   Messages.Clear()
                   ' The queued No answers the question about the missing customer;
                   ' AnswerNewCustomer then picks Blue Sky Consulting as the card to map to.
                   Answers.Enqueue(DialogResult.No)
                   AutotaskKit.AnswerNewCustomer("Blue Sky Consulting")
                   Click(form, "cmdImport")
                   form.Close()
                   Assert.StartsWith("The customer Harbour Cafe does not exist in MYOB.", Messages.Single())
                   Dim rows = AutotaskKit.Rows("Import_Service_Sales")
                   CloseMyobConnection()
                   ' The invoice keeps its number 7005 but goes under the chosen card, whose name
                   ' is compared without regard to case.
                   Assert.Equal({"7005"}, rows.Select(Function(r) CStr(r("InvoiceNumber"))))
                   Assert.Equal({"Blue Sky Consulting"}, rows.Select(Function(r) CStr(r("CoLastName"))), StringComparer.OrdinalIgnoreCase)
               End Sub)
    End Sub

    ''' <summary>A line without a ticket does not take the contact of the line before it.</summary>
    <Fact>
    Public Sub LineWithoutATicketHasNoContactOfTheLineBefore()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   SaveApiSettings("today")
                   Dim form = OpenImportForm(2)
                   Click(form, "cmdImport")
                   form.Close()
                   ' Sorting by amount, largest first, puts the 60 line with Mia Roberts first and
                   ' the ticketless 40 line second.
                   Dim descriptions = AutotaskKit.Rows("Import_Service_Sales").OrderByDescending(Function(r) CDbl(r("ExTaxAmount"))).Select(Function(r) CStr(r("Description"))).ToList()
                   CloseMyobConnection()
                   Assert.Contains("Contact:  Mia Roberts", descriptions(0))
                   Assert.DoesNotContain("Contact:", descriptions(1))
               End Sub)
    End Sub

    ''' <summary>
    ''' A service run asks nothing: an unknown account becomes a new card, and a second run keeps
    ''' the invoice number that MYOB already has.
    ''' </summary>
    <Fact>
    Public Sub ServiceRunAddsAnUnknownCustomerAndKeepsAnExistingNumberWithoutAsking()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   ' This run posts through the MYOB API, whose store under LocalStore.Folder is
                   ' read directly below.
                   UseApiMyob()
                   SaveApiSettings("today")
                   Dim form = OpenImportForm()
                   Messages.Clear()
                   Try
                       For attempt = 1 To 2
                           ' The range forty days ago holds only invoice 1005; it is imported
                           ' twice, and each run must return True.
                           Assert.True(form.AtImportApi(Date.Today.AddDays(-40), Date.Today.AddDays(-40), True))
                       Next
                   Finally
                       ' IsServiceProcess is shared state; setting it back in Finally keeps it off
                       ' for later tests even when an assert here fails.
                       IsServiceProcess = False
                       form.Close()
                   End Try
                   Assert.Empty(Messages)
                   Assert.NotNull(Myob.GetMyobInstance(gMyobType).GetCustomer("Harbour Cafe"))
                   Dim invoices = Newtonsoft.Json.Linq.JArray.Parse(File.ReadAllText(Path.Combine(Global.MYOB.AccountRight.SDK.LocalStore.Folder, gstrMyobApiCompanyId, "Sale_Invoice_Service.json")))
                   ' Both runs post invoice 1005 for Harbour Cafe, so the file holds two entries
                   ' for it, each numbered 7005.
                   Assert.Equal({"7005", "7005"}, invoices.Where(Function(i) CStr(i("Customer")("Name")) = "Harbour Cafe").Select(Function(i) CStr(i("Number"))))
               End Sub)
    End Sub

    ''' <summary>The saved import duration preselects its range when the import screen opens.</summary>
    <Theory>
    <InlineData("today", 0, 0)>
    <InlineData("yesterday", -1, -1)>
    <InlineData("thisweek", 1, 0)>
    <InlineData("lastweek", 2, 3)>
    <InlineData("thismonth", 4, 0)>
    <InlineData("lastmonth", 5, 6)>
    Public Sub SavedDurationSetsTheRange(duration As String, fromDay As Integer, toDay As Integer)
        Dim t = Date.Today, first = New Date(t.Year, t.Month, 1)
        ' Days back to Monday: a Wednesday has DayOfWeek 3 and (3 + 6) Mod 7 = 2, and a Sunday has
        ' 0 and gives 6, so a week runs from Monday to Sunday.
        Dim monday = t.AddDays(-((CInt(t.DayOfWeek) + 6) Mod 7))
        ' 0/-1: today/yesterday; 1-3: this Monday, last Monday, last Sunday; 4-6: first of this
        ' month, first and last of last month.
        Dim named = Function(k%) If(k <= 0, t.AddDays(k), {monday, monday.AddDays(-7), monday.AddDays(-1), first, first.AddMonths(-1), first.AddDays(-1)}(k - 1))
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   SaveApiSettings(duration)
                   Dim form = OpenImportForm()
                   ' startDate and endDate are private fields of the form, read by reflection once
                   ' it has opened.
                   Dim range = {"startDate", "endDate"}.Select(Function(n) CDate(form.GetType().GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))).ToList()
                   form.Close()
                   Assert.Equal({named(fromDay), named(toDay)}, range)
               End Sub)
    End Sub

    ''' <summary>Saves the api settings and the one mapping row (Remote Support to 4-1000) as Configuration > Autotask does.</summary>
    Private Shared Sub SaveApiSettings(duration As String)
        ' Remote Support is the name of allocation code 10 in the service data, and this row maps
        ' it to MYOB code 4-1000.
        File.WriteAllText(gstrCodesFileName, "Remote Support,Allocation Code Name,Service,To Be Printed,4-1000,False,Z,False" & vbCrLf)
        gstrAutoTaskDataSource = "api"
        gstrAutoTaskApiUserName = AutotaskServiceFixture.User
        gstrAutoTaskApiPassword = AutotaskServiceFixture.Password
        gstrAutoTaskApiImportDuration = duration
        gblnShowContact = True
        gblnShowEngineer = True
        gblnImportInvoiceNumber = True
        gstrMapTo = "Invoice Number"
        ' Writes the globals set above to the configuration files.
        XML_Write()
    End Sub

    ''' <summary>Opens the import screen; given a day (days ago), selects that day as the range.</summary>
    Private Shared Function OpenImportForm(Optional daysAgo As Integer = -1) As Global.garroTia.FormAutotaskApi
        Dim main = Global.garroTia.My.MyProject.Forms.FormMain
        main.Show()
        Dim form = Global.garroTia.My.MyProject.Forms.FormAutotaskApi
        ' Made an MDI child of FormMain, as when FormMain opens it.
        form.MdiParent = main
        form.Show()
        ' With the default of -1, the range stays as the saved duration set it; otherwise both
        ' pickers get the same day and the selected-range option is turned on.
        If daysAgo >= 0 Then
            Field(form, "dtFrom").Value = Date.Today.AddDays(-daysAgo)
            Field(form, "dtTo").Value = Date.Today.AddDays(-daysAgo)
            Field(form, "rbSelected").Checked = True
        End If
        Return form
    End Function
End Class
