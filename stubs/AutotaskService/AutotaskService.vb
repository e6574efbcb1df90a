' Stand-in for the Autotask web service (SOAP 1.1, namespace http://autotask.net/ATWS/v1_5/).
' The real service cannot be reached here. This one listens on 127.0.0.1, checks HTTP Basic
' credentials (wrong or missing ones get 401 with a Basic challenge) and answers the two
' operations garroTia calls, getEntityInfo and query, from an XML data file that is read again
' on every request. Every value in a reply carries its xsi:type, as the proxy's Object fields need.
' Usage: mono AutotaskService.exe PORT USER PASSWORD DATAFILE    (stops when killed)
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Module AutotaskService
    ReadOnly SoapNs As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly XsiNs As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    ReadOnly XsdNs As XNamespace = "http://www.w3.org/2001/XMLSchema"
    ReadOnly AtwsNs As XNamespace = "http://autotask.net/ATWS/v1_5/"
    ReadOnly Invariant As CultureInfo = CultureInfo.InvariantCulture
    Private user, pass, dataFile As String

    Function Main(args As String()) As Integer
        If args.Length <> 4 Then
            Console.Error.WriteLine("usage: mono AutotaskService.exe PORT USER PASSWORD DATAFILE")
            Return 2
        End If
        user = args(1)
        pass = args(2)
        dataFile = Path.GetFullPath(args(3))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & Integer.Parse(args(0), Invariant) & "/")
        listener.Start()
        Do
            Dim ctx = listener.GetContext()
            Try
                Serve(ctx)
            Catch ex As Exception
                Try
                    Reply(ctx, HttpStatusCode.InternalServerError, New XElement(SoapNs + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message)))
                Catch
                End Try
            End Try
        Loop
    End Function

    Sub Serve(ctx As HttpListenerContext)
        Dim body As String
        Using reader As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = reader.ReadToEnd()
        End Using
        If Not Authorized(ctx.Request.Headers("Authorization")) Then
            ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""ATWS""")
            Reply(ctx, HttpStatusCode.Unauthorized, Nothing)
            Return
        End If
        If ctx.Request.HttpMethod <> "POST" Then
            Reply(ctx, HttpStatusCode.MethodNotAllowed, Nothing)
            Return
        End If
        Dim op = XDocument.Parse(body).Root.Element(SoapNs + "Body").Elements().First()
        Select Case op.Name.LocalName.ToLowerInvariant()
            Case "getentityinfo" : Reply(ctx, HttpStatusCode.OK, GetEntityInfo())
            Case "query" : Reply(ctx, HttpStatusCode.OK, Query(op))
            Case Else : Reply(ctx, HttpStatusCode.InternalServerError, New XElement(SoapNs + "Fault", New XElement("faultcode", "soap:Client"),
                                                     New XElement("faultstring", "Operation not offered: " & op.Name.LocalName)))
        End Select
    End Sub

    Function Authorized(header As String) As Boolean
        If header Is Nothing OrElse Not header.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then Return False
        Try
            Return Encoding.UTF8.GetString(Convert.FromBase64String(header.Substring(6).Trim())) = user & ":" & pass
        Catch ex As FormatException
            Return False
        End Try
    End Function

    Sub Reply(ctx As HttpListenerContext, status As HttpStatusCode, content As XElement)
        ctx.Response.StatusCode = CInt(status)
        If content IsNot Nothing Then
            Dim envelope As New XElement(SoapNs + "Envelope",
                New XAttribute(XNamespace.Xmlns + "soap", SoapNs), New XAttribute(XNamespace.Xmlns + "xsi", XsiNs),
                New XAttribute(XNamespace.Xmlns + "xsd", XsdNs), New XElement(SoapNs + "Body", content))
            Dim bytes = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & envelope.ToString(SaveOptions.DisableFormatting))
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        End If
        ctx.Response.Close()
    End Sub

    ' The data file: a root element holding one element per entity, named as the entity (Invoice,
    ' Account, ...), with its id in an "id" attribute and one child per field; a field's "type"
    ' attribute names its xsd type (string when left out).
    Function LoadData() As IEnumerable(Of XElement)
        Return XDocument.Load(dataFile).Root.Elements()
    End Function

    ' One EntityInfo per entity kind in the data file; all of them can be queried.
    Function GetEntityInfo() As XElement
        Dim names = LoadData().Select(Function(e) e.Name.LocalName).Distinct()
        Return New XElement(AtwsNs + "GetEntityInfoResponse", New XAttribute("xmlns", AtwsNs.NamespaceName),
            New XElement(AtwsNs + "GetEntityInfoResult", names.Select(Function(n) New XElement(AtwsNs + "EntityInfo",
                New XElement(AtwsNs + "Name", n), New XElement(AtwsNs + "CanUpdate", "false"),
                New XElement(AtwsNs + "CanDelete", "false"), New XElement(AtwsNs + "CanCreate", "false"),
                New XElement(AtwsNs + "CanQuery", "true"), New XElement(AtwsNs + "HasUserDefinedFields", "false")))))
    End Function

    ' query(sXML): the entities of the named kind that meet the query; a faulty query gives
    ' ReturnCode -1 with the reason in Errors.
    Function Query(op As XElement) As XElement
        Dim result As New XElement(AtwsNs + "queryResult")
        Try
            Dim q = XElement.Parse(op.Elements().First(Function(e) e.Name.LocalName = "sXML").Value)
            Dim entity = q.Element("entity").Value.Trim()
            Dim found = LoadData().Where(Function(e) e.Name.LocalName.Equals(entity, StringComparison.OrdinalIgnoreCase) AndAlso Meets(q.Element("query"), e)).ToList()
            Dim entities As New XElement(AtwsNs + "EntityResults", found.Select(AddressOf ToWire))
            result.Add(New XElement(AtwsNs + "ReturnCode", 1), entities, New XElement(AtwsNs + "EntityResultType", entity.ToLowerInvariant()))
        Catch ex As Exception
            result.Add(New XElement(AtwsNs + "ReturnCode", -1),
                       New XElement(AtwsNs + "Errors", New XElement(AtwsNs + "ATWSError", New XElement(AtwsNs + "Message", ex.Message))))
        End Try
        Return New XElement(AtwsNs + "queryResponse", New XAttribute("xmlns", AtwsNs.NamespaceName), result)
    End Function

    Function ToWire(e As XElement) As XElement
        Dim x As New XElement(AtwsNs + "Entity", New XAttribute(XsiNs + "type", e.Name.LocalName),
                              New XElement(AtwsNs + "id", New XAttribute(XsiNs + "type", "xsd:long"), Long.Parse(e.Attribute("id").Value, Invariant)))
        For Each f In e.Elements()
            x.Add(New XElement(AtwsNs + f.Name.LocalName, New XAttribute(XsiNs + "type", "xsd:" & FieldType(f)), FieldValue(f)))
        Next
        Return x
    End Function

    Function FieldType(f As XElement) As String
        Return If(CStr(f.Attribute("type")), "string")
    End Function

    ' A dateTime may be written "today", "today-N" or "today+N" (days from the day of the request).
    Function FieldValue(f As XElement) As String
        Dim m = Regex.Match(f.Value.Trim(), "^today([+-]\d+)?$", RegexOptions.IgnoreCase)
        If FieldType(f) = "dateTime" AndAlso m.Success Then
            Dim days = If(m.Groups(1).Success, Integer.Parse(m.Groups(1).Value, Invariant), 0)
            Return Date.Today.AddDays(days).ToString("yyyy-MM-dd'T'HH:mm:ss", Invariant)
        End If
        Return f.Value
    End Function

    ' Children of query or condition are field and condition elements, joined by AND unless a
    ' condition says operator="OR"; a field holds its name as text and expressions that must all hold.
    Function Meets(cond As XElement, e As XElement) As Boolean
        If cond Is Nothing Then Return True
        Dim result As Boolean = True, first As Boolean = True
        For Each c In cond.Elements()
            Dim ok As Boolean
            If c.Name.LocalName = "condition" Then
                ok = Meets(c, e)
            Else
                Dim name = String.Concat(c.Nodes().OfType(Of XText)().Select(Function(t) t.Value)).Trim()
                ok = c.Elements("expression").All(Function(x) Holds(e, name, x.Attribute("op").Value, x.Value.Trim()))
            End If
            Dim isOr = String.Equals(CStr(c.Attribute("operator")), "OR", StringComparison.OrdinalIgnoreCase)
            result = If(first, ok, If(isOr, result Or ok, result And ok))
            first = False
        Next
        Return result
    End Function

    Function Holds(e As XElement, field As String, op As String, value As String) As Boolean
        Dim ops = {"equals", "notequal", "greaterthan", "lessthan", "greaterthanorequals", "lessthanorequals"}
        Dim k = Array.IndexOf(ops, op.ToLowerInvariant())
        If k < 0 Then Throw New ArgumentException("Operator not offered: " & op)
        Dim type = "long", text As String
        If field.Equals("id", StringComparison.OrdinalIgnoreCase) Then
            text = e.Attribute("id").Value
        Else
            Dim f = e.Elements().FirstOrDefault(Function(x) x.Name.LocalName.Equals(field, StringComparison.OrdinalIgnoreCase))
            If f Is Nothing Then Return False
            type = FieldType(f)
            text = FieldValue(f)
        End If
        Dim c As Integer
        Select Case type
            Case "string" : c = String.Compare(text.Trim(), value, StringComparison.OrdinalIgnoreCase)
            Case "dateTime" : c = Date.Parse(text, Invariant).CompareTo(QueryDate(value))
            Case "boolean" : c = Boolean.Parse(text).CompareTo(value = "1" OrElse value.Equals("true", StringComparison.OrdinalIgnoreCase))
            Case Else : c = Decimal.Parse(text, NumberStyles.Float, Invariant).CompareTo(Decimal.Parse(value, NumberStyles.Float, Invariant))
        End Select
        Return {c = 0, c <> 0, c > 0, c < 0, c >= 0, c <= 0}(k)
    End Function

    ' Query dates come as month/day/year (any one-character separator), optionally with a time;
    ' anything else is read as an invariant date such as 2024-03-18.
    Function QueryDate(value As String) As Date
        Dim m = Regex.Match(value, "^(\d{1,2})\D(\d{1,2})\D(\d{4})(.*)$")
        If m.Success Then value = String.Format(Invariant, "{0}-{1:00}-{2:00}{3}", m.Groups(3).Value, Integer.Parse(m.Groups(1).Value, Invariant), Integer.Parse(m.Groups(2).Value, Invariant), m.Groups(4).Value)
        Return Date.Parse(value, Invariant)
    End Function
End Module
