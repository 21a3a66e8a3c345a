''' <summary>
''' Declares a public class with an empty body and no logic of its own.
''' </summary>
Public Class BrsShowReportPosition

End Class
