Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Security.Cryptography
Imports System.IO.IsolatedStorage
Imports System.IO
Imports System.Text

Public Module globals

    ''' <summary>
    ''' One parsed row of the codes file named by gstrCodesFileName, stored in ghstItems under the
    ''' row's first column. LoadConfiguration builds these from CSV columns 1 to 5 and 7.
    ''' </summary>
    Public Structure MyobLayoutAndCode
        Public strLayout As String
        Public strCode As String
        Public strWorkType As String
        Public strDelStat As String
        Public isExtendedPrice As Boolean
        Public isDefault As Boolean
        ''' <summary>
        ''' Arguments arrive in a different order from the fields: work type first, then layout,
        ''' delivery status, code and the two flags. This matches how LoadConfiguration passes CSV
        ''' columns 1, 2, 3, 4, 5 and 7.
        ''' </summary>
        Public Sub New(ByVal strWorkTypeP As String, ByVal strLayoutP As String, ByVal strDelStatP As String, ByVal strCodeP As String, ByVal isExtendedPriceP As Boolean, ByVal isDefaultP As Boolean)
            strLayout = strLayoutP
            strCode = strCodeP
            strWorkType = strWorkTypeP
            strDelStat = strDelStatP
            isExtendedPrice = isExtendedPriceP
            isDefault = isDefaultP
        End Sub
    End Structure

    ''' <summary>
    ''' Pairs a layout with a code under separate field names; the constructor takes the layout
    ''' first, then the code.
    ''' </summary>
    Public Structure ITLayoutAndCode
        Public strITLayout As String
        Public strITCode As String
        Public Sub New(ByVal strLayoutP As String, ByVal strCodeP As String)
            strITLayout = strLayoutP
            strITCode = strCodeP
        End Sub
    End Structure
    ''' <summary>
    ''' Folder name appended to both the machine-wide and the per-user application-data roots below.
    ''' Changing it moves where every configuration file, report file and log is looked for.
    ''' </summary>
    Public TheAppName As String = "garroTia"

    Public Const LIC_EXP_NOTIFY_DAYS As Integer = 5
    ''' <summary>
    ''' Module fields initialise in declaration order, so this must stay above strConfigFolderUser.
    ''' That field's initializer calls GetConfigPathUserDefine, which reads this value.
    ''' </summary>
    Public strAppStartupFolder As String = Application.StartupPath
    ''' <summary>
    ''' Machine-wide configuration root under CommonApplicationData. CheckForNewConfigPath moves
    ''' files here from the three older locations below, and WriteLog always writes here, even after
    ''' SavePath.
    ''' </summary>
    Public strConfigFolder As String = String.Concat(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "\", TheAppName)
    ''' <summary>
    ''' Directory that the report XML files are resolved against; it starts as strConfigFolder and
    ''' SavePath replaces it.
    ''' </summary>
    Public strAppDir As String = strConfigFolder
    Public strServiceLogFileName As String = "ServiceLogs.txt"
    ''' <summary>
    ''' Per-user ApplicationData location, checked first by CheckForNewConfigPath when it looks for
    ''' an existing MYImportParameters.xml to move.
    ''' </summary>
    Public strConfigFolderPrev As String = String.Concat(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "\", TheAppName)
    ''' <summary>
    ''' Startup folder, treated as an older configuration location; CheckForNewConfigPath moves only
    ''' .xml and .csv files out of it.
    ''' </summary>
    Public strConfigFolderOld As String = Application.StartupPath
    ''' <summary>
    ''' Holds the text of ConfigurationPath.txt beside the program, or an empty string when that
    ''' file is absent. It is evaluated once at module start, so a later SavePath does not change
    ''' it.
    ''' </summary>
    Public strConfigFolderUser As String = GetConfigPathUserDefine()
    ''' <summary>
    ''' When True, LoadConfiguration and XML_Write log each value they read or save, with the
    ''' password written as asterisks.
    ''' </summary>
    Public LogConfiguration As Boolean = False


    ''' <summary>
    ''' These paths start under strConfigFolder. SavePath recomputes each of them under the new
    ''' directory, except gstrLogsFileName.
    ''' </summary>
    Public gstrCodesFileName As String = Path.Combine(strConfigFolder, "Hashtable.csv")
    Public gstrConfigFileName As String = Path.Combine(strConfigFolder, "MYImportParameters.xml")
    Public ITConfigFileName As String = Path.Combine(strConfigFolder, "ITConfig.xml")
    Public ITAllocationFileName As String = Path.Combine(strConfigFolder, "ITAllocation.xml")
    Public ITAllocationPurchaseFileName As String = Path.Combine(strConfigFolder, "ITAllocationPurchase.xml")
    Public CustomerMappingList As String = Path.Combine(strConfigFolder, "Customer.xml")
    Public SupplierMappingList As String = Path.Combine(strConfigFolder, "Supplier.xml")
    ''' <summary>
    ''' WriteLog uses only the file name and extension of this path, building a monthly file name
    ''' inside strConfigFolder.
    ''' </summary>
    Public gstrLogsFileName As String = Path.Combine(strConfigFolder, "logs.txt")

    Public MyobSettingsFileName As String = Path.Combine(strConfigFolder, "MyobSettings.xml")

    ''' <summary>
    ''' DecryptDataTable compares its argument to this exact string; a missing file at this path
    ''' returns Nothing without a message box.
    ''' </summary>
    Public Custom As String = Path.Combine(strConfigFolder, "Custom.xml")

    ''' <summary>
    ''' Selects the back end. LoadMyobSettings overwrites it, and both RequiredFormatString and
    ''' LoadMyobSettings branch on whether it is MyobOdbc.
    ''' </summary>
    Public gMyobType As MyobType = MyobType.MyobOdbc

    ''' <summary>
    ''' LoadMyobSettings fills these only when the stored type is not MyobOdbc; otherwise they keep
    ''' their empty defaults.
    ''' </summary>
    Public gstrMyobApiCompanyId As String = String.Empty
    Public gstrMyobApiUrl As String = String.Empty
    Public gstrMyobLiveUserId As String = String.Empty
    Public gstrMyobLivePassword As String = String.Empty
    Public gstrMyobFileUserId As String = String.Empty
    Public gstrMyobFilePassword As String = String.Empty

    Public stopImport As Boolean = False
    ''' <summary>
    ''' When True, EncryptDataTable and DecryptDataTable skip their message boxes. Their failures
    ''' then show only as a Nothing result or an unwritten file.
    ''' </summary>
    Public IsServiceProcess As Boolean = False

    ''' <summary>
    ''' LoadMyobSettings sets gstrExe, gstrDatabase, gstrUser, gstrPassword and gstrVersionDB on its
    ''' MyobOdbc branch.
    ''' </summary>
    Public gstrExe As String = ""
    Public gstrKey As String = ""
    Public gstrDatabase As String = ""
    Public gblnAbandon As Boolean = False

    Public gstrUser As String = ""
    Public gstrPassword As String = ""

    Public gstrVersionAus As String = ""
    Public gstrVersionNz As String = ""
    ''' <summary>
    ''' Set by LoadMyobSettings, either from the first letters of the country text or from the API
    ''' instance's country code.
    ''' </summary>
    Public gstrCountryDB As String = ""
    Public gstrVersionDB As String = ""
    Public gstrMapTo As String = ""

    ''' <summary>
    ''' These defaults stay in effect for any element absent from MYImportParameters.xml, because
    ''' LoadConfiguration assigns only the elements it finds.
    ''' </summary>
    Public gstrAutoTaskDataSource As String = "xml"
    Public gstrAutoTaskApiUserName As String = ""
    Public gstrAutoTaskApiPassword As String = ""
    Public gstrAutoTaskApiImportDuration As String = String.Empty
    ''' <summary>
    ''' LoadConfiguration resets this to "0" when the stored value is blank, so a blank saved value
    ''' still reads back as 0.
    ''' </summary>
    Public gstrAutoTaskApiScheduledTime As String = "0"
    Public gstrAutoTaskApiLastImportDate As String = ""

    ''' <summary>
    ''' Display and import flags. XML_Write saves them as Boolean.ToString text, and
    ''' LoadConfiguration reads them back through Convert.ToBoolean.
    ''' </summary>
    Public gblnShowWorkDate As Boolean = False
    Public gblnShowContact As Boolean = False
    Public gblnShowEngineer As Boolean = False
    Public gblnImportInvoiceNumber As Boolean = False
    Public gstrInvoiceNbTag As String = ""
    Public gstrLayoutType As String = ""
    Public gstrDelStat As String = ""
    Public gstrXmlIn As String = ""
    Public gblnSavePrepaidNull As Boolean = False
    Public gblnDirectDeaultAlloc As Boolean = False

    Public gblnSummaryNotes As Boolean = False
    Public gblnTicketSummary As Boolean = False
    Public gblnTicketTitle As Boolean = False
    Public gblnCostDescription As Boolean = False
    Public gblnTicketNumber As Boolean = False
    Public gblnLabelTicketNumber As Boolean = False
    Public gblnLabelTicketTitle As Boolean = False

    Public gstrTerritoryName As String = ""
    '-----Fields on final invoice for Standard_Serivce---------
    Public gstrCustomer As String = ""
    Public gstrAddr1 As String = ""
    Public gstrAddr2 As String = ""
    Public gstrPhone As String = ""
    Public gstrCity As String = ""
    Public gstrState As String = ""
    Public gstrPostCode As String = ""
    Public gstrCountry As String = ""
    Public gstrGSTcode As String = ""
    Public gstrEmail As String = ""

    Public gstrContactLastName As String = ""
    Public gstrContactFirstName As String = ""

    ''' <summary>
    ''' Shared ODBC connection used by GetADONETError, GetITQuoterDataTableList and
    ''' UpdateITQuoterData. CloseMyobConnection closes it and sets it back to Nothing.
    ''' </summary>
    Public gconodbc As OdbcConnection = Nothing
    Public gconsql As SqlConnection = Nothing

    Public gintMax As Integer = 0
    ''' <summary>
    ''' Maps the first column of each codes-file row to its MyobLayoutAndCode; LoadConfiguration
    ''' clears and refills it.
    ''' </summary>
    Public ghstItems As New Hashtable
    ''' <summary>
    ''' While True, UpdateITQuoterData leaves gconodbc open after each command instead of closing
    ''' it.
    ''' </summary>
    Public gblnImport As Boolean = False
    Public gblnReg As Boolean = False

    ''' <summary>
    ''' Fallback code. It is replaced by a single-field line of the codes file, or by the code of a
    ''' row whose default flag parses as True.
    ''' </summary>
    Public gstrDefault As String = "1000"
    Public gstrITDefault As String = "1000"
    ''' <summary>
    ''' LoadConfiguration replaces this, together with gstrDelStat and gstrLayoutType, when it finds
    ''' a default row in the codes file.
    ''' </summary>
    Public gstrDefaultDeliveryStatus As String = "To be Printed"
    Public regHandler As New RegistrationHandler
    ''' <summary>
    ''' NeedLicense computes this once at module start, after strConfigFolder is set. A
    ''' licence-server file added later takes effect only on the next start.
    ''' </summary>
    Public RequireLicense As Boolean = NeedLicense()
    Public garrNames() As String
    Public gblnIndividual As Boolean
    Public custValid As Boolean

    Public CustomersList As List(Of Customer)
    Public SuppliersList As List(Of Supplier)

    ''' <summary>
    ''' Closes the shared connection if it is open, disposes it and clears the field, so a second
    ''' call finds Nothing and does nothing. That second call happens in UpdateITQuoterData, where
    ''' both a Catch block and Finally call it.
    ''' </summary>
    Public Sub CloseMyobConnection()
        If Not gconodbc Is Nothing Then
            If gconodbc.State <> ConnectionState.Closed Then
                gconodbc.Close()
            End If
            gconodbc.Dispose()
            gconodbc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when LicenseServerUrl.txt exists in strConfigFolder and its trimmed text
    ''' parses as an absolute URI, such as one with an https scheme. A missing file, relative text
    ''' or any read error gives True.
    ''' </summary>
    Private Function NeedLicense() As Boolean
        Try
            Dim serverPath = Path.Combine(strConfigFolder, "LicenseServerUrl.txt")
            If File.Exists(serverPath) Then
                Dim url = File.ReadAllText(serverPath)
                Dim parsedUri As Uri = Nothing
                If Uri.TryCreate(url.Trim(), UriKind.Absolute, parsedUri) Then
                    Return False
                End If
            End If
        Catch
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Records fPath as the configuration directory by rewriting ConfigurationPath.txt beside the
    ''' program, then points strAppDir and the named configuration paths at it. strConfigFolder, and
    ''' with it the log location, stays unchanged.
    ''' </summary>
    Public Sub SavePath(ByVal fPath As String)

        If File.Exists(Path.Combine(Application.StartupPath, "ConfigurationPath.txt")) Then
            File.Delete(Path.Combine(Application.StartupPath, "ConfigurationPath.txt"))
        End If

        ' Write adds no newline, so GetConfigPathUserDefine reads back exactly fPath. The text
        ' reaches disk only when w.Close runs at the end.
        Dim w As New StreamWriter(Path.Combine(Application.StartupPath, "ConfigurationPath.txt"))
        w.Write(fPath)

        ' Only the paths assigned here follow the new directory; gstrLogsFileName and
        ' strConfigFolderUser keep their start-up values.
        strAppDir = fPath
        gstrCodesFileName = Path.Combine(strAppDir, "Hashtable.csv")
        gstrConfigFileName = Path.Combine(strAppDir, "MYImportParameters.xml")
        ITConfigFileName = Path.Combine(strAppDir, "ITConfig.xml")
        ITAllocationFileName = Path.Combine(strAppDir, "ITAllocation.xml")
        ITAllocationPurchaseFileName = Path.Combine(strAppDir, "ITAllocationPurchase.xml")
        CustomerMappingList = Path.Combine(strAppDir, "Customer.xml")
        SupplierMappingList = Path.Combine(strAppDir, "Supplier.xml")
        MyobSettingsFileName = Path.Combine(strAppDir, "MyobSettings.xml")
        Custom = Path.Combine(strAppDir, "Custom.xml")

        w.Close()
        w.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the whole file text untrimmed, so any trailing newline in ConfigurationPath.txt
    ''' becomes part of the path. Returns an empty string when the file is absent.
    ''' </summary>
    Public Function GetConfigPathUserDefine() As String
        Dim strPath As String = String.Empty
        If File.Exists(Path.Combine(strAppStartupFolder, "ConfigurationPath.txt")) Then
            Dim r As New StreamReader(Path.Combine(strAppStartupFolder, "ConfigurationPath.txt"))
            strPath = r.ReadToEnd
            r.Close()
            r.Dispose()
        End If
        Return strPath
    End Function

    ''' <summary>
    ''' Moves existing configuration into strConfigFolder from the first older location that holds
    ''' MYImportParameters.xml, then tidies that location. When no location qualifies, it returns
    ''' after creating the folder.
    ''' </summary>
    Public Sub CheckForNewConfigPath()

        If Not Directory.Exists(strConfigFolder) Then
            Directory.CreateDirectory(strConfigFolder)
        End If

        Dim newPath As String = strConfigFolder
        Dim oldPath As String = String.Empty
        ' The order of checks decides the source when several locations qualify: per-user folder,
        ' then startup folder, then the user-defined path. With strConfigFolderUser empty,
        ' Path.Combine yields the bare file name, and File.Exists resolves that against the
        ' current directory.
        If File.Exists(Path.Combine(strConfigFolderPrev, "MYImportParameters.xml")) Then
            oldPath = strConfigFolderPrev
        ElseIf File.Exists(Path.Combine(strConfigFolderOld, "MYImportParameters.xml")) Then
            oldPath = strConfigFolderOld
        ElseIf File.Exists(Path.Combine(strConfigFolderUser, "MYImportParameters.xml")) Then
            oldPath = strConfigFolderUser
        End If
        If String.IsNullOrWhiteSpace(oldPath) Then
            Return
        End If

        For Each strFileName As String In Directory.GetFiles(oldPath)
            Dim strExt As String = Path.GetExtension(strFileName).ToLower()
            ' From the startup folder only .xml and .csv files move; from the other two locations
            ' every file moves. Subdirectories are not moved, because only GetFiles is enumerated.
            If oldPath <> strConfigFolderOld OrElse strExt = ".xml" OrElse strExt = ".csv" Then
                MoveFileFromOldToNewConfigPath(Path.GetFileName(strFileName), oldPath, newPath)
            End If
        Next
        ' The pointer file is removed only when the user-defined path was the source, so later
        ' starts no longer read it.
        If oldPath = strConfigFolderUser And File.Exists(Path.Combine(strAppStartupFolder, "ConfigurationPath.txt")) Then
            File.Delete(Path.Combine(strAppStartupFolder, "ConfigurationPath.txt"))
        End If
        ' The old directory is deleted only when nothing remains in it. A folder that still holds
        ' unmoved files or any subdirectory stays.
        If Directory.GetFileSystemEntries(oldPath).Length = 0 Then
            Directory.Delete(oldPath)
        End If
    End Sub

    ''' <summary>
    ''' Copies with overwrite before deleting, so an existing file of the same name in newPath is
    ''' replaced. If the copy throws, the source is left in place.
    ''' </summary>
    Public Sub MoveFileFromOldToNewConfigPath(ByVal strFileName As String, ByVal oldPath As String, ByVal newPath As String)
        Dim sOldPath As String = Path.Combine(oldPath, strFileName)
        Dim sNewPath As String = Path.Combine(newPath, strFileName)
        If File.Exists(sOldPath) Then
            File.Copy(sOldPath, sNewPath, True)
            File.Delete(sOldPath)
        End If
    End Sub

    ''' <summary>
    ''' Sorts in place with the ascending or descending comparer. A null or empty order means
    ''' ascending and the match ignores case, but any other text, such as "asc", selects descending.
    ''' A null or empty list is returned untouched.
    ''' </summary>
    Public Sub SortList(ByRef list As List(Of InvoiceItemData), ByVal sortorder As String)
        If list Is Nothing OrElse list.Count = 0 Then Return
        Dim strOrder As String
        If String.IsNullOrEmpty(sortorder) = True Then
            strOrder = "Ascending"
        Else
            strOrder = sortorder
        End If
        If strOrder.ToUpper = "ASCENDING" Then
            list.Sort(New InvoiceItemComparerAscending)
        Else
            list.Sort(New InvoiceItemComparerDescending)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same order rules as the InvoiceItemData overload, comparing iDate by ticks.
    ''' List.Sort is not stable, so items with equal dates may change relative order.
    ''' </summary>
    Public Sub SortList(ByRef list As List(Of intoInvoice), ByVal sortorder As String)
        If list Is Nothing OrElse list.Count = 0 Then Return
        Dim strOrder As String
        If String.IsNullOrEmpty(sortorder) = True Then
            strOrder = "Ascending"
        Else
            strOrder = sortorder
        End If
        If strOrder.ToUpper = "ASCENDING" Then
            list.Sort(Function(first, second) first.iDate.Ticks.CompareTo(second.iDate.Ticks))
        Else
            ' Swapping the operands reverses the comparison. For ticks 100 and 200,
            ' second.CompareTo(first) gives 1, so the later date sorts first.
            list.Sort(Function(first, second) second.iDate.Ticks.CompareTo(first.iDate.Ticks))
        End If
    End Sub

    ''' <summary>
    ''' Copies each known configuration and report file from sName to dName when it exists in sName,
    ''' overwriting the destination copy. Files absent from sName leave any destination copy
    ''' untouched. dName must already exist, because File.Copy does not create directories.
    ''' </summary>
    Public Sub CopyAndOverwriteConfigFiles(ByVal sName As String, ByVal dName As String)
        If File.Exists(Path.Combine(sName, "Hashtable.csv")) Then
            File.Copy(Path.Combine(sName, "Hashtable.csv"), Path.Combine(dName, "Hashtable.csv"), True)
        End If
        If File.Exists(Path.Combine(sName, "MYImportParameters.xml")) Then
            File.Copy(Path.Combine(sName, "MYImportParameters.xml"), Path.Combine(dName, "MYImportParameters.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "ITConfig.xml")) Then
            File.Copy(Path.Combine(sName, "ITConfig.xml"), Path.Combine(dName, "ITConfig.xml"), True)
        End If

        If File.Exists(Path.Combine(sName, "ITAllocation.xml")) Then
            File.Copy(Path.Combine(sName, "ITAllocation.xml"), Path.Combine(dName, "ITAllocation.xml"), True)
        End If

        If File.Exists(Path.Combine(sName, "ITAllocationPurchase.xml")) Then
            File.Copy(Path.Combine(sName, "ITAllocationPurchase.xml"), Path.Combine(dName, "ITAllocationPurchase.xml"), True)
        End If

        If File.Exists(Path.Combine(sName, "Customer.xml")) Then
            File.Copy(Path.Combine(sName, "Customer.xml"), Path.Combine(dName, "Customer.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "Supplier.xml")) Then
            File.Copy(Path.Combine(sName, "Supplier.xml"), Path.Combine(dName, "Supplier.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "MyobSettings.xml")) Then
            File.Copy(Path.Combine(sName, "MyobSettings.xml"), Path.Combine(dName, "MyobSettings.xml"), True)
        End If

        ' These report files follow the prefix-plus-suffix naming that the Generate*Report
        ' functions use: here two prefixes, each with the five suffixes Service, TimeBilling,
        ' Professional, Item and Miscellaneous.
        If File.Exists(Path.Combine(sName, "AutotaskService.xml")) Then
            File.Copy(Path.Combine(sName, "AutotaskService.xml"), Path.Combine(dName, "AutotaskService.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "AutotaskTimeBilling.xml")) Then
            File.Copy(Path.Combine(sName, "AutotaskTimeBilling.xml"), Path.Combine(dName, "AutotaskTimeBilling.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "AutotaskProfessional.xml")) Then
            File.Copy(Path.Combine(sName, "AutotaskProfessional.xml"), Path.Combine(dName, "AutotaskProfessional.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "AutotaskItem.xml")) Then
            File.Copy(Path.Combine(sName, "AutotaskItem.xml"), Path.Combine(dName, "AutotaskItem.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "AutotaskMiscellaneous.xml")) Then
            File.Copy(Path.Combine(sName, "AutotaskMiscellaneous.xml"), Path.Combine(dName, "AutotaskMiscellaneous.xml"), True)
        End If

        If File.Exists(Path.Combine(sName, "ITQuoterService.xml")) Then
            File.Copy(Path.Combine(sName, "ITQuoterService.xml"), Path.Combine(dName, "ITQuoterService.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "ITQuoterTimeBilling.xml")) Then
            File.Copy(Path.Combine(sName, "ITQuoterTimeBilling.xml"), Path.Combine(dName, "ITQuoterTimeBilling.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "ITQuoterProfessional.xml")) Then
            File.Copy(Path.Combine(sName, "ITQuoterProfessional.xml"), Path.Combine(dName, "ITQuoterProfessional.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "ITQuoterItem.xml")) Then
            File.Copy(Path.Combine(sName, "ITQuoterItem.xml"), Path.Combine(dName, "ITQuoterItem.xml"), True)
        End If
        If File.Exists(Path.Combine(sName, "ITQuoterMiscellaneous.xml")) Then
            File.Copy(Path.Combine(sName, "ITQuoterMiscellaneous.xml"), Path.Combine(dName, "ITQuoterMiscellaneous.xml"), True)
        End If
    End Sub

    ''' <summary>
    ''' Reads the node after the current element start and decrypts it when it is text. An empty
    ''' element yields an empty string, which Convert.ToBoolean in LoadConfiguration rejects with a
    ''' FormatException. Text that is not valid Encrypt output makes Decrypt throw, and the
    ''' exception reaches the caller.
    ''' </summary>
    Public Function readOneData(ByRef input As XmlTextReader) As String
        Dim strData As String = ""
        input.Read()
        If input.NodeType = XmlNodeType.Text Then
            strData = Decrypt(input.ReadString)
        End If

        Return strData
    End Function

    ''' <summary>
    ''' Searches fName plus each of the five suffixes in turn, and stops at the first file whose
    ''' ReportImportName column holds reportName.
    ''' </summary>
    Public Function LookForReportName(ByVal fName As String, ByVal reportName As String) As Boolean
        Dim strXMLNames() As String = {"Item", "TimeBilling", "Service", "Professional", "Miscellaneous"}
        Dim i As Integer

        Dim blnRes As Boolean = False
        For i = 0 To strXMLNames.Length - 1
            blnRes = IsReportNameExists(fName & strXMLNames(i), reportName)
            If blnRes = True Then
                Exit For
            End If
        Next

        Return blnRes
    End Function

    ''' <summary>
    ''' Builds a display label by inserting a space before each uppercase ASCII letter except the
    ''' first character. For example, "ReportImportName" becomes "Report Import Name" and "ABC"
    ''' becomes "A B C".
    ''' </summary>
    Public Function PutSpaces(ByVal str As String) As String
        Dim st As String = ""
        ' The loop stops once the remaining text is only whitespace, so trailing spaces are
        ' dropped: "AbC  " gives "Ab C". Leading and inner spaces are kept, and a null argument
        ' throws at Trim.
        While str.Trim() <> ""
            st = st & IIf(System.Text.RegularExpressions.Regex.IsMatch(str.Substring(0, 1), "[A-Z]") And st <> "", " ", "").ToString & str.Substring(0, 1)
            str = str.Substring(1)
        End While
        Return st
    End Function

    ''' <summary>
    ''' Looks in strAppDir for fName.xml, and gives False without reading anything when the file is
    ''' missing. The file is expected to hold at least one table with a ReportImportName column.
    ''' </summary>
    Private Function IsReportNameExists(ByVal fName As String, ByVal reportName As String) As Boolean
        If File.Exists(Path.Combine(strAppDir, fName & ".xml")) = False Then
            Return False
        End If
        Dim ds As New DataSet(fName)
        Dim r1 As New XmlTextReader(Path.Combine(strAppDir, fName & ".xml"))
        ds.ReadXml(r1)
        r1.Close()
        ' The name is trimmed and upper-cased to match how the Get*Params functions store it, and
        ' single quotes are doubled for the filter syntax. For example, " day's run " becomes
        ' DAY''S RUN.
        Dim rws() As DataRow = ds.Tables(0).Select("ReportImportName ='" & reportName.Trim().ToUpper().Replace("'", "''") & "'")
        Return (rws.Length > 0)
    End Function

    ''' <summary>
    ''' Appends one row to fName.xml under strAppDir, creating a table with colString as its columns
    ''' when the file does not exist. Returns an empty string on success, or the exception message
    ''' on any failure.
    ''' </summary>
    Private Function GenerateReport(ByVal fName As String, ByVal colString() As String, ByVal valString() As String) As String
        Try
            Dim ds As New DataSet(fName)
            If File.Exists(Path.Combine(strAppDir, fName & ".xml")) = False Then
                ds.Tables.Add()
                ds.AcceptChanges()
                For i As Integer = 0 To colString.Length - 1
                    ds.Tables(0).Columns.Add(colString(i))
                Next
                ds.Tables(0).AcceptChanges()
            Else
                ' For an existing file colString is ignored and the columns come from the file, so
                ' a file written with fewer columns keeps its shape.
                Dim r As New XmlTextReader(Path.Combine(strAppDir, fName & ".xml"))
                ds.ReadXml(r)
                r.Close()
            End If

            Dim dr As DataRow = ds.Tables(0).NewRow()
            ' Values are taken by position, one per table column, so valString needs at least that
            ' many entries and any extras are ignored. Too few entries raise an index error, which
            ' the Catch turns into the returned message.
            For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                dr(i) = valString(i)
            Next
            ds.Tables(0).Rows.Add(dr)
            ds.Tables(0).AcceptChanges()
            ' WriteXml without a schema stores every value as element text, so the columns are
            ' inferred as strings when read back later.
            ds.WriteXml(Path.Combine(strAppDir, fName & ".xml"))
        Catch ex As Exception
            Return ex.Message
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Collects distinct report names from the five report files for prefix fName into one
    ''' ReportImportName table. Merge appends rows when there is no key, so a name present in two
    ''' files appears twice.
    ''' </summary>
    Public Function GetReportNames(ByVal fName As String) As DataTable
        Dim dt As DataTable = New DataTable()
        dt.Columns.Add("ReportImportName")
        dt.AcceptChanges()
        dt.Merge(GetReportName(fName + "Item"), False, MissingSchemaAction.Add)
        dt.Merge(GetReportName(fName + "Miscellaneous"), False, MissingSchemaAction.Add)
        dt.Merge(GetReportName(fName + "Professional"), False, MissingSchemaAction.Add)
        dt.Merge(GetReportName(fName + "Service"), False, MissingSchemaAction.Add)
        dt.Merge(GetReportName(fName + "TimeBilling"), False, MissingSchemaAction.Add)
        Return dt
    End Function

    ''' <summary>
    ''' Returns the distinct ReportImportName values from one file. A missing file gives an empty
    ''' table with that column; a read failure, such as a file lacking the column, gives an empty
    ''' table with no columns.
    ''' </summary>
    Private Function GetReportName(ByVal fname As String) As DataTable
        Dim dt As DataTable = New DataTable()
        Try
            Dim ds As DataSet = New DataSet(fname)
            If File.Exists(Path.Combine(strAppDir, fname + ".xml")) = False Then
                ds.Tables.Add()
                ds.AcceptChanges()
                ds.Tables(0).Columns.Add("ReportImportName")
                ds.Tables(0).AcceptChanges()
                Return ds.Tables(0)
            Else
                Dim r As XmlTextReader = New XmlTextReader(Path.Combine(strAppDir, fname + ".xml"))
                ds.ReadXml(r)
                r.Close()
                dt = ds.Tables(0).DefaultView.ToTable(True, "ReportImportName")
                Return dt
            End If
        Catch ex As Exception
            Return dt
        End Try
    End Function

    ''' <summary>
    ''' Removes every row for reportName from the five report files of prefix fName, deleting any
    ''' file whose rows all match.
    ''' </summary>
    Public Sub DeleteAutotaskRptByRName(ByVal reportName As String, Optional ByVal fName As String = "Autotask")
        DeleteReportDataTable(fName & "Service", reportName)
        DeleteReportDataTable(fName & "TimeBilling", reportName)
        DeleteReportDataTable(fName & "Professional", reportName)
        DeleteReportDataTable(fName & "Item", reportName)
        DeleteReportDataTable(fName & "Miscellaneous", reportName)
    End Sub

    ''' <summary>
    ''' Rewrites fName.xml without the rows whose ReportImportName equals the trimmed, upper-cased
    ''' reportName. Nothing changes for a missing file or a blank name.
    ''' </summary>
    Private Sub DeleteReportDataTable(ByVal fName As String, ByVal reportName As String)
        Dim ds As New DataSet(fName)
        If File.Exists(Path.Combine(strAppDir, fName & ".xml")) = False Then
            ds.Dispose()
            Return
        End If
        Dim r As New XmlTextReader(Path.Combine(strAppDir, fName & ".xml"))
        ds.ReadXml(r)
        r.Close()
        If reportName.Trim() <> "" Then
            Dim t As New DataTable()
            t = ds.Tables(0).Clone()
            ' Doubling quotes keeps a name such as DAY'S RUN a literal in the filter, instead of
            ' ending the string early.
            Dim rows() As DataRow = ds.Tables(0).Select("ReportImportName <>'" & reportName.Trim().ToUpper().Replace("'", "''") & "'")
            If rows.Length > 0 Then
                For i As Integer = 0 To rows.Length - 1
                    t.Rows.Add(rows(i).ItemArray)
                    t.AcceptChanges()
                Next
                ' Writes the remaining rows through a clone of the table, replacing the file. When
                ' no rows remain, the file is deleted instead of being left empty.
                t.WriteXml(Path.Combine(strAppDir, fName & ".xml"))
            Else
                File.Delete(Path.Combine(strAppDir, fName & ".xml"))
            End If
        End If
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Reads fName.xml and returns the rows for reportName as a detached copy, or the whole first
    ''' table when reportName is blank. Unlike GetReportName, a missing file gives an empty table
    ''' with no columns.
    ''' </summary>
    Private Function GetReportDataTable(ByVal fName As String, ByVal reportName As String) As DataTable
        Dim ds As New DataSet(fName)
        If File.Exists(Path.Combine(strAppDir, fName & ".xml")) = False Then
            ds.Tables.Add()
            Return ds.Tables(0)
        End If
        Dim r As New XmlTextReader(Path.Combine(strAppDir, fName & ".xml"))
        ds.ReadXml(r)
        r.Close()
        If reportName.Trim() <> "" Then
            Dim res As New DataTable()
            res = ds.Tables(0).Clone()
            Dim rows() As DataRow = ds.Tables(0).Select("ReportImportName ='" & reportName.Trim().ToUpper().Replace("'", "''") & "'")
            For i As Integer = 0 To rows.Length - 1
                res.Rows.Add(rows(i).ItemArray)
                res.AcceptChanges()
            Next
            Return res
        Else
            Return ds.Tables(0)
        End If
    End Function

    ''' <summary>
    ''' This and the other Get*DT functions only add the report-type suffix to fName before calling
    ''' GetReportDataTable.
    ''' </summary>
    Public Function GetServiceDT(ByVal fName As String, ByVal reportName As String) As DataTable
        Return GetReportDataTable(fName & "Service", reportName)
    End Function

    ''' <summary>
    ''' Packs the service-report values into the order the service columns expect; only the report
    ''' name is changed, by trimming and upper-casing. The result has 32 entries, one fewer than the
    ''' 33 service columns, which end with Category.
    ''' </summary>
    Public Function GetServiceParams(ByVal strReportImportName As String,
                                 ByVal strAllocationCode As String,
                                 ByVal strLayOutType As String,
                                 ByVal strCoLastName As String,
                                 ByVal strAddressLine1 As String,
                                 ByVal strAddressLine2 As String,
                                 ByVal strAddressLine3 As String,
                                 ByVal strAddressLine4 As String,
                                 ByVal strSaleDate As String,
                                 ByVal strCustomersNumber As String,
                                 ByVal strAccountNumber As String,
                                 ByVal strDeliveryStatus As String,
                                 ByVal strDescription As String,
                                 ByVal strExTaxAmount As String,
                                 ByVal strIncTaxAmount As String,
                                 ByVal strComment As String,
                                 ByVal strMemo As String,
                                 ByVal strSalespersonLastName As String,
                                 ByVal strSalespersonFirstName As String,
                                 ByVal strTaxCode As String,
                                 ByVal strNonGSTLCTAmount As String,
                                 ByVal strGSTAmount As String,
                                 ByVal strLCTAmount As String,
                                 ByVal strFreightExTaxAmount As String,
                                 ByVal strFreightIncTaxAmount As String,
                                 ByVal strFreightTaxCode As String,
                                 ByVal strFreightNonGSTLCTAmount As String,
                                 ByVal strFreightGSTAmount As String,
                                 ByVal strFreightLCTAmount As String,
                                 ByVal strSaleStatus As String,
                                 ByVal strShippingDate As String,
                                 ByVal strInvoiceNumber As String) As String()

        Dim params() As String = {strReportImportName.Trim().ToUpper(),
                                  strAllocationCode,
                                  strLayOutType,
                                  strCoLastName,
                                  strAddressLine1,
                                  strAddressLine2,
                                  strAddressLine3,
                                  strAddressLine4,
                                  strSaleDate,
                                  strCustomersNumber,
                                  strAccountNumber,
                                  strDeliveryStatus,
                                  strDescription,
                                  strExTaxAmount,
                                  strIncTaxAmount,
                                  strComment,
                                  strMemo,
                                  strSalespersonLastName,
                                  strSalespersonFirstName,
                                  strTaxCode,
                                  strNonGSTLCTAmount,
                                  strGSTAmount,
                                  strLCTAmount,
                                  strFreightExTaxAmount,
                                  strFreightIncTaxAmount,
                                  strFreightTaxCode,
                                  strFreightNonGSTLCTAmount,
                                  strFreightGSTAmount,
                                  strFreightLCTAmount,
                                  strSaleStatus,
                                  strShippingDate,
                                  strInvoiceNumber}

        Return params
    End Function

    ''' <summary>
    ''' Appends a service row to the file named fName plus Service. itemValString must also carry
    ''' the Category value at index 32. With only the 32 entries from GetServiceParams, a new file
    ''' fails at that index, and the error message is returned instead of the row being saved.
    ''' </summary>
    Public Function GenerateServiceReport(ByVal fName As String, ByVal itemValString() As String) As String

        ' This column order becomes the storage order of a new file. It must match
        ' GetServiceParams index for index, with Category last.
        Dim itemColString() As String = {"ReportImportName",
                                         "AllocationCode",
                                         "LayOutType",
                                         "CoLastName",
                                         "AddressLine1",
                                         "AddressLine2",
                                         "AddressLine3",
                                         "AddressLine4",
                                         "SaleDate",
                                         "CustomersNumber",
                                         "AccountNumber",
                                         "DeliveryStatus",
                                         "Description",
                                         "ExTaxAmount",
                                         "IncTaxAmount",
                                         "Comment",
                                         "Memo",
                                         "SalespersonLastName",
                                         "SalespersonFirstName",
                                         "TaxCode",
                                         "NonGSTLCTAmount",
                                         "GSTAmount",
                                         "LCTAmount",
                                         "FreightExTaxAmount",
                                         "FreightIncTaxAmount",
                                         "FreightTaxCode",
                                         "FreightNonGSTLCTAmount",
                                         "FreightGSTAmount",
                                         "FreightLCTAmount",
                                         "SaleStatus",
                                         "ShippingDate",
                                         "InvoiceNumber",
                                         "Category"}

        Return GenerateReport(fName & "Service", itemColString, itemValString)

    End Function

    Public Function GetTimeBillingDT(ByVal fName As String, ByVal reportName As String) As DataTable
        Return GetReportDataTable(fName & "TimeBilling", reportName)
    End Function

    ''' <summary>
    ''' Produces 22 values for the 23 time-billing columns, which also end with Category; the report
    ''' name is the only value normalised.
    ''' </summary>
    Public Function GetTimeBillingParams(ByVal strReportImportName As String,
                                 ByVal strAllocationCode As String,
                                 ByVal strLayOutType As String,
                                 ByVal strCoLastName As String,
                                 ByVal strSaleDate As String,
                                 ByVal strNote As String,
                                 ByVal strCustomersNumber As String,
                                 ByVal strDeliveryStatus As String,
                                 ByVal strHoursUnits As String,
                                 ByVal strRate As String,
                                 ByVal strActivityID As String,
                                 ByVal strExTaxAmount As String,
                                 ByVal strIncTaxAmount As String,
                                 ByVal strComment As String,
                                 ByVal strMemo As String,
                                 ByVal strTaxCode As String,
                                 ByVal strSalespersonLastName As String,
                                 ByVal strSalespersonFirstName As String,
                                 ByVal strGSTAmount As String,
                                 ByVal strSaleStatus As String,
                                 ByVal strDetailDate As String,
                                 ByVal strInvoiceNumber As String) As String()

        Dim params() As String = {strReportImportName.Trim().ToUpper(),
                                  strAllocationCode,
                                  strLayOutType,
                                  strCoLastName,
                                  strSaleDate,
                                  strNote,
                                  strCustomersNumber,
                                  strDeliveryStatus,
                                  strHoursUnits,
                                  strRate,
                                  strActivityID,
                                  strExTaxAmount,
                                  strIncTaxAmount,
                                  strComment,
                                  strMemo,
                                  strTaxCode,
                                  strSalespersonLastName,
                                  strSalespersonFirstName,
                                  strGSTAmount,
                                  strSaleStatus,
                                  strDetailDate,
                                  strInvoiceNumber}
        Return params
    End Function

    ''' <summary>
    ''' itemValString needs 23 entries for a new file: the 22 from GetTimeBillingParams plus
    ''' Category.
    ''' </summary>
    Public Function GenerateTimeBillingReport(ByVal fName As String, ByVal itemValString() As String) As String

        Dim itemColString() As String = {"ReportImportName",
                                         "AllocationCode",
                                         "LayOutType",
                                         "CoLastName",
                                         "SaleDate",
                                         "Note",
                                         "CustomersNumber",
                                         "DeliveryStatus",
                                         "HoursUnits",
                                         "Rate",
                                         "ActivityID",
                                         "ExTaxAmount",
                                         "IncTaxAmount",
                                         "Comment",
                                         "Memo",
                                         "TaxCode",
                                         "SalespersonLastName",
                                         "SalespersonFirstName",
                                         "GSTAmount",
                                         "SaleStatus",
                                         "DetailDate",
                                         "InvoiceNumber",
                                         "Category"}

        Return GenerateReport(fName & "TimeBilling", itemColString, itemValString)
    End Function

    Public Function GetProfessionalDT(ByVal fName As String, ByVal reportName As String) As DataTable
        Return GetReportDataTable(fName & "Professional", reportName)
    End Function

    ''' <summary>
    ''' Produces 20 values in the same order as the 20 professional columns; this report type has no
    ''' Category column.
    ''' </summary>
    Public Function GetProfessionalParams(ByVal strReportImportName As String, _
                                 ByVal strAllocationCode As String, _
                                 ByVal strLayOutType As String, _
                                 ByVal strCoLastName As String, _
                                 ByVal strSaleDate As String, _
                                 ByVal strCustomersNumber As String, _
                                 ByVal strDeliveryStatus As String, _
                                 ByVal strDescription As String, _
                                 ByVal strAccountNumber As String, _
                                 ByVal strExTaxAmount As String, _
                                 ByVal strIncTaxAmount As String, _
                                 ByVal strComment As String, _
                                 ByVal strMemo As String, _
                                 ByVal strTaxCode As String, _
                                 ByVal strSalespersonLastName As String, _
                                 ByVal strSalespersonFirstName As String, _
                                 ByVal strGSTAmount As String, _
                                 ByVal strSaleStatus As String, _
                                 ByVal strDetailDate As String, _
                                 ByVal strInvoiceNumber As String) As String()

        Dim params() As String = {strReportImportName.Trim().ToUpper(), _
                                  strAllocationCode, _
                                  strLayOutType, _
                                  strCoLastName, _
                                  strSaleDate, _
                                  strCustomersNumber, _
                                  strDeliveryStatus, _
                                  strDescription, _
                                  strAccountNumber, _
                                  strExTaxAmount, _
                                  strIncTaxAmount, _
                                  strComment, _
                                  strMemo, _
                                  strTaxCode, _
                                  strSalespersonLastName, _
                                  strSalespersonFirstName, _
                                  strGSTAmount, _
                                  strSaleStatus, _
                                  strDetailDate, _
                                  strInvoiceNumber}
        Return params
    End Function

    ''' <summary>
    ''' The 20 columns match GetProfessionalParams index for index, so its result can be passed
    ''' straight through.
    ''' </summary>
    Public Function GenerateProfessionalReport(ByVal fName As String, ByVal itemValString() As String) As String

        Dim itemColString() As String = {"ReportImportName", _
                                         "AllocationCode", _
                                         "LayOutType", _
                                         "CoLastName", _
                                         "SaleDate", _
                                         "CustomersNumber", _
                                         "DeliveryStatus", _
                                         "Description", _
                                         "AccountNumber", _
                                         "ExTaxAmount", _
                                         "IncTaxAmount", _
                                         "Comment", _
                                         "Memo", _
                                         "TaxCode", _
                                         "SalespersonLastName", _
                                         "SalespersonFirstName", _
                                         "GSTAmount", _
                                         "SaleStatus", _
                                         "DetailDate", _
                                         "InvoiceNumber"}

        Return GenerateReport(fName & "Professional", itemColString, itemValString)
    End Function

    Public Function GetItemDT(ByVal fName As String, ByVal reportName As String) As DataTable

        Return GetReportDataTable(fName & "Item", reportName)

    End Function

    ''' <summary>
    ''' Produces 37 values for the 37 item columns. InvoiceNumber sits at index 8, before SaleDate,
    ''' whereas the service layout puts it last.
    ''' </summary>
    Public Function GetItemParams(ByVal strReportImportName As String,
                                 ByVal strAllocationCode As String,
                                 ByVal strLayOutType As String,
                                 ByVal strCoLastName As String,
                                 ByVal strAddressLine1 As String,
                                 ByVal strAddressLine2 As String,
                                 ByVal strAddressLine3 As String,
                                 ByVal strAddressLine4 As String,
                                 ByVal strInvoiceNumber As String,
                                 ByVal strSaleDate As String,
                                 ByVal strCustomersNumber As String,
                                 ByVal strItemNumber As String,
                                 ByVal strDeliveryStatus As String,
                                 ByVal strQuantity As String,
                                 ByVal strDescription As String,
                                 ByVal strPrice As String,
                                 ByVal strExTaxPrice As String,
                                 ByVal strIncTaxPrice As String,
                                 ByVal strDiscount As String,
                                 ByVal strExTaxTotal As String,
                                 ByVal strIncTaxTotal As String,
                                 ByVal strComment As String,
                                 ByVal strMemo As String,
                                 ByVal strSalespersonLastName As String,
                                 ByVal strSalespersonFirstName As String,
                                 ByVal strTaxCode As String,
                                 ByVal strNonGSTLCTAmount As String,
                                 ByVal strGSTAmount As String,
                                 ByVal strLCTAmount As String,
                                 ByVal strFreightExTaxAmount As String,
                                 ByVal strFreightIncTaxAmount As String,
                                 ByVal strFreightTaxCode As String,
                                 ByVal strFreightNonGSTLCTAmount As String,
                                 ByVal strFreightGSTAmount As String,
                                 ByVal strFreightLCTAmount As String,
                                 ByVal strSaleStatus As String,
                                 ByVal strShippingDate As String) As String()

        Dim params() As String = {strReportImportName.Trim().ToUpper(),
                                  strAllocationCode,
                                  strLayOutType,
                                  strCoLastName,
                                  strAddressLine1,
                                  strAddressLine2,
                                  strAddressLine3,
                                  strAddressLine4,
                                  strInvoiceNumber,
                                  strSaleDate,
                                  strCustomersNumber,
                                  strItemNumber,
                                  strDeliveryStatus,
                                  strQuantity,
                                  strDescription,
                                  strPrice,
                                  strExTaxPrice,
                                  strIncTaxPrice,
                                  strDiscount,
                                  strExTaxTotal,
                                  strIncTaxTotal,
                                  strComment,
                                  strMemo,
                                  strSalespersonLastName,
                                  strSalespersonFirstName,
                                  strTaxCode,
                                  strNonGSTLCTAmount,
                                  strGSTAmount,
                                  strLCTAmount,
                                  strFreightExTaxAmount,
                                  strFreightIncTaxAmount,
                                  strFreightTaxCode,
                                  strFreightNonGSTLCTAmount,
                                  strFreightGSTAmount,
                                  strFreightLCTAmount,
                                  strSaleStatus,
                                  strShippingDate}
        Return params
    End Function

    ''' <summary>
    ''' The 37 columns match GetItemParams one to one, so reordering either list would shift every
    ''' later value into the wrong column.
    ''' </summary>
    Public Function GenerateItemReport(ByVal fName As String, ByVal itemValString() As String) As String

        Dim itemColString() As String = {"ReportImportName",
                                         "AllocationCode",
                                         "LayOutType",
                                         "CoLastName",
                                         "AddressLine1",
                                         "AddressLine2",
                                         "AddressLine3",
                                         "AddressLine4",
                                         "InvoiceNumber",
                                         "SaleDate",
                                         "CustomersNumber",
                                         "ItemNumber",
                                         "DeliveryStatus",
                                         "Quantity",
                                         "Description",
                                         "Price",
                                         "ExTaxPrice",
                                         "IncTaxPrice",
                                         "Discount",
                                         "ExTaxTotal",
                                         "IncTaxTotal",
                                         "Comment",
                                         "Memo",
                                         "SalespersonLastName",
                                         "SalespersonFirstName",
                                         "TaxCode",
                                         "NonGSTLCTAmount",
                                         "GSTAmount",
                                         "LCTAmount",
                                         "FreightExTaxAmount",
                                         "FreightIncTaxAmount",
                                         "FreightTaxCode",
                                         "FreightNonGSTLCTAmount",
                                         "FreightGSTAmount",
                                         "FreightLCTAmount",
                                         "SaleStatus",
                                         "ShippingDate"}

        Return GenerateReport(fName & "Item", itemColString, itemValString)
    End Function

    Public Function GetMiscellaneousDT(ByVal fName As String, ByVal reportName As String) As DataTable

        Return GetReportDataTable(fName & "Miscellaneous", reportName)

    End Function

    ''' <summary>
    ''' Produces 17 values for the 18 miscellaneous columns, which end with Category.
    ''' </summary>
    Public Function GetMiscellaneousParams(ByVal strReportImportName As String, _
                                 ByVal strAllocationCode As String, _
                                 ByVal strLayOutType As String, _
                                 ByVal strCoLastName As String, _
                                 ByVal strSaleDate As String, _
                                 ByVal strCustomersNumber As String, _
                                 ByVal strDescription As String, _
                                 ByVal strAccountNumber As String, _
                                 ByVal strExTaxAmount As String, _
                                 ByVal strIncTaxAmount As String, _
                                 ByVal strMemo As String, _
                                 ByVal strTaxCode As String, _
                                 ByVal strSalespersonLastName As String, _
                                 ByVal strSalespersonFirstName As String, _
                                 ByVal strGSTAmount As String, _
                                 ByVal strSaleStatus As String, _
                                 ByVal strInvoiceNumber As String) As String()

        Dim params() As String = {strReportImportName.Trim().ToUpper(), _
                                  strAllocationCode, _
                                  strLayOutType, _
                                  strCoLastName, _
                                  strSaleDate, _
                                  strCustomersNumber, _
                                  strDescription, _
                                  strAccountNumber, _
                                  strExTaxAmount, _
                                  strIncTaxAmount, _
                                  strMemo, _
                                  strTaxCode, _
                                  strSalespersonLastName, _
                                  strSalespersonFirstName, _
                                  strGSTAmount, _
                                  strSaleStatus, _
                                  strInvoiceNumber}
        Return params
    End Function

    ''' <summary>
    ''' itemValString needs 18 entries for a new file: the 17 from GetMiscellaneousParams plus
    ''' Category. Extra entries are ignored when the existing file has fewer columns.
    ''' </summary>
    Public Function GenerateMiscellaneousReport(ByVal fName As String, ByVal itemValString() As String) As String

        Dim itemColString() As String = {"ReportImportName", _
                                         "AllocationCode", _
                                         "LayOutType", _
                                         "CoLastName", _
                                         "SaleDate", _
                                         "CustomersNumber", _
                                         "Description", _
                                         "AccountNumber", _
                                         "ExTaxAmount", _
                                         "IncTaxAmount", _
                                         "Memo", _
                                         "TaxCode", _
                                         "SalespersonLastName", _
                                         "SalespersonFirstName", _
                                         "GSTAmount", _
                                         "SaleStatus", _
                                         "InvoiceNumber", _
                                         "Category"}
        Return GenerateReport(fName & "Miscellaneous", itemColString, itemValString)
    End Function

    ''' <summary>
    ''' Reads the text of the current element without decryption. Returns an empty string when the
    ''' next node is a different element, such as a child or the next sibling's start.
    ''' </summary>
    Public Function readOneXMLData(ByRef input As XmlTextReader) As String
        Dim strEtName As String = input.Name
        Dim strData As String = ""
        input.Read()
        Try
            If input.NodeType = XmlNodeType.Element And input.Name <> strEtName Then
                Return String.Empty
            Else
                ' Text containing CRLF pairs is flattened to one line, so "a", CRLF, "b" becomes
                ' "a b", and one Read then moves past the text node. Any exception is swallowed,
                ' and whatever was read so far is returned.
                If input.Value.Contains(ControlChars.CrLf) Then
                    strData = input.Value.Replace(ControlChars.CrLf, " ")
                    input.Read()
                Else
                    strData = input.ReadString
                End If
            End If
        Catch ex As Exception

        End Try
        Return strData
    End Function

    ''' <summary>
    ''' Leaves text unchanged for MyobOdbc; otherwise it turns each doubled single quote into one,
    ''' so "it''s" becomes "it's".
    ''' </summary>
    Public Function RequiredFormatString(ByVal str As String) As String

        If globals.gMyobType = MyobType.MyobOdbc Then
            Return str ' MyobOdbc escapes the quotes of what it writes
        Else
            Return str.Replace("''", "'")
        End If

    End Function

    ''' <summary>
    ''' Loads back-end settings from the encrypted MyobSettings.xml into the module fields, reading
    ''' row 0 only. When DecryptDataTable returns Nothing, the fields keep their previous values; a
    ''' table with no rows throws at Rows(0).
    ''' </summary>
    Public Sub LoadMyobSettings()
        Dim dt As DataTable = DecryptDataTable(MyobSettingsFileName)
        If dt Is Nothing Then Return

        ' The stored MyobType column decides which set of columns below must be present. The
        ' fields of the other branch keep their old values.
        gMyobType = CType(dt.Rows(0)("MyobType"), MyobType)
        If gMyobType = MyobType.MyobOdbc Then
            gstrDatabase = dt.Rows(0)("MYOBDatabase")
            gstrExe = dt.Rows(0)("MYOBExe")
            gstrUser = dt.Rows(0)("MYOBUsername")
            gstrPassword = dt.Rows(0)("MYOBPassword")
            gstrVersionDB = dt.Rows(0)("MYOBODBCVersion")
            gstrCountry = dt.Rows(0)("Country")
            ' The country code is the first three letters upper-cased, so "Australia" gives "AUS".
            ' A two-letter value such as "nz" makes Substring(0, 3) throw, and the Catch gives
            ' "NZ". A value shorter than two characters throws again from the Catch and leaves
            ' this method.
            Try
                gstrCountryDB = gstrCountry.Substring(0, 3).ToUpper
            Catch
                gstrCountryDB = gstrCountry.Substring(0, 2).ToUpper
            End Try
        Else
            gstrMyobApiUrl = dt.Rows(0)("ApiUrl")
            gstrMyobLiveUserId = dt.Rows(0)("MyobLiveUserId")
            gstrMyobLivePassword = dt.Rows(0)("MyobLivePassword")
            gstrMyobApiCompanyId = dt.Rows(0)("CompanyFileId")
            gstrMyobFileUserId = dt.Rows(0)("FileUserId")
            gstrMyobFilePassword = dt.Rows(0)("FilePassword")
            ' For the other types, the country code comes from the instance that
            ' Myob.GetMyobInstance returns for the selected type.
            Dim mi As MyobApi = Myob.GetMyobInstance(gMyobType)
            gstrCountryDB = mi.GetCountryDb()
        End If


    End Sub

    ''' <summary>
    ''' Reads MYImportParameters.xml, decrypting each recognised element into its field, then
    ''' rebuilds ghstItems and the default code from the codes CSV. An error in the XML part stops
    ''' that part and is reported on FormMain's status bar and in the log; the CSV part still runs.
    ''' </summary>
    Public Sub LoadConfiguration()
        Dim doc As XmlDocument = New XmlDocument()
        Dim r As XmlTextReader = New XmlTextReader(gstrConfigFileName)
        WriteLog("Reading configuration")
        Try
            ' Skipping whitespace makes the node after each start tag its text, which is what
            ' readOneData expects.
            r.WhitespaceHandling = WhitespaceHandling.None
            While r.Read()
                ' Element names here must match the ones XML_Write creates, and any element not
                ' listed is skipped. The LayoutType element written by XML_Write has no branch
                ' here, so gstrLayoutType is set only from the codes file.
                If r.Name = "AutoTaskDataSourceType" Then
                    gstrAutoTaskDataSource = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrAutoTaskDataSource : " & gstrAutoTaskDataSource)
                    End If
                End If

                If r.Name = "AutoTaskApiUserName" Then
                    gstrAutoTaskApiUserName = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrAutoTaskApiUserName : " & gstrAutoTaskApiUserName)
                    End If
                End If

                If r.Name = "AutoTaskApiPassword" Then
                    gstrAutoTaskApiPassword = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrAutoTaskApiPassword : ********")
                    End If
                End If

                If r.Name = "AutoTaskApiImportDuration" Then
                    gstrAutoTaskApiImportDuration = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrAutoTaskApiImportDuration : " & gstrAutoTaskApiImportDuration)
                    End If
                End If

                If r.Name = "AutoTaskApiScheduledTime" Then
                    gstrAutoTaskApiScheduledTime = readOneData(r)
                    If String.IsNullOrWhiteSpace(gstrAutoTaskApiScheduledTime) Then
                        gstrAutoTaskApiScheduledTime = "0"
                    End If
                    If LogConfiguration Then
                        WriteLog("Reading gstrAutoTaskApiScheduledTime : " & gstrAutoTaskApiScheduledTime)
                    End If
                End If

                If r.Name = "AutoTaskApiLastImportDate" Then
                    gstrAutoTaskApiLastImportDate = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrAutoTaskApiLastImportDate : " & gstrAutoTaskApiLastImportDate)
                    End If
                End If

                If r.Name = "ShowContact" Then
                    ' Convert.ToBoolean accepts True or False in any case, which is what XML_Write
                    ' writes. Any other text throws and ends the XML loop.
                    gblnShowContact = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnShowContact : " & gblnShowContact)
                    End If
                End If

                If r.Name = "ShowEngineer" Then
                    gblnShowEngineer = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnShowEngineer : " & gblnShowEngineer)
                    End If
                End If

                If r.Name = "ShowWorkDate" Then
                    gblnShowWorkDate = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnShowWorkDate : " & gblnShowWorkDate)
                    End If
                End If
                If r.Name = "ImportInvoiceNumber" Then
                    gblnImportInvoiceNumber = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnImportInvoiceNumber : " & gblnImportInvoiceNumber)
                    End If
                End If

                If r.Name = "MapTo" Then
                    gstrMapTo = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrMapTo : " & gstrMapTo)
                    End If
                End If

                If r.Name = "InvoiceNumberTag" Then
                    gstrInvoiceNbTag = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrInvoiceNbTag : " & gstrInvoiceNbTag)
                    End If
                End If

                If r.Name = "XmlIn" Then
                    gstrXmlIn = readOneData(r)
                    If LogConfiguration Then
                        WriteLog("Reading gstrXmlIn : " & gstrXmlIn)
                    End If
                End If

                If r.Name = "SavePrepaidNull" Then
                    gblnSavePrepaidNull = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnSavePrepaidNull : " & gblnSavePrepaidNull)
                    End If
                End If

                If r.Name = "DirectDefaultAlloc" Then
                    gblnDirectDeaultAlloc = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnDirectDeaultAlloc : " & gblnDirectDeaultAlloc)
                    End If
                End If

                If r.Name = "SummaryNotes" Then
                    gblnSummaryNotes = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnSummaryNotes : " & gblnSummaryNotes)
                    End If
                End If

                If r.Name = "task_or_ticket_number" Then
                    gblnTicketNumber = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnTicketNumber : " & gblnTicketNumber)
                    End If
                End If
                If r.Name = "task_or_ticket_number_label" Then
                    gblnLabelTicketNumber = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnLabelTicketNumber : " & gblnLabelTicketNumber)
                    End If
                End If

                If r.Name = "task_or_ticket_title" Then
                    gblnTicketTitle = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnTicketTitle : " & gblnTicketTitle)
                    End If
                End If
                If r.Name = "task_or_ticket_title_label" Then
                    gblnLabelTicketTitle = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnLabelTicketTitle : " & gblnLabelTicketTitle)
                    End If
                End If

                If r.Name = "cost_description" Then
                    gblnCostDescription = Convert.ToBoolean(readOneData(r))
                    If LogConfiguration Then
                        WriteLog("Reading gblnCostDescription: " & gblnCostDescription)
                    End If
                End If
            End While
        Catch ex As Exception
            FormMain.MainStatus.Text = ("Error - " & ex.Message)
            WriteLog("Error - " & ex.Message)
        Finally
            r.Close()
        End Try

        ' Each CSV line is either a single field, taken whole as gstrDefault, or a row keyed by
        ' column 0. A row holds work type, layout, delivery status, code, an extended-price flag,
        ' an unused column 6 and a default flag.
        If File.Exists(gstrCodesFileName) Then
            Dim codes As String
            Dim r1 As StreamReader = New StreamReader(gstrCodesFileName)
            ' Seeded with a non-empty value so that the loop runs at least once.
            codes = "ZZZ"
            If LogConfiguration Then
                WriteLog("Reading layouts...")
            End If
            Try
                Dim strItemCode As String = ""
                Dim strWorkType As String = ""
                Dim strCode As String = ""
                Dim strDelStat As String = ""
                Dim strLayout As String = ""
                Dim blnISExtendedPrice As Boolean = False
                Dim strColumn6 As String = ""
                Dim blnISDefault As Boolean = False
                Dim strItems() As String
                Dim strValues() As String
                ' Clearing first makes a reload replace the table instead of adding to it.
                ghstItems.Clear()

                While codes <> ""
                    codes = r1.ReadLine()
                    ' ReadLine returns Nothing at end of file, and VB compares Nothing as equal to
                    ' "", so reading ends at the first blank line or at the end. Return leaves the
                    ' whole Sub, and Finally still closes the reader.
                    If codes = "" Then Return
                    strItems = New String() {","}
                    ' RemoveEmptyEntries drops empty fields and shifts later values left. For
                    ' example, "K,,L1,P" gives three values, so the work type becomes L1 and the
                    ' layout P.
                    strValues = codes.Split(strItems, StringSplitOptions.RemoveEmptyEntries)
                    If strValues.Length = 1 Then
                        ' The whole line is kept, so "1000," (one non-empty field) sets
                        ' gstrDefault to "1000," including the comma.
                        gstrDefault = codes
                        If LogConfiguration Then
                            WriteLog("Default layout " & gstrDefault)
                        End If
                    Else
                        strItemCode = "" : strWorkType = "" : strLayout = "" : strDelStat = "" : strCode = "" : strColumn6 = ""
                        blnISExtendedPrice = False : blnISDefault = False
                        If strValues.Length > 0 Then strItemCode = strValues(0)
                        If strValues.Length > 1 Then strWorkType = strValues(1)
                        If strValues.Length > 2 Then strLayout = strValues(2)
                        If strValues.Length > 3 Then strDelStat = strValues(3)
                        If strValues.Length > 4 Then strCode = strValues(4)
                        If strValues.Length > 5 Then
                            ' Only text that Boolean.TryParse accepts, such as "true" or "False",
                            ' sets a flag; "Y" or "1" leaves it False.
                            If Boolean.TryParse(strValues(5), blnISExtendedPrice) Then
                                blnISExtendedPrice = Convert.ToBoolean(strValues(5))
                            End If
                        End If

                        If strValues.Length > 6 Then strColumn6 = strValues(6)

                        If strValues.Length > 7 Then
                            If Boolean.TryParse(strValues(7), blnISDefault) Then
                                blnISDefault = Convert.ToBoolean(strValues(7))
                            End If
                        End If

                        ' Hashtable.Add throws on a repeated key, so a duplicate first column ends
                        ' the read at that line through the Catch, and later rows stay unloaded.
                        ghstItems.Add((strValues(0)), (New MyobLayoutAndCode(strWorkType, strLayout, strDelStat, strCode, blnISExtendedPrice, blnISDefault)))
                        ' checking whether IsDefault columns is set to "Y", if so then it is default setting.
                        If blnISDefault = True Then
                            ' Each default row overwrites these four fields, so when several rows
                            ' are flagged the last one wins.
                            gstrDefault = strCode
                            gstrDefaultDeliveryStatus = strDelStat
                            gstrDelStat = strDelStat
                            gstrLayoutType = strLayout
                        End If
                    End If
                End While

            Catch ex As Exception
                FormMain.MainStatus.Text = ("Error - " & ex.Message)
                WriteLog("Error - " & ex.Message)
            Finally
                If Not IsDBNull(r1) Then
                    r1.Close()
                    r1.Dispose()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the settings fields to MYImportParameters.xml. The old file is deleted first, then a
    ''' new document is written with one encrypted element per setting under a Parameters root. An
    ''' error after the delete leaves no configuration file until the next successful save.
    ''' </summary>
    Public Sub XML_Write()

        Try
            If LogConfiguration Then
                WriteLog("Deleting file" & " " & gstrConfigFileName)
            End If

            If My.Computer.FileSystem.FileExists(gstrConfigFileName) Then
                My.Computer.FileSystem.DeleteFile(gstrConfigFileName)
                If LogConfiguration Then
                    WriteLog("File deleted")
                End If
            End If

        Catch exc As Exception
            MsgBox(exc.Message, MsgBoxStyle.Critical, "garroTia")
            WriteLog("Error on deleting file" & " " & exc.Message)
        End Try


        Try
            Dim xmlele As XmlElement
            Dim xmlDoc As XmlDocument = New XmlDocument()

            Dim [Declare] As XmlDeclaration = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", "yes")
            xmlDoc.AppendChild([Declare])

            Dim xmlroot As XmlElement = xmlDoc.CreateElement("Parameters")

            xmlele = xmlDoc.CreateElement("AutoTaskDataSourceType")
            ' Every value goes through Encrypt to match readOneData's Decrypt on load, and
            ' Booleans are stored as their ToString text.
            xmlele.InnerText = Encrypt(gstrAutoTaskDataSource)
            If LogConfiguration Then
                WriteLog("Saving gstrAutoTaskDataSource" & " " & gstrAutoTaskDataSource)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("AutoTaskApiUserName")
            xmlele.InnerText = Encrypt(gstrAutoTaskApiUserName)
            If LogConfiguration Then
                WriteLog("Saving gstrAutoTaskApiUserName" & " " & gstrAutoTaskApiUserName)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("AutoTaskApiPassword")
            xmlele.InnerText = Encrypt(gstrAutoTaskApiPassword)
            If LogConfiguration Then
                WriteLog("Saving gstrAutoTaskApiPassword" & " " & "********")
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("AutoTaskApiImportDuration")
            xmlele.InnerText = Encrypt(gstrAutoTaskApiImportDuration)
            If LogConfiguration Then
                WriteLog("Saving gstrAutoTaskApiImportDuration" & " " & gstrAutoTaskApiImportDuration)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("AutoTaskApiScheduledTime")
            xmlele.InnerText = Encrypt(gstrAutoTaskApiScheduledTime)
            If LogConfiguration Then
                WriteLog("Saving gstrAutoTaskApiScheduledTime" & " " & gstrAutoTaskApiScheduledTime)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("AutoTaskApiLastImportDate")
            xmlele.InnerText = Encrypt(gstrAutoTaskApiLastImportDate)
            If LogConfiguration Then
                WriteLog("Saving gstrAutoTaskApiLastImportDate" & " " & gstrAutoTaskApiLastImportDate)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("ShowContact")
            xmlele.InnerText = Encrypt(gblnShowContact.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnShowContact" & " " & gblnShowContact)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("ShowEngineer")
            xmlele.InnerText = Encrypt(gblnShowEngineer.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnShowEngineer" & " " & gblnShowEngineer)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("ShowWorkDate")
            xmlele.InnerText = Encrypt(gblnShowWorkDate.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnShowWorkDate" & " " & gblnShowWorkDate)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("ImportInvoiceNumber")
            xmlele.InnerText = Encrypt(gblnImportInvoiceNumber.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnImportInvoiceNumber" & " " & gblnImportInvoiceNumber)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("MapTo")
            xmlele.InnerText = Encrypt(gstrMapTo)
            If LogConfiguration Then
                WriteLog("Saving gstrMapTo" & " " & gstrMapTo)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("InvoiceNumberTag")
            xmlele.InnerText = Encrypt(gstrInvoiceNbTag)
            If LogConfiguration Then
                WriteLog("Saving gstrInvoiceNbTag" & " " & gstrInvoiceNbTag)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("LayoutType")
            xmlele.InnerText = Encrypt(gstrLayoutType)
            If LogConfiguration Then
                WriteLog("Saving gstrLayoutType" & " " & gstrLayoutType)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("XmlIn")
            xmlele.InnerText = Encrypt(gstrXmlIn)
            If LogConfiguration Then
                WriteLog("Saving gstrXmlIn" & " " & gstrXmlIn)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("SavePrepaidNull")
            xmlele.InnerText = Encrypt(gblnSavePrepaidNull.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnSavePrepaidNull" & " " & gblnSavePrepaidNull)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("DirectDefaultAlloc")
            xmlele.InnerText = Encrypt(gblnDirectDeaultAlloc.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnDirectDeaultAlloc" & " " & gblnDirectDeaultAlloc)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("SummaryNotes")
            xmlele.InnerText = Encrypt(gblnSummaryNotes.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnSummaryNotes" & " " & gblnSummaryNotes)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("task_or_ticket_number")
            xmlele.InnerText = Encrypt(gblnTicketNumber.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnTicketNumber" & " " & gblnTicketNumber)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("task_or_ticket_number_label")
            xmlele.InnerText = Encrypt(gblnLabelTicketNumber.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnLabelTicketNumber" & " " & gblnLabelTicketNumber)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("task_or_ticket_title")
            xmlele.InnerText = Encrypt(gblnTicketTitle.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnTicketTitle" & " " & gblnTicketTitle)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("task_or_ticket_title_label")
            xmlele.InnerText = Encrypt(gblnLabelTicketTitle.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnLabelTicketTitle" & " " & gblnLabelTicketTitle)
            End If
            xmlroot.AppendChild(xmlele)

            xmlele = xmlDoc.CreateElement("cost_description")
            xmlele.InnerText = Encrypt(gblnCostDescription.ToString)
            If LogConfiguration Then
                WriteLog("Saving gblnCostDescription" & " " & gblnCostDescription)
            End If
            xmlroot.AppendChild(xmlele)

            xmlDoc.AppendChild(xmlroot)
            ' XmlTextWriter creates or truncates the file; the declaration added above names UTF-8
            ' to match this encoding.
            Dim xmlwrite As XmlTextWriter = New XmlTextWriter((gstrConfigFileName), System.Text.Encoding.UTF8)

            xmlDoc.WriteTo(xmlwrite)
            xmlwrite.Close()

        Catch ee As Exception
            MsgBox("Error Saving Configuration File " & ee.Message, MsgBoxStyle.Critical, "garroTia")
            WriteLog("Error Saving Configuration File " & ee.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Turns an OdbcException into text. The native error comes from the first error whose message
    ''' ends with "Transaction rollback", and its description is looked up on gconodbc. Without such
    ''' an error the first error message is returned, and an exception with no errors gives an empty
    ''' string.
    ''' </summary>
    Public Function GetADONETError(ByVal ex As OdbcException) As String

        Dim s As String = ""
        Dim nativeError As Long = 0

        ' Either the connection is not started/running or the
        ' collection does not contain errors at all.
        If ex.Errors.Count = 0 Then
            Return s
        End If

        For Each e As OdbcError In ex.Errors
            s = e.Message
            If s.EndsWith("Transaction rollback") Then
                nativeError = e.NativeError
                Exit For
            End If
        Next

        Dim myCommand As String

        ' 10000<=NatovieError<20000 is a myob User error
        ' 10000 substacted is the ImportErrorID

        ' 0<NatovieError<10000 is a myob Warning
        ' the whether is the warningID

        ' 20000 and up are internal error and the error must be reproduced 
        ' and the FAQ System updated
        If nativeError >= 10000 And nativeError < 20000 Then
            ' For native error 10042 the text starts "Error: 10042 ", and the lookup uses
            ' ImportErrorID 42.
            s = "Error: " & nativeError.ToString & " "
            nativeError -= 10000

            myCommand = "Select Description from ImportErrors where ImportErrorID = " & nativeError.ToString
        ElseIf nativeError >= 1 And nativeError < 10000 Then
            ' For native error 7 the text is "Warning: 7 " followed by the description of warning
            ' 7.
            myCommand = "Select Description from ImportWarnings where ImportWarningID = " & nativeError.ToString
            s = "Warning: " & nativeError.ToString & " "
        ElseIf nativeError >= 20000 Then
            myCommand = "Select Description from InternalODBCErrors where NativeErrorNumber = " & nativeError.ToString
            s = nativeError.ToString & " "
        Else
            ' Reached when no rollback error was found, leaving nativeError at 0. The first
            ' error's message replaces the last one that the search loop left in s.
            For Each e As OdbcError In ex.Errors
                s = e.Message
                Exit For
            Next
            Return s
        End If

        ' The lookup runs on the shared connection, so gconodbc must still be open here. Every
        ' matching description is appended after the prefix.
        Dim OdbcDA As New OdbcDataAdapter(myCommand, gconodbc)
        Dim DS As New DataSet()
        ' The local table name ImportWarnings is used for all three lookup queries.
        OdbcDA.Fill(DS, "ImportWarnings")

        Dim DR As DataRow
        For Each DR In DS.Tables("ImportWarnings").Rows
            s = s & DR("Description")
        Next

        Return s


    End Function

    ''' <summary>
    ''' Reads a DataTable back from machine-scope isolated storage. DataTable.ReadXml needs the
    ''' inline schema that SaveXmlFileFromDT writes, and a missing file or any read error gives
    ''' Nothing.
    ''' </summary>
    Public Function ReadXMLFileToDT(ByVal fName As String) As DataTable
        Try
            Dim isf As IsolatedStorageFile = IsolatedStorageFile.GetStore(IsolatedStorageScope.Machine, Nothing, Nothing)
            Using fs As IsolatedStorageFileStream = New IsolatedStorageFileStream(fName, FileMode.Open, FileAccess.Read, isf)
                Using sr As StreamReader = New StreamReader(fs)
                    Dim dt As DataTable = New DataTable
                    dt.ReadXml(sr)
                    Return dt
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' fName is used as a GetFileNames search pattern, so wildcard characters in it can match
    ''' several files.
    ''' </summary>
    Public Function CheckIsolatedFileExists(ByVal fName As String) As Boolean
        Dim isf As IsolatedStorageFile = IsolatedStorageFile.GetStore(IsolatedStorageScope.Machine, Nothing, Nothing)
        Return (isf.GetFileNames(fName).Length > 0)
    End Function

    ''' <summary>
    ''' Writes dt with its schema into machine-scope isolated storage and returns True on success.
    ''' Failures show a message box and return False.
    ''' </summary>
    Public Function SaveXmlFileFromDT(ByVal fName As String, ByVal dt As DataTable) As Boolean
        Try
            Dim isf As IsolatedStorageFile = IsolatedStorageFile.GetStore(IsolatedStorageScope.Machine, Nothing, Nothing)
            ' Deleting first matters because OpenOrCreate does not truncate; a shorter new table
            ' would otherwise leave the tail of the old file behind.
            If (isf.GetFileNames(fName).Length > 0) Then
                isf.DeleteFile(fName)
            End If
            Dim fs As IsolatedStorageFileStream = New IsolatedStorageFileStream(fName, FileMode.OpenOrCreate, FileAccess.Write, isf)
            Dim sr As StreamWriter = New StreamWriter(fs)
            dt.WriteXml(sr, XmlWriteMode.WriteSchema)
            sr.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "garroTia")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs sqlString as a non-query against the SQL Server described in ITConfig.xml. Exceptions
    ''' from opening the connection or executing the command reach the caller.
    ''' </summary>
    Public Sub UpdateITQuoterSQLServer(ByVal sqlString As String)

        ' Converts a plain-text ITConfig.xml to its encrypted form first, so that DecryptDataTable
        ' can read it.
        CheckAndEncryptFile(ITConfigFileName)

        Dim myDS As New DataSet

        ' Copy is needed because the table DecryptDataTable returns still belongs to its own
        ' DataSet, and a DataTable can belong to only one DataSet. A Nothing result throws here.
        myDS.Tables.Add(DecryptDataTable(ITConfigFileName).Copy())
        myDS.AcceptChanges()
        ' Server, Database, Username and Password come from row 0 and are joined into a connection
        ' string that uses SQL authentication.
        Dim strConnectionString As String = "Data Source=" & myDS.Tables(0).Rows(0).Item("Server").ToString() & ";Initial Catalog=" & myDS.Tables(0).Rows(0).Item("Database").ToString() & ";User ID=" & myDS.Tables(0).Rows(0).Item("Username").ToString() & ";Password=" & myDS.Tables(0).Rows(0).Item("Password").ToString()
        Using dbConn As SqlConnection = New SqlConnection(strConnectionString)
            dbConn.Open()
            Dim dbCmd As SqlCommand = New SqlCommand(sqlString, dbConn)
            dbCmd.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Runs a query over the shared ODBC connection once the instance for gMyobType reports that it
    ''' can connect. Returns the filled table, or Nothing when it cannot connect or the query fails;
    ''' a failure is logged.
    ''' </summary>
    Public Function GetITQuoterDataTableList(ByVal qryString As String) As DataTable

        ' As a side effect, also converts a plain-text ITConfig.xml to its encrypted form.
        CheckAndEncryptFile(ITConfigFileName)

        Dim myDS As New DataSet

        myDS.Tables.Add(DecryptDataTable(ITConfigFileName).Copy())
        myDS.AcceptChanges()


        Dim mi As Myob = Myob.GetMyobInstance(gMyobType)
        If mi.CanConnect(True) Then
            Dim myDT As DataTable = New DataTable

            Try
                Dim OdbcDA As OdbcDataAdapter = New OdbcDataAdapter(qryString, gconodbc)
                OdbcDA.Fill(myDT)
            Catch ex As Exception
                WriteLog("Error - " & ex.Message)
                Return Nothing
            Finally
                ' The connection is closed whatever the outcome, even while gblnImport is set,
                ' unlike in UpdateITQuoterData.
                globals.CloseMyobConnection()
            End Try

            Return myDT
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Runs cmdString inside a transaction on the shared ODBC connection and returns True when it
    ''' commits. A failed connection check or any exception gives False.
    ''' </summary>
    Public Function UpdateITQuoterData(ByVal cmdString As String) As Boolean

        ' Assigning the function name sets the default result, which the successful path returns
        ' by running off the end.
        UpdateITQuoterData = True

        Dim trn As OdbcTransaction = Nothing
        Dim myCommand As New OdbcCommand

        CheckAndEncryptFile(ITConfigFileName)

        Dim myDS As New DataSet

        myDS.Tables.Add(DecryptDataTable(ITConfigFileName).Copy())
        myDS.AcceptChanges()


        Dim mi As Myob = Myob.GetMyobInstance(gMyobType)
        If mi.CanConnect(True) Then
            myCommand = gconodbc.CreateCommand()
            '
            'run the command in a transaction
            '
            Try
                trn = gconodbc.BeginTransaction
                myCommand.Transaction = trn
                myCommand.CommandText = cmdString
                myCommand.ExecuteNonQuery()
                trn.Commit()

            Catch ex As OdbcException
                ' The rollback undoes the partial command before two message boxes show the
                ' decoded error and then the command text.
                If Not trn Is Nothing Then trn.Rollback()
                MessageBox.Show(GetADONETError(ex))
                MsgBox(cmdString)
                If Not gblnImport Then
                    CloseMyobConnection()
                End If
                Return False
            Catch ex As Exception
                If Not gblnImport Then
                    CloseMyobConnection()
                End If
                MessageBox.Show(ex.Message)
                Return False
            Finally
                If Not trn Is Nothing Then
                    trn.Dispose()
                    trn = Nothing
                End If
                ' During an import the connection stays open for following calls; otherwise it is
                ' closed here. Because CloseMyobConnection does nothing when the field is Nothing,
                ' the extra close after a Catch has no effect.
                If Not gblnImport Then
                    CloseMyobConnection()
                End If
            End Try
        Else
            Return False
        End If
    End Function

#Region "Encrypt decrypt functions definition"

    ''' <summary>
    ''' Encrypts text with Triple DES in ECB mode and returns Base64. The cipher key is the 16-byte
    ''' MD5 hash of the fixed key string, which Decrypt derives the same way.
    ''' </summary>
    Friend Function Encrypt(ByVal Data As String) As String

        Dim Key As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim md5Provider As New MD5CryptoServiceProvider
        Dim tripleDesProvider As New TripleDESCryptoServiceProvider
        Dim byteValue() As Byte
        Dim byteKey() As Byte
        byteKey = md5Provider.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(Key))
        tripleDesProvider.Key = byteKey
        tripleDesProvider.Mode = CipherMode.ECB

        ' UTF-8 bytes are padded to whole 8-byte blocks, so "True" (4 bytes) becomes 8 bytes and
        ' 12 Base64 characters. ECB uses no IV, so equal inputs always give equal output.
        byteValue = System.Text.Encoding.UTF8.GetBytes(Data)

        Dim strEncrypt As String

        strEncrypt = Convert.ToBase64String(tripleDesProvider.CreateEncryptor().TransformFinalBlock((byteValue), 0, byteValue.Length))

        Return strEncrypt

    End Function

    ''' <summary>
    ''' Reverses Encrypt with the same derived key. Text that is not Base64, is not a whole number
    ''' of 8-byte blocks, or was made with another key throws instead of returning.
    ''' </summary>
    Friend Function Decrypt(ByVal Data As String) As String

        Dim Key As String = "ENCRYPTION_KEY_PLACEHOLDER"
        Dim md5Provider As New MD5CryptoServiceProvider
        Dim tripleDesProvider As New TripleDESCryptoServiceProvider

        Dim byteValue() As Byte
        Dim byteKey() As Byte
        byteKey = md5Provider.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(Key))
        tripleDesProvider.Key = byteKey
        tripleDesProvider.Mode = CipherMode.ECB

        byteValue = Convert.FromBase64String(Data)
        Dim strDecrypt As String
        strDecrypt = System.Text.Encoding.UTF8.GetString(tripleDesProvider.CreateDecryptor().TransformFinalBlock(byteValue, 0, byteValue.Length))

        Return strDecrypt

    End Function

    ''' <summary>
    ''' Encrypts a configuration file in place when it is still plain XML, detected by the "&lt;?xml
    ''' version=" text. Anything else is assumed to be encrypted already and is left alone; a
    ''' missing file throws from ReadFileAsStrig.
    ''' </summary>
    Public Sub CheckAndEncryptFile(ByVal path As String)
        Dim myDS As New DataSet
        Dim outputText As String
        outputText = ReadFileAsStrig(path)
        If outputText.Contains("<?xml version=") Then
            Using configReader As New XmlTextReader(path)
                myDS.ReadXml(configReader)
            End Using
            ' Only the first table of the file is written back, through EncryptDataTable, to the
            ' same path.
            EncryptDataTable(myDS.Tables(0), path)
            myDS.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Its UTF-16 bytes serve as both the Rijndael key and the IV. With the default 16-byte block
    ''' the IV must be 16 bytes, so this string must have exactly eight characters.
    ''' </summary>
    Private enckey As String = "CHANGEME"
    ''' <summary>
    ''' Appends a timestamped line to a monthly log file in strConfigFolder; a null or empty message
    ''' is skipped.
    ''' </summary>
    Public Sub WriteLog(ByVal sToWrite As String)
        If String.IsNullOrEmpty(sToWrite) Then Return
        sToWrite = DateTime.Now.ToString("dd MMM yyyy HH:mm:ss") & ControlChars.Tab & sToWrite
        Try
            Dim sPath As String
            Dim newFileLastPart As String
            Dim fName As String = Path.GetFileName(gstrLogsFileName)
            Dim fExtension As String = Path.GetExtension(gstrLogsFileName)
            ' Builds the monthly file name: logs.txt becomes logs-<abbreviated month>-<two-digit
            ' year>.txt, so each month starts a new file.
            newFileLastPart = fName.Replace(fExtension, "") + "-" + DateTime.Now().ToString("MMM-yy") + fExtension
            sPath = Path.Combine(strConfigFolder, newFileLastPart)
            ' OpenOrCreate together with the seek to the end appends without truncating an
            ' existing log.
            Using fs As FileStream = New FileStream(sPath, FileMode.OpenOrCreate, FileAccess.Write)
                Using sr As StreamWriter = New StreamWriter(fs)
                    sr.BaseStream.Seek(0, SeekOrigin.[End])
                    sr.WriteLine(sToWrite)
                End Using
            End Using
        Catch e As Exception
            ' Any failure shows the full exception text in a message box.
            MsgBox(e.ToString())
        End Try
    End Sub


#End Region

#Region " Shared Functions "

    ''' <summary>
    ''' Maps delivery-status text to a one-letter code, ignoring case and outer spaces, and null or
    ''' empty gives "P". Unlisted text comes back trimmed and upper-cased: "To be Printed" returns
    ''' "TO BE PRINTED" rather than a letter, and " e " returns "E".
    ''' </summary>
    Public Function GetDeliveryStatus(ByVal val As String) As String
        If String.IsNullOrEmpty(val) Then val = String.Empty
        Dim currentVal As String = val.ToUpper().Trim()
        If currentVal = "To be E-mailed".ToUpper Then
            Return "E"
        ElseIf currentVal = "To Be Printed and E-mailed".ToUpper Then
            Return "B"
        ElseIf currentVal = "Already Printed or Sent".ToUpper Then
            Return "A"
        ElseIf currentVal = "" Then
            Return "P"
        Else
            Return val.ToUpper().Trim()
        End If
    End Function

    ''' <summary>
    ''' Returns Monday of the current week at midnight, treating Sunday as the last day of the week.
    ''' </summary>
    Public Function GetFirstDayOfWeek() As DateTime
        Dim dtToday As DateTime = DateTime.Now.Date
        ' DayOfWeek numbers Sunday 0 to Saturday 6, so Wednesday gives 1 - 3 = -2 days back to
        ' Monday. Sunday would give +1, the next Monday, hence the separate -6.
        Dim iSubtractFor As Int32 = 1 - dtToday.DayOfWeek

        Return If(dtToday.DayOfWeek = DayOfWeek.Sunday, dtToday.AddDays(-6), dtToday.AddDays(iSubtractFor))

    End Function

    ''' <summary>
    ''' Monday seven days before this week's Monday.
    ''' </summary>
    Public Function GetLastWeekStartDate() As DateTime
        Return GetFirstDayOfWeek().AddDays(-7)
    End Function
    ''' <summary>
    ''' The Sunday just before this week's Monday, at midnight, so it marks the start of that
    ''' Sunday, not its end.
    ''' </summary>
    Public Function GetLastWeekEndDate() As DateTime
        Return GetFirstDayOfWeek().AddDays(-1)
    End Function

    ''' <summary>
    ''' First day of the current month at midnight.
    ''' </summary>
    Public Function GetThisMonthStartDate() As DateTime
        Dim currentDate As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, 1)
        Return currentDate
    End Function

    ''' <summary>
    ''' Builds the first of the previous month from its last day, so January rolls back to December
    ''' of the previous year.
    ''' </summary>
    Public Function GetLastMonthStartDate() As DateTime
        Dim lastMonthEndDate As DateTime = GetLastMonthEndDate()
        Return New DateTime(lastMonthEndDate.Year, lastMonthEndDate.Month, 1)
    End Function

    ''' <summary>
    ''' The day before the first of this month, which lands on the 28th, 29th, 30th or 31st as the
    ''' previous month requires.
    ''' </summary>
    Public Function GetLastMonthEndDate() As DateTime
        Dim currentDate As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, 1)
        Dim lastMonth As DateTime = currentDate
        lastMonth = lastMonth.AddDays(-1)
        Return lastMonth
    End Function

    ' function to encrypt a data table and save to disk
    Public Sub EncryptDataTable(ByVal dataTable As DataTable, ByVal destinationFilePath As String)

        ' the crypto stream is null to start with so we can close it in
        ' the finally block if it is non null as an exception may have
        ' been thrown at some stage during the encryption process
        Dim encryptStream As CryptoStream = Nothing

        ' Writes dataTable as XML encrypted with Rijndael to destinationFilePath. The key and IV
        ' are both the UTF-16 bytes of enckey, matching DecryptDataTable, and failures show a
        ' message box unless IsServiceProcess is set.
        Dim utf = New UnicodeEncoding()
        Dim key() As Byte =
            utf.GetBytes(enckey)
        Dim rjm = New RijndaelManaged()
        Dim strMessage As String = "There is an error saving MYOB configuration file at " & destinationFilePath

        Try
            ' create the destination file if it does not exists.
            ' close the file straight away (Using assures the file stream is closed).
            If (Not File.Exists(destinationFilePath)) Then
                Using newFileStream As Stream = File.Create(destinationFilePath)
                    newFileStream.Close()
                End Using
            End If


            ' XmlTextWriter opens the file for writing and truncates it. Only its base stream is
            ' used, so the table XML reaches disk solely through the crypto stream.
            Dim xwr = New XmlTextWriter(destinationFilePath, System.Text.Encoding.UTF8)

            ' Closing the CryptoStream in Finally writes the final padded block and closes the
            ' file; without that close the file ends incomplete.
            encryptStream = New CryptoStream(xwr.BaseStream, rjm.CreateEncryptor(key, key), CryptoStreamMode.Write)

            ' write the encrypted table to disk
            dataTable.WriteXml(encryptStream)
        Catch ex As Exception
            If Not IsServiceProcess Then
                MsgBox(strMessage)
            End If
        Finally
            ' read to end of data causes stream to close, so this
            ' statement will not always be required
            Try
                ' When the failure came before encryptStream was created, Close on Nothing throws,
                ' and the exception is swallowed here.
                encryptStream.Close()
            Catch
                ' ignore any errors at this stage
            End Try
        End Try
    End Sub

    ' function to decrypt an XML file into a data table
    Public Function DecryptDataTable(ByVal sourceFilePath As String) As DataTable
        ' Reads a file written by EncryptDataTable back into a DataSet and returns its first
        ' table, which stays owned by that DataSet. Any failure gives Nothing and, unless
        ' IsServiceProcess is set, a message box.
        Dim DS = New DataSet()

        Dim utf = New UnicodeEncoding()
        Dim key() As Byte =
            utf.GetBytes(enckey)
        Dim rjm = New RijndaelManaged()
        Dim strMessage As String = "There is an error reading MYOB configuration file at " & sourceFilePath

        ' the file stream is primed as null so as to assure it is
        ' closed in the finally block if it is no longer required,
        ' i.e. if an exception is thrown
        Dim sourceStream As FileStream = Nothing
        Dim sourceReader As StreamReader = Nothing
        Dim decryptStream As CryptoStream = Nothing

        Try
            ' Only the Custom path returns quietly when missing. Any other missing file fails in
            ' the FileStream constructor and takes the message-box path.
            If (Not File.Exists(sourceFilePath)) Then
                If sourceFilePath = Custom Then
                    Return Nothing
                End If
            End If

            sourceStream = New FileStream(sourceFilePath, FileMode.Open)

            sourceReader = New StreamReader(sourceStream)

            decryptStream = New CryptoStream(sourceStream, rjm.CreateDecryptor(key, key), CryptoStreamMode.Read)

            ' ReadXml infers the schema because EncryptDataTable wrote none, so every column comes
            ' back as a string. A wrong key or a damaged file throws here.
            DS.ReadXml(decryptStream)


        Catch ex As Exception
            If Not IsServiceProcess Then
                MsgBox(strMessage)
            End If
            Return Nothing
        Finally
            ' always close the streams
            Try
                ' Closing the reader also closes sourceStream. When opening failed, the reader is
                ' Nothing and the resulting NullReferenceException is ignored; Finally also runs
                ' before each Return above.
                sourceReader.Close()
                sourceStream.Close()
            Catch
                ' ignore any errors at this stage
            End Try
        End Try

        ' A file that decrypts to XML without any table gives Nothing, with the same message.
        If DS Is Nothing Or DS.Tables.Count = 0 Then
            If Not IsServiceProcess Then
                MsgBox(strMessage)
            End If
            Return Nothing
        End If
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Returns the whole file as one string, closing the reader before the value leaves; a missing
    ''' file throws.
    ''' </summary>
    Public Function ReadFileAsStrig(ByVal path As String) As String
        Using sr As New StreamReader(path)
            Return sr.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Replaces the file's content. WriteLine adds a trailing newline, so reading the file back
    ''' gives TextToWrite plus a line break.
    ''' </summary>
    Public Sub WriteStringAsFile(ByVal path As String, ByVal TextToWrite As String)
        If (File.Exists(path)) Then
            File.Delete(path)
        End If
        Dim sw As New StreamWriter(path)
        sw.WriteLine(TextToWrite)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Returns, as text, the source line number of the deepest frame of a thrown exception, or "0"
    ''' when no debug symbols are available. An exception that was never thrown has no frames, so
    ''' GetFrame(0) returns Nothing and this throws.
    ''' </summary>
    Public Function StackTraceInfo(ByVal ex As Exception) As String
        Dim st As StackTrace = New StackTrace(ex, True)
        Dim sf As StackFrame = st.GetFrame(0)
        Return sf.GetFileLineNumber().ToString()
    End Function

#End Region

End Module
