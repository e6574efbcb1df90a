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
