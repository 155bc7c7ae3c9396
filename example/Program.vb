' The example of AppStarter's own comment: a starter whose application registers the standard folder
' of the settings through frmProgress. The licence server refuses every product, so Start ends at the
' licence check.
Imports SMAP6.Base
Imports SMAP6.Base.Licensing
Imports SMAP6.Utilities

Public Module Program
    Public Sub Main()
        Dim app As New ExampleStarter
        ' The text returned by Start is printed after "Start: ", and the starter is disposed only
        ' once Start has returned.
        Console.WriteLine("Start: " & app.Start())
        app.Dispose()
    End Sub
End Module

Public Class ExampleStarter : Inherits AppStarter
    ''' <summary>
    ''' One ExampleApp is created per starter, and the app property hands back this same instance on
    ''' every read.
    ''' </summary>
    Private ReadOnly m_app As New ExampleApp

    Public Overrides ReadOnly Property app As I_App
        Get
            Return m_app
        End Get
    End Property

    Protected Overrides Function GetLicense() As Boolean
        ' Array.IndexOf gives -1 when PARTFINDER is not among the products that
        ' GetAllAvailableProducts(True) returns, so the licence holds only when it is listed.
        Return Array.IndexOf(lic.GetAllAvailableProducts(True), LIC_PRODUCTS.PARTFINDER) >= 0
    End Function
End Class

Public Class ExampleApp : Implements I_App
    ''' <summary>
    ''' Only Dispose sets this to True, and nothing sets it back.
    ''' </summary>
    Public Property IsDisposed As Boolean

    Public ReadOnly Property AppName As String Implements I_App.AppName
        Get
            Return "Example"
        End Get
    End Property

    Public ReadOnly Property UseDB As Boolean Implements I_App.UseDB
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property UseCAD As Boolean Implements I_App.UseCAD
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Init does nothing, so all of the work happens in Run.
    ''' </summary>
    Public Sub Init() Implements I_App.Init
    End Sub

    Public Sub Run() Implements I_App.Run
        ' The Using block disposes the progress form even when Register_STD throws.
        Using frm As New frmProgress(AppName, False, "")
            ' The dictionary holds exactly one entry, the StandardFolder setting, so only that
            ' folder is registered.
            frm.Register_STD(New CountableWrapStringDict({Settings.StandardFolder}), True, True, False, "*", False, False)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IsDisposed = True
    End Sub
End Class
