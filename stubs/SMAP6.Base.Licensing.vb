' Stand-in for the maker's licence server client (SMAP6.Base.Licensing), a host program that can't be
' had here. It always refuses: no product is ever available, and no key, setting or date unlocks it.
Namespace SMAP6.Base.Licensing

    Public Enum LIC_PRODUCTS
        None
        MAFACTORY
        MODULEDESIGNER
        MODULEDESIGNERSTRATEGY
        CUSTOMEDGEBAR
        PARTFACTORY
        PARTFINDER
        PARTKEEPER
        ALL
        PARTFINDERCLASSIC
        PIPING
        PARTFAVORITES
        PLOTTING
        PARTFINDERADV
        BASICS
        VIEWUPDATER
        ARTICLENUMBERS
        SMARTWORK
        SUPERVISOR
        SMARTMODULEPLANNING
        LAYOUTPLANNING
        MECHANICALDESIGN
    End Enum

    Public Class LicenseClient
        Implements IDisposable

        Public Enum LIC_CLIENT_STATUS
            ErrorNoServerSelected
            ErrorLicenseRefused
        End Enum

        ''' <summary>The machine setting SMAPFolder.</summary>
        Public ReadOnly Property SMAPFolder As String
            Get
                Return RegServer.GetMachineTopSetting("SMAPFolder", "")
            End Get
        End Property

        Public ReadOnly Property Status As LIC_CLIENT_STATUS
            Get
                If SMAPFolder = "" Then Return LIC_CLIENT_STATUS.ErrorNoServerSelected
                Return LIC_CLIENT_STATUS.ErrorLicenseRefused
            End Get
        End Property

        Public Function GetAllAvailableProducts(ByVal bRefresh As Boolean) As LIC_PRODUCTS()
            Return New LIC_PRODUCTS() {}
        End Function

        Public Overridable Sub ReleaseLicense()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
