' Holds an item's code and name with its own and default expense and income account codes.
Namespace BusinessObjects
Public Class Item
    Public Property ItemCode As String
    Public Property ItemName As String
    Public Property ExpenseAccountCode As String
    Public Property IncomeAccountCode As String
    Public Property DefaultExpenseAccountCode As String
    Public Property DefaultIncomeAccountCode As String
End Class
End Namespace
