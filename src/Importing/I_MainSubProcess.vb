' Declares the events an import process raises to report main and sub progress counts, the current
' item and its text, per-file errors, and an abort check whose ByRef flag a handler can set.
Imports AlleVia.Common

Namespace Importing
Public Interface I_MainSubProcess
#Region "Unterprogress"

    Event MainCountChange(ByVal count As Integer)
    Event SubCountChange(ByVal count As Integer)

    Event MainItemChange(ByVal descrip As String, ByVal index As Integer)
    Event SubItemChange(ByVal descrip As String, ByVal index As Integer)

    Event SubItemTextChange(ByVal descrip As String)
#End Region

#Region "Abort"
    Event AbortEnable(ByRef Abort As Boolean)
#End Region
    Event ErrorOccurred(ByVal file As String, ByVal message As String)
End Interface
End Namespace
