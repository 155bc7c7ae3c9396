' Stand-in for the maker's AlleVia.Common library (text resources, exceptions), which can't be had
' here. Only the members SMAP6.Utilities calls.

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
