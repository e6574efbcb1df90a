Imports LicenseServer

''' <summary>
''' A licence of one product, as the licence server granted it.
''' </summary>
Public Class LicenseInfo
    Public Property Status As String
    Public Property Message As String
    Public Property EmailAddress As String
    Public Property LicenseKey As String
    Public Property IsTrial As Boolean
    Public Property ExpiryDate As Date?

    ''' <summary>
    ''' Only the date parts are compared, so a licence expiring today is not yet expired; a licence
    ''' with no expiry date never expires.
    ''' </summary>
    Public ReadOnly Property IsExpired As Boolean
        Get
            Return ExpiryDate.HasValue AndAlso ExpiryDate.Value.Date < Date.Today
        End Get
    End Property

    ''' <summary>
    ''' Whole days from today to expiry: expiring tomorrow gives 1, today 0, yesterday -1; with no
    ''' expiry date it gives Integer.MaxValue.
    ''' </summary>
    Public ReadOnly Property RemainingDays As Integer
        Get
            If Not ExpiryDate.HasValue Then Return Integer.MaxValue
            Return (ExpiryDate.Value.Date - Date.Today).Days
        End Get
    End Property
End Class

''' <summary>
''' Holds the licences granted to this machine (kept in isolated storage) and asks the licence
''' server for new ones.
''' </summary>
Public Class RegistrationHandler

    Private Const LicenseFileName As String = "garroTiaLicenses.xml"
    ''' <summary>
    ''' Holds at most one licence per product; Initialize and ActivateLicense fill it, and
    ''' SaveLicenses writes all of it to the file.
    ''' </summary>
    Private ReadOnly _licenses As New Dictionary(Of LicenseType, LicenseInfo)

    Public Sub Initialize()
        ' Clearing first makes a second call a full reload; if the file cannot be read, no
        ' licences remain.
        _licenses.Clear()
        Dim dt As DataTable = ReadXMLFileToDT(LicenseFileName)
        If dt Is Nothing Then Return
        For Each row As DataRow In dt.Rows
            ' Product holds the enum's integer value, and a later row for the same product
            ' replaces an earlier one; stored licences are marked success because only successful
            ' activations are saved.
            _licenses(CType(CInt(row("Product")), LicenseType)) = New LicenseInfo With {
                .Status = "success",
                .EmailAddress = row("EmailAddress").ToString,
                .LicenseKey = row("LicenseKey").ToString,
                .IsTrial = CBool(row("IsTrial")),
                .ExpiryDate = If(IsDBNull(row("ExpiryDate")), CType(Nothing, Date?), CDate(row("ExpiryDate")))}
        Next
    End Sub

    Public Function GetLicenseInfo(licenseType As LicenseType) As LicenseInfo
        Dim license As LicenseInfo = Nothing
        ' Gives Nothing when this product has no licence.
        _licenses.TryGetValue(licenseType, license)
        Return license
    End Function

    Public Function ActivateLicense(email As String, licenseKey As String, licenseType As LicenseType, isTrial As Boolean) As LicenseInfo
        Dim reply As LicenseReply = New LicenseService().Activate(email, licenseKey, licenseType.ToString, isTrial)
        ' When the reply carries no key, the key the caller sent is kept.
        Dim license As New LicenseInfo With {.Status = reply.Status, .Message = reply.Message, .EmailAddress = email,
                                             .LicenseKey = If(reply.LicenseKey, licenseKey), .IsTrial = isTrial, .ExpiryDate = reply.ExpiryDate}
        ' Only a success reply, in any letter case, replaces the stored licence and rewrites the
        ' file; any other reply is returned with its message and changes nothing.
        If license.Status.ToLower.Equals("success") Then
            _licenses(licenseType) = license
            SaveLicenses()
        End If
        Return license
    End Function

    Public Function ActivateTrial(email As String, licenseType As LicenseType) As LicenseInfo
        Return ActivateLicense(email, String.Empty, licenseType, True)
    End Function

    Private Sub SaveLicenses()
        Dim dt As New DataTable("License")
        For Each column As String In {"Product", "EmailAddress", "LicenseKey", "IsTrial"}
            dt.Columns.Add(column)
        Next
        ' ExpiryDate is typed Date so that a licence with no expiry can be stored as DBNull, which
        ' Initialize reads back as no date.
        dt.Columns.Add("ExpiryDate", GetType(Date))
        For Each pair In _licenses
            dt.Rows.Add(CInt(pair.Key), pair.Value.EmailAddress, pair.Value.LicenseKey, pair.Value.IsTrial,
                        If(pair.Value.ExpiryDate.HasValue, CObj(pair.Value.ExpiryDate.Value), DBNull.Value))
        Next
        SaveXmlFileFromDT(LicenseFileName, dt)
    End Sub

End Class
