' Holds registration options that XmlSerializer saves to, and loads from, an XML file in the temp
' directory. The file name includes the database server and name, so each database keeps separate
' options. A sibling .pos text file stores a single progress position. Both reading paths fall
' back to defaults instead of throwing.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Imports SMAP6.Base

#End Region

Public Class RegisterStandardOptions

    'Main variables
    Public Files As String()
    ''' <summary>
    ''' Stays 1 whenever the XML omits it or reading fails.
    ''' </summary>
    Public FileStart As Integer = 1

    Public CheckVer As Boolean
    Public Scanlinks As Boolean
    Public Log As Boolean
    Public Update As Boolean
    Public MultiPart As Boolean

    'Procedures
    Public Sub Write(Optional ByVal xml As String = Nothing)
        If (xml Is Nothing) Then xml = DefaultXmlPath
        Dim writer As XmlSerializer = New XmlSerializer(GetType(RegisterStandardOptions))

        ' StreamWriter overwrites any existing file at this path.
        Using file As New StreamWriter(xml)
            writer.Serialize(file, Me)
        End Using
    End Sub

    Public Shared Function Read(Optional ByVal xml As String = Nothing) As RegisterStandardOptions
        If (xml Is Nothing) Then xml = DefaultXmlPath

        Dim opt As RegisterStandardOptions

        ' Any failure, such as a missing or malformed file, returns a fresh default instance.
        Try
            Dim reader As XmlSerializer = New XmlSerializer(GetType(RegisterStandardOptions))
            Using file As StreamReader = New StreamReader(xml)

                opt = CType(reader.Deserialize(file), RegisterStandardOptions)
            End Using
        Catch ex As Exception
            ' error happened, probably XML file was deleted
            opt = New RegisterStandardOptions
        End Try

        Return opt
    End Function

    'Enhancing
    Public Shared ReadOnly Property DefaultFilename() As String
        Get
            ' Slashes become underscores so the name stays a single file name. For example, server
            ' "HOST\SQL" gives "RegisterStandardOptions_HOST_SQL_" followed by the database name.
            Return ("RegisterStandardOptions" + "_" + Settings.DBServer + "_" + Settings.DBName).Replace("\", "_").Replace("/", "_")
        End Get
    End Property
    Public Shared ReadOnly Property DefaultXmlPath() As String
        Get
            Return FileServer.BuildPath(FileServer.GetTempDirectory, DefaultFilename + ".xml")
        End Get
    End Property
    Public Shared ReadOnly Property DefaultPosPath() As String
        Get
            Return FileServer.BuildPath(FileServer.GetTempDirectory, DefaultFilename + ".pos")
        End Get
    End Property
    Public Shared Sub DeleteDefaultFiles()
        FileServer.DeleteFile(DefaultXmlPath, True)
        FileServer.DeleteFile(DefaultPosPath, True)
    End Sub

    Public Shared Property ProgressPosition As Integer
        Get
            Try
                ' Returns 0 when the file is missing or its text does not convert to an integer.
                Return CType(FileServer.ReadFromTextFile(DefaultPosPath, 8), Integer)
            Catch ex As Exception
                Return 0
            End Try
        End Get
        Set(ByVal ind As Integer)
            Try
                ' Write failures are ignored, so the position is simply not saved.
                FileServer.WriteToTextFile(DefaultPosPath, CStr(ind), False, 8)
            Catch ex As Exception
            End Try
        End Set
    End Property

End Class
