' Wraps an Autotask web-services client (ATWS) to test credentials and run typed entity queries.
' Each connection test or query creates a fresh client and sets network credentials from the
' stored user id and password. It makes one request, then disposes the client and clears the field
' in Finally, so no connection state carries over between calls. The query helpers build
' AtQueryField lists, and generateQueryXML turns them into queryxml text. GetItems sends that text
' with the generic type's name as the entity name and casts the returned entities to that type.
' Errors are caught and optionally shown in message boxes, so callers get False, an empty list or
' Nothing instead of an exception.
Imports System.Text

Public Class AutotaskApi
    Private _userId As String = ""
    Private _password As String = ""
    Private _client As net.autotask.webservices6.ATWS

    Public Sub New(userId As String, password As String)
        _userId = userId
        _password = password
    End Sub

    ''' <summary>
    ''' Returns True only when getEntityInfo returns a non-empty array. showMsg only controls
    ''' whether failures are shown to the user.
    ''' </summary>
    Public Function CanConnect(Optional showMsg As Boolean = True) As Boolean
        Try
            If _client Is Nothing Then
                _client = New net.autotask.webservices6.ATWS()
            End If
            _client.Credentials = New System.Net.NetworkCredential(_userId, _password)
            ' The entity info request acts as the connection test, and a null or empty answer
            ' counts as failure.
            Dim info As net.autotask.webservices6.EntityInfo() = _client.getEntityInfo()

            If info Is Nothing OrElse info.Length = 0 Then
                Return False
            Else
                Return True
            End If

        Catch wex As System.Net.WebException
            ' A protocol violation or an HTTP 401 answer is reported as bad credentials. Other web
            ' errors return False with no message.
            If showMsg And (wex.Message.Contains("The server committed a protocol violation") OrElse (TypeOf wex.Response Is System.Net.HttpWebResponse AndAlso CType(wex.Response, System.Net.HttpWebResponse).StatusCode = System.Net.HttpStatusCode.Unauthorized)) Then
                MsgBox("Incorrect user id and/or password")
            End If
            Return False
        Catch ex As Exception
            If showMsg Then
                MsgBox("An error occured!" & Environment.NewLine & ex.Message)
            End If
            Return False
        Finally
            ' This runs after either Return, so the next call always builds a new client.
            If _client IsNot Nothing Then
                _client.Dispose()
                _client = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the first match, or Nothing when the query finds nothing or fails.
    ''' </summary>
    Public Function GetItem(Of T As {Class, New})(fields As List(Of AtQueryField), Optional showMsg As Boolean = True) As T
        Dim item As T = Nothing
        Dim items = GetItems(Of T)(fields, showMsg)

        If Not (items Is Nothing) And items.Count <> 0 Then
            item = items(0)
        End If

        Return item
    End Function

    ''' <summary>
    ''' T's class name is sent as the entity name, so T must be the entity type that the query
    ''' returns.
    ''' </summary>
    Public Function GetItems(Of T As {Class, New})(fields As List(Of AtQueryField), Optional showMsg As Boolean = True) As List(Of T)
        Dim items As New List(Of T)
        Try
            If _client Is Nothing Then
                _client = New net.autotask.webservices6.ATWS()
            End If
            _client.Credentials = New System.Net.NetworkCredential(_userId, _password)

            Dim type As System.Type = GetType(T)
            Dim entityType As String = type.Name
            Dim queryXml As String = generateQueryXML(entityType, fields)
            Dim results As Object = _client.query(queryXml)

            ' results is late-bound. A ReturnCode of 1 means success. Any other code joins every
            ' error message into one text, shown only when showMsg is set, and the list stays
            ' empty.
            If results.ReturnCode <> 1 Then
                Dim msg As Object = "An error occured:" & Environment.NewLine
                For Each err As net.autotask.webservices6.ATWSError In results.Errors
                    msg = msg + err.Message & Environment.NewLine
                Next
                If showMsg Then
                    MessageBox.Show(msg)
                End If
            Else
                items.Clear()
                If results.EntityResults IsNot Nothing Then
                    ' AddRange enumerates the lazy Cast here inside the Try, so a mismatch between
                    ' T and the returned entities lands in the Catch.
                    items.AddRange(Enumerable.Cast(Of T)(results.EntityResults))
                End If
            End If

        Catch ex As Exception
            Dim msg As String = "An error occured:" & Environment.NewLine
            msg += ex.Message & Environment.NewLine
            If showMsg Then
                MessageBox.Show(msg)
            End If
        Finally
            If _client IsNot Nothing Then
                _client.Dispose()
                _client = Nothing
            End If
        End Try

        ' Returns an empty list on failure, never Nothing.
        Return items
    End Function


    ''' <summary>
    ''' Builds an Equals filter on the "id" field. For example, id 42 becomes an expression with op
    ''' "Equals" and value 42 inside the id field element.
    ''' </summary>
    Public Function GetItemById(Of T As {Class, New})(id As Integer, Optional showMsg As Boolean = True) As T
        Dim field As New AtQueryField() With {.Field = "id"}
        Dim exp As New AtQueryFieldExpression() With {.Operation = AtExpOperations.Equals, .Value = Convert.ToString(id)}
        field.FieldExpressions.Add(exp)
        Dim fields As New List(Of AtQueryField)()
        fields.Add(field)
        Return GetItem(Of T)(fields, showMsg)
    End Function

    ''' <summary>
    ''' Uses the same id filter as GetItemById but returns every match.
    ''' </summary>
    Public Function GetItemsById(Of T As {Class, New})(id As Integer, Optional showMsg As Boolean = True) As List(Of T)
        Dim field As New AtQueryField() With {.Field = "id"}
        Dim exp As New AtQueryFieldExpression() With {.Operation = AtExpOperations.Equals, .Value = Convert.ToString(id)}
        field.FieldExpressions.Add(exp)
        Dim fields As New List(Of AtQueryField)()
        fields.Add(field)
        Return GetItems(Of T)(fields, showMsg)
    End Function

    Public Function GetItemByReferenceId(Of T As {Class, New})(referenceId As Integer, referenceColumnName As String, Optional showMsg As Boolean = True) As T
        Dim items = GetItemsByReferenceId(Of T)(referenceId, referenceColumnName, showMsg)
        If Not (items Is Nothing) And items.Count > 0 Then
            Return items(0)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' referenceColumnName names the field that is compared for equality with referenceId.
    ''' </summary>
    Public Function GetItemsByReferenceId(Of T As {Class, New})(referenceId As Integer, referenceColumnName As String, Optional showMsg As Boolean = True) As List(Of T)
        Dim field As New AtQueryField() With {.Field = referenceColumnName}
        Dim exp As New AtQueryFieldExpression() With {.Operation = AtExpOperations.Equals, .Value = Convert.ToString(referenceId)}
        field.FieldExpressions.Add(exp)
        Dim fields As New List(Of AtQueryField)()
        fields.Add(field)
        Return GetItems(Of T)(fields, showMsg)
    End Function

    ''' <summary>
    ''' Writes one field element per AtQueryField, each holding its expressions. Expression values
    ''' are escaped with SecurityElement.Escape so characters such as &amp; or &lt; keep the XML
    ''' well formed. The entity type and field names are inserted as given.
    ''' </summary>
    Private Function generateQueryXML(type As String, fields As List(Of AtQueryField)) As String
        Dim xmlBuilder As New StringBuilder()

        xmlBuilder.Append("<queryxml version=""1.0"">")
        xmlBuilder.Append("   <entity>" + type + "</entity>")
        xmlBuilder.Append("     <query>")
        For Each field In fields
            xmlBuilder.Append("    <field>" + field.Field)
            For Each exp In field.FieldExpressions
                xmlBuilder.Append("      <expression op=""" + exp.Operation.ToString() + """>" + System.Security.SecurityElement.Escape(exp.Value) + "</expression>")
            Next
            xmlBuilder.Append("    </field>")
        Next

        xmlBuilder.Append("     </query>")
        xmlBuilder.Append("</queryxml>")

        Return xmlBuilder.ToString()
    End Function

End Class

''' <summary>
''' One field condition. All of its expressions are written under the same field element.
''' </summary>
Public Class AtQueryField
    Public Field As String
    Public FieldExpressions As New List(Of AtQueryFieldExpression)()
End Class

''' <summary>
''' Operation is written as its enum member name in the op attribute.
''' </summary>
Public Class AtQueryFieldExpression
    Public Operation As AtExpOperations
    Public Value As String
End Class
