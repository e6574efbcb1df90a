Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one UI thread and answers the program's modal dialogs the way a user
''' would, recording each message box text.
''' </summary>
Public Module Ui

    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly UiThread As Thread = StartUiThread()

    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>How the next message boxes are answered; OK when the queue is empty.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>Handlers for other modal forms (pickers, file dialogs), tried in order.</summary>
    Public ReadOnly FormHandlers As New List(Of Func(Of Form, Boolean))

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler timer.Tick, AddressOf AnswerDialogs
                                timer.Start()
                                For Each a In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the body on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI work did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                Return
            End If
            For Each handler In FormHandlers
                If handler(f) Then Return
            Next
        Next
    End Sub

    ''' <summary>Answers the next open or save file dialog with the given path, as a user typing it.</summary>
    Public Sub AnswerFileDialog(fileName As String)
        Dim handler As Func(Of Form, Boolean) = Nothing
        handler = Function(f As Form) As Boolean
                      If f.GetType().Name <> "DialogForm" Then Return False
                      Dim owner = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                      If TypeOf owner IsNot FileDialog Then Return False
                      FormHandlers.Remove(handler)
                      Dim t = GetType(FileDialog)
                      CType(t.GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), ComboBox).Text = fileName
                      t.GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(owner, {Nothing, EventArgs.Empty})
                      Return True
                  End Function
        FormHandlers.Add(handler)
    End Sub

    ''' <summary>Clicks a control of a form as the user would, through its Click event.</summary>
    Public Sub Click(form As Object, controlName As String)
        Dim ctrl = Field(form, controlName)
        ctrl.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>A designer field (control) of a form.</summary>
    Public Function Field(form As Object, name As String) As Object
        Dim t = form.GetType()
        While t IsNot Nothing
            Dim f = t.GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If f IsNot Nothing Then Return f.GetValue(form)
            t = t.BaseType
        End While
        Return CallByName(form, name, CallType.Get)
    End Function

    ''' <summary>The project's root folder (holding src/, stubs/ and tests/).</summary>
    Public Function RepoRoot() As String
        Dim dir = Path.GetDirectoryName(GetType(Ui).Assembly.Location)
        While Not Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return dir
    End Function

    ''' <summary>
    ''' MYOB through the ODBC stand-in, as Configuration > MYOB would set it: a new sample company
    ''' file made by stubs/odbc/make_company_file.sh. Returns the file's path.
    ''' </summary>
    Public Function UseOdbcMyob() As String
        Dim file = Path.Combine(strAppDir, "sample.myo")
        Dim script = Path.Combine(RepoRoot(), "stubs", "odbc", "make_company_file.sh")
        Dim p = Process.Start(New ProcessStartInfo("sh", String.Format("""{0}"" ""{1}""", script, file)) With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        gMyobType = MyobType.MyobOdbc
        gstrDatabase = file
        gstrExe = "/opt/myob/myob.exe"
        gstrUser = "Administrator"
        gstrPassword = ""
        gstrVersionDB = "MYOAU2011"
        gstrCountry = "Australia"
        gstrCountryDB = "AUS"
        Return file
    End Function

    ''' <summary>
    ''' MYOB through the AccountRight API stand-in (local API), with its store seeded anew; the
    ''' Australian sample company file.
    ''' </summary>
    Public Sub UseApiMyob()
        Global.MYOB.AccountRight.SDK.LocalStore.Reset()
        gMyobType = MyobType.MyobApiLocal
        gstrMyobApiUrl = "http://localhost:8080/accountright"
        gstrMyobApiCompanyId = "9463b3d4-2815-5d14-9f2d-2a752a5c3cd1"
        gstrMyobFileUserId = "Administrator"
        gstrMyobFilePassword = ""
        gstrCountry = "Australia"
        gstrCountryDB = "AUS"
    End Sub

    ''' <summary>Points the program's configuration files at a new empty folder.</summary>
    Public Function UseTempConfigFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "garroTiaTest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        strConfigFolder = dir
        strAppDir = dir
        gstrCodesFileName = Path.Combine(dir, "Hashtable.csv")
        gstrConfigFileName = Path.Combine(dir, "MYImportParameters.xml")
        ITConfigFileName = Path.Combine(dir, "ITConfig.xml")
        ITAllocationFileName = Path.Combine(dir, "ITAllocation.xml")
        ITAllocationPurchaseFileName = Path.Combine(dir, "ITAllocationPurchase.xml")
        CustomerMappingList = Path.Combine(dir, "Customer.xml")
        SupplierMappingList = Path.Combine(dir, "Supplier.xml")
        gstrLogsFileName = Path.Combine(dir, "logs.txt")
        MyobSettingsFileName = Path.Combine(dir, "MyobSettings.xml")
        Custom = Path.Combine(dir, "Custom.xml")
        Messages.Clear()
        Answers.Clear()
        FormHandlers.Clear()
        Return dir
    End Function
End Module
