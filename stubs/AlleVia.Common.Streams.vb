' Stand-in for the maker's AlleVia.Common.Streams (the SMAP info of part files), which can't be had
' here. Only the members SMAP6.Utilities calls.
Imports System.IO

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
