''' <summary>
''' Common interface for starter and exe/addin
''' </summary>
''' <remarks></remarks>
Public Interface I_App
    Inherits IDisposable
    ''' <summary>
    ''' Initializes the application. Put here all code which is common for starter and exe/addin without dimming variables (it must be public).
    ''' </summary>
    ''' <remarks></remarks>
    Sub Init()
    ''' <summary>
    ''' Runs the application. Put here all code which is common for starter and exe/addin.
    ''' </summary>
    ''' <remarks></remarks>
    Sub Run()
    ''' <summary>
    ''' Gets the name of the application (name of SE setting strings without punctuation, for example 'ManualMove' for 'ManualMove.')
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property AppName As String
    ''' <summary>
    ''' Gets if the application uses the database
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property UseDB As Boolean
    ''' <summary>
    ''' Gets if the application uses the CAD server
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property UseCAD As Boolean
End Interface
