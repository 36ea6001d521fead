''' <summary>
''' Holds six public, mutable string fields (Uid, application, version, distributor, OS and OS
''' build) and has no behavior.
''' </summary>
Public Class AnalyticsEntity
    Public Uid As String
    Public Application As String
    Public Version As String
    Public Distributor As String
    Public Os As String
    Public OsBuild As String
End Class
