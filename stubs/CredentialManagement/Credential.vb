' Stand-in for the Windows Credential Manager wrapper, which is not served here. Credentials are
' kept by target in one XML file, CredentialManagement/credentials.xml in the user's
' application-data folder.

Public Enum PersistanceType
    Session = 1
    LocalComputer = 2
    Enterprise = 3
End Enum

Public Class Credential
    Public Property Target As String
    Public Property Username As String
    Public Property Password As String
    ''' <summary>
    ''' The persistence type is only stored here, so a Session entry outlives the logon session,
    ''' unlike in Credential Manager, which drops session credentials at logoff.
    ''' </summary>
    Public Property PersistanceType As PersistanceType

    Private Shared ReadOnly Property StorePath As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CredentialManagement", "credentials.xml")
        End Get
    End Property

    Private Shared Function ReadStore() As XElement
        Return If(File.Exists(StorePath), XElement.Load(StorePath), <credentials/>)
    End Function

    Private Function Find(store As XElement) As XElement
        Return store.<credential>.FirstOrDefault(Function(entry) entry.@target = Target)
    End Function

    Public Function Save() As Boolean
        Dim store = ReadStore()
        Find(store)?.Remove()
        store.Add(<credential target=<%= Target %> username=<%= Username %> password=<%= Password %> persistance=<%= PersistanceType %>/>)
        Directory.CreateDirectory(Path.GetDirectoryName(StorePath))
        store.Save(StorePath)
        Return True
    End Function

    Public Function Load() As Boolean
        Dim entry = Find(ReadStore())
        If entry Is Nothing Then Return False
        Username = entry.@username
        Password = entry.@password
        PersistanceType = [Enum].Parse(GetType(PersistanceType), entry.@persistance)
        Return True
    End Function

    Public Function Delete() As Boolean
        Dim store = ReadStore()
        Dim entry = Find(store)
        If entry Is Nothing Then Return False
        entry.Remove()
        store.Save(StorePath)
        Return True
    End Function
End Class
