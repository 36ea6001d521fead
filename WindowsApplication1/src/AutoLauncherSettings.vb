''' <summary>
''' Holds two auto-implemented settings, an integer distributor id and a Boolean flag for allowing
''' analytics.
''' </summary>
Public Class AutoLauncherSettings
    Public Property DistributorId As Integer
    Public Property AllowAnalytics As Boolean
End Class
