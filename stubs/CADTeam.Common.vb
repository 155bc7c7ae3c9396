' Stand-in for the maker's CADTeam.Common library (text resources, form localisation, unit classes),
' which can't be had here. Only the members SMAP6.Utilities calls.
Imports System.ComponentModel

Namespace CADTeam.Common

    Public Class Singleton(Of T As {Class, New})
        Inherits AlleVia.Common.Singleton(Of T)
    End Class

    Public Class LRS
        Inherits AlleVia.Common.LRS

        Public Shared ReadOnly Property Instance As LRS
            Get
                Return Singleton(Of LRS).Instance
            End Get
        End Property
    End Class

    Public Enum LRSOption
        None
        Localizable
    End Enum

    ''' <summary>Localises the registered controls: EndInit passes each one's Text through LRS.</summary>
    Public Class LangRes
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly m_controls As New Dictionary(Of Control, LRSOption)

        Public Property ControlClass As String
        Public Property [Namespace] As String
        Public Property Parent As Control

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetLRSable(ByVal ctl As Control, ByVal opt As LRSOption)
            m_controls(ctl) = opt
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each ctl As Control In m_controls.Keys
                If m_controls(ctl) = LRSOption.Localizable Then
                    ctl.Text = LRS.Instance([Namespace] & "." & ControlClass & "." & ctl.Name, ctl.Text)
                End If
            Next
        End Sub
    End Class

End Namespace
