' Stand-in for the MYOB AccountRight API SDK: the local company-file store that the services read and write
' instead of the AccountRight API server.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters
Imports Newtonsoft.Json.Linq

Namespace MYOB.AccountRight.SDK
    ''' <summary>
    ''' One sub-folder per company file, named by its Id: CompanyFile.json (Id, Name, Company details,
    ''' Users) and one JSON array per entity route, e.g. Contact_Customer.json, Sale_Invoice_Service.json.
    ''' The folder is named by the environment variable MYOB_API_STORE; an empty or missing folder is
    ''' seeded from the sample embedded in this assembly.
    ''' </summary>
    Public NotInheritable Class LocalStore
        Public Const EnvironmentVariable As String = "MYOB_API_STORE"
        Private Shared ReadOnly Gate As New Object()
        Friend Shared ReadOnly Serializer As JsonSerializer = JsonSerializer.Create(New JsonSerializerSettings With {.Converters = {New StringEnumConverter()}})

        Public Shared ReadOnly Property Folder As String
            Get
                Dim f = Environment.GetEnvironmentVariable(EnvironmentVariable)
                If String.IsNullOrWhiteSpace(f) Then f = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "MyobApiStore")
                Return f
            End Get
        End Property

        ''' <summary>Drops everything in the store and seeds it again from the sample.</summary>
        Public Shared Sub Reset()
            SyncLock Gate
                If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
                EnsureSeeded()
            End SyncLock
        End Sub

        Private Shared Sub EnsureSeeded()
            If Directory.Exists(Folder) AndAlso Directory.EnumerateFileSystemEntries(Folder).Any() Then Return
            Dim asm = GetType(LocalStore).Assembly
            For Each name In asm.GetManifestResourceNames().Where(Function(n) n.StartsWith("sample/"))
                Dim target = Path.Combine(Folder, name.Substring(7).Replace("/"c, Path.DirectorySeparatorChar))
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                Using s = asm.GetManifestResourceStream(name), fs = File.Create(target)
                    s.CopyTo(fs)
                End Using
            Next
        End Sub

        Friend Shared Function CompanyFiles() As List(Of JObject)
            SyncLock Gate
                EnsureSeeded()
                Return Directory.GetDirectories(Folder).Select(Function(d) Path.Combine(d, "CompanyFile.json")).
                    Where(AddressOf File.Exists).Select(Function(p) JObject.Parse(File.ReadAllText(p))).ToList()
            End SyncLock
        End Function

        ''' <summary>The company file's record, after checking the file exists and the credentials match one of its users.</summary>
        Friend Shared Function OpenCompanyFile(companyFile As Contracts.CompanyFile, credentials As ICompanyFileCredentials) As JObject
            If companyFile Is Nothing Then Throw New ArgumentNullException("companyFile")
            Dim cf = CompanyFiles().FirstOrDefault(Function(c) CType(c("Id"), Guid) = companyFile.Id)
            If cf Is Nothing Then Throw Failure(HttpStatusCode.NotFound, "Not Found")
            Dim users = TryCast(cf("Users"), JArray)
            If users IsNot Nothing AndAlso Not users.Any(Function(u) String.Equals(CStr(u("Username")), credentials?.Username, StringComparison.OrdinalIgnoreCase) AndAlso
                                                           CStr(If(u("Password"), "")) = If(credentials?.Password, "")) Then
                Throw Failure(HttpStatusCode.Unauthorized, "Unauthorized")
            End If
            Return cf
        End Function

        Friend Shared Function Failure(status As HttpStatusCode, text As String) As ApiCommunicationException
            Dim msg = String.Format("The remote server returned an error: ({0}) {1}.", CInt(status), text)
            Return New ApiCommunicationException("Encountered a communication error: " & msg, New WebException(msg, Nothing, WebExceptionStatus.ProtocolError, Nothing))
        End Function

        Private Shared Function FileOf(companyFileId As Guid, route As String) As String
            Return Path.Combine(Folder, companyFileId.ToString(), route.Replace("/"c, "_"c) & ".json")
        End Function

        ''' <summary>Rows of the route and of every route below it (Sale/Invoice also reads Sale/Invoice/Item ...).</summary>
        Friend Shared Function Load(companyFileId As Guid, route As String) As List(Of JObject)
            SyncLock Gate
                EnsureSeeded()
                Dim dir = Path.Combine(Folder, companyFileId.ToString())
                Dim stem = route.Replace("/"c, "_"c)
                Dim rows As New List(Of JObject)
                If Not Directory.Exists(dir) Then Return rows
                For Each p In Directory.GetFiles(dir, stem & "*.json").OrderBy(Function(x) x)
                    Dim n = Path.GetFileNameWithoutExtension(p)
                    If n = stem OrElse n.StartsWith(stem & "_") Then rows.AddRange(JArray.Parse(File.ReadAllText(p)).Cast(Of JObject)())
                Next
                Return rows
            End SyncLock
        End Function

        Friend Shared Function Add(companyFileId As Guid, route As String, row As JObject) As JObject
            SyncLock Gate
                Dim p = FileOf(companyFileId, route)
                Dim arr = If(File.Exists(p), JArray.Parse(File.ReadAllText(p)), New JArray())
                arr.Add(row)
                File.WriteAllText(p, arr.ToString(Formatting.Indented))
                Return row
            End SyncLock
        End Function

        ''' <summary>
        ''' Applies an OData query string: $filter (eq ne gt ge lt le, and, or, parentheses, concat, tolower,
        ''' toupper; string literals with '' for a quote, guid'...'), $orderby (field [desc]), $top and $skip.
        ''' Each &amp;-separated option is %XX-decoded before it is read; other options are ignored.
        ''' </summary>
        Friend Shared Function Query(rows As List(Of JObject), queryString As String, selfUri As String, ByRef count As Long, ByRef nextPage As Uri) As List(Of JObject)
            Dim filter As String = Nothing, orderBy As String = Nothing, top = 400, skip = 0
            For Each part In If(queryString, "").TrimStart("?"c).Split("&"c)
                Dim opt = Uri.UnescapeDataString(part).Trim()
                Dim eqAt = opt.IndexOf("="c)
                If eqAt < 0 Then Continue For
                Dim value = opt.Substring(eqAt + 1).Trim()
                Select Case opt.Substring(0, eqAt).Trim().ToLowerInvariant()
                    Case "$filter" : filter = value
                    Case "$orderby" : orderBy = value
                    Case "$top" : top = Integer.Parse(value)
                    Case "$skip" : skip = Integer.Parse(value)
                End Select
            Next
            Dim result As IEnumerable(Of JObject) = rows
            If Not String.IsNullOrWhiteSpace(filter) Then
                Dim test = New FilterParser(filter).Parse()
                result = result.Where(Function(r) CBool(test(r)))
            End If
            If Not String.IsNullOrWhiteSpace(orderBy) Then
                ' Only the first word names the sort field, so a comma-separated list of fields,
                ' which OData $orderby allows, is read here as one field name that matches nothing
                ' and leaves the order as it was.
                Dim words = orderBy.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim key As Func(Of JObject, String) = Function(r) FilterParser.Text(FilterParser.Field(r, words(0)))
                result = If(words.Length > 1 AndAlso words(1).ToLower() = "desc", result.OrderByDescending(key, New ValueComparer()), result.OrderBy(key, New ValueComparer()))
            End If
            Dim all = result.ToList()
            count = all.Count
            nextPage = Nothing
            If skip + top < all.Count Then
                nextPage = New Uri(selfUri & "?" & If(filter Is Nothing, "", "$filter=" & Uri.EscapeDataString(filter) & "&") & "$top=" & top & "&$skip=" & (skip + top))
            End If
            Return all.Skip(skip).Take(top).ToList()
        End Function

        Private Class ValueComparer
            Implements IComparer(Of String)
            Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
                Return FilterParser.CompareValues(x, y)
            End Function
        End Class
    End Class

    ''' <summary>Parses an OData $filter into a test over a JSON row.</summary>
    Friend Class FilterParser
        Private ReadOnly tokens As New List(Of String)
        Private pos As Integer

        Public Sub New(filter As String)
            Dim i = 0
            While i < filter.Length
                Dim c = filter(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c Then
                    Dim sb As New Text.StringBuilder("'")
                    i += 1
                    Do
                        If i >= filter.Length Then Throw New ApiOperationException("Unterminated string in $filter")
                        If filter(i) = "'"c Then
                            If i + 1 < filter.Length AndAlso filter(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue Do
                            i += 1 : Exit Do
                        End If
                        sb.Append(filter(i)) : i += 1
                    Loop
                    ' guid'...' and datetime'...' are typed literals: the prefix is dropped.
                    If tokens.Count > 0 AndAlso (tokens.Last() = "guid" OrElse tokens.Last() = "datetime") Then tokens.RemoveAt(tokens.Count - 1)
                    tokens.Add(sb.ToString())
                ElseIf "(),".IndexOf(c) >= 0 Then
                    tokens.Add(c.ToString()) : i += 1
                Else
                    Dim j = i
                    While j < filter.Length AndAlso (Char.IsLetterOrDigit(filter(j)) OrElse "_/.-:".IndexOf(filter(j)) >= 0)
                        j += 1
                    End While
                    If j = i Then Throw New ApiOperationException("Unexpected '" & c & "' in $filter")
                    tokens.Add(filter.Substring(i, j - i)) : i = j
                End If
            End While
        End Sub

        Public Function Parse() As Func(Of JObject, Object)
            Dim f = ParseOr()
            If pos < tokens.Count Then Throw New ApiOperationException("Unexpected '" & tokens(pos) & "' in $filter")
            Return f
        End Function

        Private Function Peek() As String
            Return If(pos < tokens.Count, tokens(pos), Nothing)
        End Function

        Private Function Take(Optional expected As String = Nothing) As String
            Dim t = Peek()
            If t Is Nothing OrElse (expected IsNot Nothing AndAlso t <> expected) Then Throw New ApiOperationException("Malformed $filter near '" & t & "'")
            pos += 1
            Return t
        End Function

        Private Function ParseOr() As Func(Of JObject, Object)
            Dim left = ParseAnd()
            While String.Equals(Peek(), "or", StringComparison.OrdinalIgnoreCase)
                pos += 1
                Dim a = left, b = ParseAnd()
                left = Function(r) CBool(a(r)) OrElse CBool(b(r))
            End While
            Return left
        End Function

        Private Function ParseAnd() As Func(Of JObject, Object)
            Dim left = ParseComparison()
            While String.Equals(Peek(), "and", StringComparison.OrdinalIgnoreCase)
                pos += 1
                Dim a = left, b = ParseComparison()
                left = Function(r) CBool(a(r)) AndAlso CBool(b(r))
            End While
            Return left
        End Function

        Private Function ParseComparison() As Func(Of JObject, Object)
            If Peek() = "(" Then
                pos += 1
                Dim inner = ParseOr()
                Take(")")
                Return inner
            End If
            Dim a = ParseValue()
            Dim op = If(Peek(), "").ToLowerInvariant()
            If Not {"eq", "ne", "gt", "ge", "lt", "le"}.Contains(op) Then Return Function(r) String.Equals(Text(a(r)), "true", StringComparison.OrdinalIgnoreCase)
            pos += 1
            Dim b = ParseValue()
            Return Function(r)
                       Dim x = Text(a(r)), y = Text(b(r))
                       Dim cmp = CompareValues(x, y)
                       Select Case op
                           Case "eq" : Return String.Equals(If(x, ""), If(y, ""), StringComparison.OrdinalIgnoreCase)
                           Case "ne" : Return Not String.Equals(If(x, ""), If(y, ""), StringComparison.OrdinalIgnoreCase)
                           Case "gt" : Return cmp > 0
                           Case "ge" : Return cmp >= 0
                           Case "lt" : Return cmp < 0
                           Case Else : Return cmp <= 0
                       End Select
                   End Function
        End Function

        Private Function ParseValue() As Func(Of JObject, Object)
            Dim t = Take()
            If t.StartsWith("'") Then
                Dim s = t.Substring(1)
                Return Function(r) s
            End If
            If Peek() = "(" Then
                pos += 1
                Dim args As New List(Of Func(Of JObject, Object))
                If Peek() <> ")" Then
                    args.Add(ParseValue())
                    While Peek() = ","
                        pos += 1
                        args.Add(ParseValue())
                    End While
                End If
                Take(")")
                Select Case t.ToLowerInvariant()
                    Case "concat" : Return Function(r) String.Concat(args.Select(Function(a) Text(a(r))))
                    Case "tolower" : Return Function(r) Text(args(0)(r))?.ToLowerInvariant()
                    Case "toupper" : Return Function(r) Text(args(0)(r))?.ToUpperInvariant()
                    Case "trim" : Return Function(r) Text(args(0)(r))?.Trim()
                End Select
                ' Only concat, tolower, toupper and trim are known here and any other function
                ' name throws ApiOperationException, whereas OData $filter also defines functions
                ' such as startswith, endswith and substringof.
                Throw New ApiOperationException("Unknown function " & t & " in $filter")
            End If
            Select Case t.ToLowerInvariant()
                Case "true", "false" : Return Function(r) t.ToLowerInvariant()
                Case "null" : Return Function(r) Nothing
            End Select
            If Char.IsDigit(t(0)) OrElse t(0) = "-"c Then Return Function(r) t
            Return Function(r) Field(r, t)
        End Function

        ''' <summary>A field or a path such as SellingDetails/TaxCode/Code, names matched without regard to case.</summary>
        Public Shared Function Field(row As JObject, path As String) As JToken
            Dim cur As JToken = row
            For Each part In path.Split("/"c)
                Dim o = TryCast(cur, JObject)
                If o Is Nothing Then Return Nothing
                cur = o.GetValue(part, StringComparison.OrdinalIgnoreCase)
            Next
            Return cur
        End Function

        Public Shared Function Text(v As Object) As String
            Dim jv = TryCast(v, JValue)
            If jv IsNot Nothing Then v = jv.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
            If TypeOf v Is DateTime Then Return CDate(v).ToString("s", CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>For ordering: numbers compare as numbers, anything else as text without regard to case (eq and ne always
        ''' compare text that way); missing equals empty.</summary>
        Public Shared Function CompareValues(a As String, b As String) As Integer
            Dim x, y As Decimal
            If Decimal.TryParse(a, NumberStyles.Number, CultureInfo.InvariantCulture, x) AndAlso Decimal.TryParse(b, NumberStyles.Number, CultureInfo.InvariantCulture, y) Then Return x.CompareTo(y)
            Return String.Compare(If(a, ""), If(b, ""), StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
End Namespace
