' Stand-in for the maker's CADTeam.Common.Streams (property classes, unit classes), which can't be had
' here. Only the members SMAP6.Utilities calls.

Namespace CADTeam.Common.Streams

    Public Enum PROP_CLASS
        StandardProp
        CustomChar
    End Enum

    Public Enum VAR_TYPE
        VT_BSTR
        VT_int32
        VT_R8
    End Enum

    Public Class UnitMan
        ''' <summary>Unit class 0 holds text, 1 counts (whole numbers), any other a measured value.</summary>
        Public Shared Function UnitClassVarType(ByVal unitClass As Integer) As VAR_TYPE
            Select Case unitClass
                Case 0 : Return VAR_TYPE.VT_BSTR
                Case 1 : Return VAR_TYPE.VT_int32
                Case Else : Return VAR_TYPE.VT_R8
            End Select
        End Function
    End Class

End Namespace
