''' <summary>
''' Receives progress reports from UpdateClient, which sends percentages from 0 to 99 with a status
''' message.
''' </summary>
Public Interface IProgress
    Sub ReportProgress(percent As Int32, message As String)
End Interface
