' Holds the shared base for QuickSelect clients: the file naming scheme, the version scan of a
' server folder, and the typed dataset of rule tables. The constructor scans QSPath for versioned
' QuickSelect files and records the lowest and highest versions that appear more than once. The
' file name properties then build paths for the highest of these versions. LoadDBProps fills or
' creates the Version property that DBVersion reads.
Imports SMAP6.Base

Public MustInherit Class QSCore
    Public Const CLASS_NAME As String = "QuickFunctions"
    Public Const FILE_NAME As String = "QuickSelect"
    Public Const DLL_EXT As String = "dll"
    Public Const SRC_EXT As String = "qs"
    Public Const SRCQSE_EXT As String = "qse"
    ''' <summary>
    ''' Marks a category version column that matches every version.
    ''' </summary>
    Public Const VERSION_ALL As Integer = -1

    Protected Const SELECT_ALL As String = "SELECT * FROM {0}"
    Protected Const SELECT_NUM As String = "SELECT * FROM {0} WHERE {1}={2}"
    Protected Const SELECT_STR_STR As String = "SELECT * FROM {0} WHERE ({1}='{2}') AND ({3}='{4}')"
    Protected Const SELECT_STR_NUM2VAL_STR As String = "SELECT * FROM {0} WHERE ({1}='{2}') AND (({3}={4}) OR ({3}={5})) AND ({6}='{7}')"

    Public Enum DBVersionEnum As Integer
        DBV_6_0
        DBV_6_5
    End Enum

    Protected Const DB_VERSION_KEY As String = "Version"

    Protected firstVer, thisVer As Integer
    ''' <summary>
    ''' The entries line up with CharType by index: T_DOUBLE (0) is "Double" and T_STRING (1) is
    ''' "String".
    ''' </summary>
    Public Shared types() As String = {"Double", "String"}
    Public Enum CharType As Integer
        T_DOUBLE
        T_STRING
    End Enum

    Protected QSPath As String
    Protected QSList As New QSListSet

    Protected QSListDBOrder() As Data.DataTable = {QSList.CatElement, QSList.Rule, QSList.OutCharElement, QSList.Parameter, QSList.InCharOrder}

    Public Sub New(ByVal QSPath As String)
        Me.QSPath = QSPath
        initVersions()
    End Sub

    Public ReadOnly Property QSSet() As QSListSet
        Get
            Return QSList
        End Get
    End Property

    ''' <summary>
    ''' With no Version row, the database is treated as 6.0.
    ''' </summary>
    Public ReadOnly Property DBVersion() As DBVersionEnum
        Get
            Dim pr As QSListSet._PropertyRow = QSList._Property.FindByKey(DB_VERSION_KEY)

            If pr Is Nothing Then
                Return DBVersionEnum.DBV_6_0
            Else
                Return CType(CInt(pr.Value), DBVersionEnum)
            End If
        End Get
    End Property

    ''' <summary>
    ''' A version counts only when two or more files carry it, such as the .qs and .dll of one
    ''' version. For example, QuickSelect.1.qs, QuickSelect.1.dll and QuickSelect.2.qs give firstVer
    ''' = thisVer = 1. With no repeats, both stay 0.
    ''' </summary>
    Protected Sub initVersions()
        Dim files() As String = FileServer.GetFiles(QSPath, "QuickSelect*", False)
        Dim nums As New ArrayList
        Dim repeated As New ArrayList

        Dim num As Integer
        For Each file In files
            num = getVersion(file)
            If nums.Contains(num) Then
                repeated.Add(num)
            Else
                nums.Add(num)
            End If
        Next

        If repeated.Count > 0 Then
            repeated.Sort()
            firstVer = CInt(repeated(0))
            thisVer = CInt(repeated(repeated.Count - 1))
        End If
    End Sub

    ''' <summary>
    ''' If the property table can't be read, the schema is probed instead. A query on the InCatVer
    ''' column that succeeds means 6.5, and one that fails means 6.0. Either way a Version row is
    ''' added so that DBVersion can read it.
    ''' </summary>
    Protected Sub LoadDBProps(ByVal adapt As SqlClient.SqlDataAdapter)

        adapt.SelectCommand.CommandText = String.Format(SELECT_ALL, Me.QSList._Property.TableName)
        Try : adapt.Fill(Me.QSList._Property)

        Catch ex As Exception

            adapt.SelectCommand.CommandText = String.Format(SELECT_NUM, Me.QSList.CatElement.TableName, Me.QSList.CatElement.InCatVerColumn.ColumnName, QSCore.VERSION_ALL)
            Try
                adapt.SelectCommand.ExecuteScalar()
                Me.QSList._Property.Add_PropertyRow(QSCore.DB_VERSION_KEY, DBVersionEnum.DBV_6_5)
            Catch ex1 As Exception
                Me.QSList._Property.Add_PropertyRow(QSCore.DB_VERSION_KEY, DBVersionEnum.DBV_6_0)
            End Try

        End Try
    End Sub

#Region "File Names"

    Protected ReadOnly Property FileSource() As String
        Get
            Return FileServer.AddExtension(getFilePathWithoutExt(thisVer), QSCore.SRC_EXT)
        End Get
    End Property

    Public ReadOnly Property FileSourceQSE() As String
        Get
            Return FileServer.AddExtension(getFilePathWithoutExt(thisVer), QSCore.SRCQSE_EXT)
        End Get
    End Property

    Protected ReadOnly Property FileDll() As String
        Get
            Return FileServer.AddExtension(getFilePathWithoutExt(thisVer), QSCore.DLL_EXT)
        End Get
    End Property

    Protected Function getFilePathWithoutExt(ByVal version As Integer) As String
        ' Gives QSPath\QuickSelect.<version>, and each file property then adds its own extension.
        Return FileServer.BuildPath(QSPath, FileServer.AddExtension(QSCore.FILE_NAME, version))
    End Function

    Protected Shared Function getVersion(ByVal file As String) As Integer
        ' Reads the middle part of names like QuickSelect.3.dll, giving 3. A name without a
        ' numeric middle part makes CInt throw.
        Return CInt(FileServer.GetExtensionName(FileServer.GetFileNameWithoutExtension(file)))
    End Function

#End Region

End Class
