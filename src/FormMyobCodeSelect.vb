''' <summary>
''' Lists the MYOB codes (accounts, items or activities) for a transaction type and layout, and
''' returns the chosen one in MyobCode. Cancel keeps the code the row had.
''' </summary>
Public Class FormMyobCodeSelect

    Private ReadOnly _transactionType As TransactionType
    Private ReadOnly _workType As String

    Public Property MyobCode As String

    Public Sub New(transactionType As TransactionType, workType As String, myobCode As String)
        InitializeComponent()
        _transactionType = transactionType
        _workType = workType
        Me.MyobCode = myobCode
    End Sub

    Private Sub FormMyobCodeSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "MYOB " & _workType & " codes"
        grdCodes.DataSource = Myob.GetMyobInstance(gMyobType).GetMyobCodes(CInt(_transactionType).ToString, _workType)
        For Each row As DataGridViewRow In grdCodes.Rows
            If Convert.ToString(row.Cells(0).Value) = MyobCode Then
                grdCodes.CurrentCell = row.Cells(0)
            End If
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, grdCodes.CellDoubleClick
        If grdCodes.CurrentRow IsNot Nothing Then
            MyobCode = Convert.ToString(grdCodes.CurrentRow.Cells(0).Value)
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
