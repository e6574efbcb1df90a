''' <summary>
''' Reports > IT Quoter: the report screen of FormAutotaskReport over the ITQuoter report files.
''' </summary>
Public Class FormITQuoterReport
    Inherits FormAutotaskReport

    Public Sub New()
        MyBase.New()
        ReportPrefix = "ITQuoter"
        Text = "IT Quoter Report"
    End Sub
End Class
