''' <summary>
''' Plain data holder for a supplier's name, four street lines, city, state, country, postcode,
''' phone and email, and whether the supplier is an individual.
''' </summary>
Public Class Supplier
    Public Property SupplierName As String
    Public Property StreetLine1 As String
    Public Property StreetLine2 As String
    Public Property StreetLine3 As String
    Public Property StreetLine4 As String
    Public Property City As String
    Public Property Phone1 As String
    Public Property State As String
    Public Property Country As String
    Public Property PostCode As String
    Public Property IsIndividual As Boolean
    Public Property Email As String

End Class
