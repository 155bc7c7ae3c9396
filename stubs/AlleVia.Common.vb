' Stand-in for the maker's AlleVia.Common library (text resources, exceptions, SMAP info of part
' files, GUID assignment), which can't be had here. Only the members SMAP6.Utilities calls.
Imports System.IO

Namespace AlleVia.Common

    ''' <summary>One instance per type.</summary>
    Public Class Singleton(Of T As {Class, New})
        Private Shared m_instance As T
        Public Shared ReadOnly Property Instance As T
            Get
                If m_instance Is Nothing Then m_instance = New T
                Return m_instance
            End Get
        End Property
    End Class

    ''' <summary>Language resource strings. The maker's language files are not here, so the text of a key
    ''' is its default text.</summary>
    Public Class LRS
        Default Public ReadOnly Property Item(ByVal key As String, ByVal defaultText As String) As String
            Get
                Return defaultText
            End Get
        End Property
    End Class

    Public Class MultiLangException : Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace

Namespace AlleVia.Common.Streams

    Public Class FilterLangException : Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Enum STREAM_TYPE
        NONE
        CATIA_PART
    End Enum

    Public Class StreamData
        Public guidPart As String = ""
    End Class

    Public Class StreamHeader
        Public PartVersion As Integer
    End Class

    Public Class SMAPStream
        Public SD As New StreamData
        Public SH As New StreamHeader
    End Class

    ''' <summary>
    ''' The SMAP info of a part file (a text file, one item per line): "SMAP spec" first, an optional
    ''' "GUID guid version", "LINK path" and "IPLINK path" lines (relative to the file's folder or
    ''' absolute), and each other non-empty line names one variant.
    ''' </summary>
    Public Class SMAPInfo
        Implements IDisposable

        Public nStreamType As STREAM_TYPE = STREAM_TYPE.NONE
        Public ss As New SMAPStream
        Public Specification As String = ""
        Public Parts As New List(Of String)
        Public Links As New List(Of String)
        Public InterPartLinks As New List(Of String)

        Public Sub Read(ByVal path As String, ByVal bProps As Boolean, ByVal bDocs As Boolean, ByVal bLinks As Boolean)
            Dim lines() As String = File.ReadAllLines(path)
            Dim folder As String = SMAP6.Base.FileServer.GetParentFolderName(path)
            Dim first As Boolean = True
            For Each raw As String In lines
                Dim line As String = raw.Trim
                If line = "" Then Continue For
                If first Then
                    first = False
                    If Not line.StartsWith("SMAP ") Then Exit Sub
                    Specification = line.Substring(5).Trim
                    nStreamType = STREAM_TYPE.CATIA_PART
                    Continue For
                End If
                Dim word As String = line.Split(" "c)(0)
                Dim rest As String = line.Substring(word.Length).Trim
                Select Case word
                    Case "GUID"
                        Dim parts() As String = rest.Split(" "c)
                        ss.SD.guidPart = parts(0)
                        If parts.Length > 1 Then ss.SH.PartVersion = CInt(parts(1))
                    Case "LINK"
                        Links.Add(Resolve(folder, rest))
                    Case "IPLINK"
                        InterPartLinks.Add(Resolve(folder, rest))
                    Case Else
                        Parts.Add(line)
                End Select
            Next
        End Sub

        Private Shared Function Resolve(ByVal folder As String, ByVal link As String) As String
            Return System.IO.Path.GetFullPath(SMAP6.Base.FileServer.BuildPath(folder, link))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Parts.Clear()
            Links.Clear()
            InterPartLinks.Clear()
        End Sub
    End Class

End Namespace

Namespace AlleVia.Common.GUIDS

    Public Class DataGuide
        Public Shared dg As New DataGuide

        ''' <summary>Gives a part with no GUID one: the GUID its specification has in the database's
        ''' categories, else a new one.</summary>
        Public Sub AssignGUIDs(ByVal info As Streams.SMAPInfo, ByVal lm As SMAP6.Base.LogMan, ByVal bForce As Boolean)
            If info.ss.SD.guidPart <> "" AndAlso Not bForce Then Exit Sub
            Dim row As DataRow = SMAP6.Base.DB.DBStore.FindCategoryBySpec(info.Specification)
            If row Is Nothing Then
                info.ss.SD.guidPart = Guid.NewGuid.ToString
            Else
                info.ss.SD.guidPart = CStr(row("GUID"))
            End If
        End Sub
    End Class

End Namespace
