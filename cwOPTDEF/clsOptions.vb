Imports System.Xml.Serialization

''' <summary>
''' The options shared by the controls. Instance is read once from the options file beside this
''' assembly when it is there; otherwise the defaults below apply.
''' </summary>
Public Class clsOptions
    Public Enum enmDisplayUnits
        iMM = 0
        iMil = 1
    End Enum

    Public Shared ReadOnly Property Instance As clsOptionSet = clsOptionSet.Load()
End Class

''' <summary>
''' The option values. A class of its own, since controls that import both clsLanguage and
''' clsOptions assign the bare name CurrentLanguage, which must then mean the language's.
''' </summary>
Public Class clsOptionSet
    Public Property CurrentLanguage As String = "English"
    ''' <summary>
    ''' The caption of the controls' message boxes.
    ''' </summary>
    Public Property ShortAppName As String = "cwFilterCtl"
    ''' <summary>
    ''' iMil shows sizes in thousandths of an inch; any other value in millimetres.
    ''' </summary>
    Public Property DisplayUnits As clsOptions.enmDisplayUnits = clsOptions.enmDisplayUnits.iMM
    Public Property FilterComponentsByRules As Boolean

    Private Shared ReadOnly Serializer As New XmlSerializer(GetType(clsOptionSet))

    Private Shared ReadOnly Property FilePath As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(clsOptionSet).Assembly.Location), "cwOptions.xml")
        End Get
    End Property

    ''' <summary>
    ''' Reads the options file, as the next start does after Save.
    ''' </summary>
    Public Shared Function Load() As clsOptionSet
        If Not File.Exists(FilePath) Then Return New clsOptionSet
        Using Reader As New StreamReader(FilePath)
            Return CType(Serializer.Deserialize(Reader), clsOptionSet)
        End Using
    End Function

    Public Sub Save()
        Using Writer As New StreamWriter(FilePath)
            Serializer.Serialize(Writer, Me)
        End Using
    End Sub
End Class
