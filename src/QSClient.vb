' Builds query filters from a versioned QuickSelect rule database and its compiled function
' library, both copied from a server folder to the local temp directory. The constructor opens a
' LocalDB connection to the copied .qs file, loads the copied DLL, reads the database properties
' and the whole Rule table, and picks a query builder for the detected schema version. GetQSFilter
' looks up the category elements for a document's category, turns each one into a filter term, and
' gives each term one clause per output characteristic. Each clause value comes from calling a
' rule method in the DLL by name. One data adapter and its command are shared by all queries, so
' each step sets the command text just before it fills a table.
Imports SMAP6.Base
Imports CI = CADTeam.Common.Singleton(Of CADTeam.Common.LRS)


Public Class QSClient
    Inherits QSCore
    Implements IDisposable

    Protected asmQS As Reflection.Assembly

    Protected myConn As SqlClient.SqlConnection
    Protected adapt As SqlClient.SqlDataAdapter

    Protected QSVersion As I_QSDBVersion

    ''' <summary>
    ''' Shared by every instance; local copies of the source and DLL files are placed here.
    ''' </summary>
    Protected Shared tmpDir As String = FileServer.GetTempDirectory

    Public Sub New(ByVal QSPath As String)
        MyBase.New(QSPath)

        ' thisVer stays 0 when the base class found no version number shared by at least two
        ' QuickSelect files, so no source and DLL pair can be located.
        If thisVer = 0 Then Throw New QSException(CI.Instance("strNoQSPair", "#<strNoQSPair>"))

        ' The connection targets the temp copy of the .qs source file, named from that copy's path
        ' through LocalDbSupport.
        myConn = New SqlClient.SqlConnection("Data Source=(LocalDB)\v11.0;Initial Catalog=" + _
                                             Base.DB.Executive.LocalDbSupport.GetNormalizedNameFromPath(getLocalSource) + _
                                             ";Integrated Security=True")
        ' Rule methods are later invoked from this local DLL copy, not from the server folder.
        asmQS = System.Reflection.Assembly.LoadFrom(getLocalDll)
        adapt = New SqlClient.SqlDataAdapter(New SqlClient.SqlCommand)
        adapt.SelectCommand.Connection = Me.myConn
        myConn.Open()

        Try
            ' LoadDBProps must come first because it fills the property table that DBVersion reads
            ' below. The full Rule table is loaded because getClause reaches rules through each
            ' output row's parent relation.
            LoadDBProps(adapt)
            adapt.SelectCommand.CommandText = String.Format(SELECT_ALL, Me.QSList.Rule.TableName)
            adapt.Fill(Me.QSList.Rule)
        Catch ex As Exception
            ' No instance reaches the caller to dispose, so the connection is closed here.
            myConn.Close()
            Throw
        End Try

        ' Chooses the filter query that matches the schema version found by LoadDBProps.
        Select Case DBVersion
            Case DBVersionEnum.DBV_6_0 : QSVersion = New QSVersion6_0
            Case DBVersionEnum.DBV_6_5 : QSVersion = New QSVersion6_5
        End Select
    End Sub

    Protected Function getLocalDll() As String
        Return getLocalFile(FileDll)
    End Function

    Protected Function getLocalSource() As String
        Return getLocalFile(Me.FileSource)
    End Function

    ''' <summary>
    ''' An existing local copy is reused as it is. Otherwise the file is copied in, and older files
    ''' with the same extension are removed. For example, with QuickSelect.2.dll already in temp, a
    ''' request for QuickSelect.3.dll copies version 3 and deletes version 2.
    ''' </summary>
    Protected Shared Function getLocalFile(ByVal srvFile As String) As String

        Dim local = FileServer.BuildPath(tmpDir, FileServer.GetFileName(srvFile))

        If Not FileServer.FileExists(local) Then
            ' The listing is taken before the copy, so the new file is never in the deletion list.
            Dim sameFiles = FileServer.GetFiles(tmpDir, "QuickSelect*" & FileServer.GetExtensionName(srvFile), False)

            FileServer.Copy(srvFile, local, True)

            For Each File In sameFiles
                ' Delete errors are ignored, so a file that is still in use just stays behind.
                Try : FileServer.DeleteFile(File, True) : Catch ex As Exception : End Try
            Next
        End If

        Return local
    End Function

    Public Function GetQSFilter(ByVal doc As Document.DBDocument, Optional ByVal CSName As String = "") As Base.DNFFilter

        ' A missing document, or one with an ID of 0 or less, yields Nothing instead of a filter.
        If Not doc Is Nothing AndAlso doc.ID > 0 Then
            Dim catInfo As Base.I_Category = New Document.Category

            Base.DB.DBCat.LoadCat(doc.ID_Cat, catInfo)

            Dim docInfo As New Base.CatValues(catInfo.GUIDVer)
            Dim pv As Base.PropValTwin
            Dim CatProp As Base.I_SMAPProperty
            Dim charValue As Base.CharValue

            For Each pv In doc.Properties
                ' Only custom characteristics become inputs. The value is the first numeric value
                ' when the unit class is a 32-bit integer type, and the string value otherwise.
                If pv.SmapTyp = CADTeam.Common.Streams.PROP_CLASS.CustomChar Then
                    CatProp = Document.DBCache.CatProp.Item(doc.ID_Cat, pv.Id_prop)
                    charValue = New Base.CharValue(CatProp.GUIDProp)
                    charValue.Value = IIf(CADTeam.Common.Streams.UnitMan.UnitClassVarType(CatProp.UnitClass) = CADTeam.Common.Streams.VAR_TYPE.VT_int32, pv.numVal(0), pv.strVal)
                    docInfo.Add(charValue)
                End If
            Next

            Return GetQSFilter(docInfo, CSName)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Each matching category element row becomes one term of the returned filter. The CatElement
    ''' table is cleared afterwards so the next call starts empty.
    ''' </summary>
    Public Function GetQSFilter(ByVal docInfo As Base.CatValues, Optional ByVal CSName As String = "") As Base.DNFFilter

        adapt.SelectCommand.CommandText = QSVersion.GetFilterCommand(Me.QSList, docInfo, CSName)
        adapt.SelectCommand.Parameters.Clear()
        adapt.SelectCommand.Parameters.AddWithValue("@InCatGUID", String.Format("{0}", docInfo.CategoryGUIDVer.GUID))
        ' A Nothing CSName is sent as an empty string, so it matches only rows whose coordinate
        ' column is empty.
        adapt.SelectCommand.Parameters.AddWithValue("@CSName", If(CSName, ""))
        adapt.Fill(Me.QSList.CatElement)
        ' Clearing the parameters here keeps them off the later unparameterized queries that reuse
        ' this command.
        adapt.SelectCommand.Parameters.Clear()

        Dim dnfFiltro As New Base.DNFFilter
        For Each catElement In Me.QSList.CatElement
            dnfFiltro.Add(getTerm(catElement, docInfo))
        Next
        QSList.CatElement.Clear()
        Return dnfFiltro
    End Function


    ''' <summary>
    ''' Loads this element's output characteristic rows and makes one clause from each. The term's
    ''' category list comes from the row's output category. OutCharElement is cleared at the end so
    ''' the rows do not pile up across elements.
    ''' </summary>
    Protected Function getTerm(ByVal catRow As QSListSet.CatElementRow, ByVal docInfo As Base.CatValues) As Base.DNFFilterTerm

        adapt.SelectCommand.CommandText = String.Format(SELECT_NUM, Me.QSList.OutCharElement.TableName, Me.QSList.OutCharElement.IDCatColumn.ColumnName, catRow.ID)
        adapt.Fill(Me.QSList.OutCharElement)

        Dim lisOutChar As QSListSet.OutCharElementRow() = catRow.GetOutCharElementRows
        Dim catList As Base.CatList = GetCatList(catRow)

        Dim dnfFilterTerm As New Base.DNFFilterTerm(catList)
        For Each outChar In lisOutChar
            dnfFilterTerm.Add(getClause(outChar, docInfo))
        Next

        Me.QSList.OutCharElement.Clear()
        Return dnfFilterTerm
    End Function

    Protected Function getClause(ByVal outChar As QSListSet.OutCharElementRow, ByVal docInfo As Base.CatValues) As Base.FilterClause

        ' The Parameter table is never cleared, so a rule's parameters are queried only the first
        ' time the rule is used and are then found in the table.
        Dim ruleRow As QSListSet.RuleRow = outChar.RuleRow
        If ruleRow.LastParamName > "" AndAlso ruleRow.GetParameterRows.Length = 0 Then
            adapt.SelectCommand.CommandText = String.Format(SELECT_NUM, Me.QSList.Parameter.TableName, Me.QSList.Parameter.IDRuleColumn.ColumnName, ruleRow.ID)
            adapt.Fill(Me.QSList.Parameter)
        End If
        adapt.SelectCommand.CommandText = String.Format(SELECT_NUM, Me.QSList.InCharOrder.TableName, Me.QSList.InCharOrder.IDOutCharColumn.ColumnName, outChar.ID)
        adapt.Fill(Me.QSList.InCharOrder)

        ' The array has one slot per parameter row. A rule without parameters gets an empty array
        ' and is invoked with no arguments.
        Dim QSParams(ruleRow.GetParameterRows.Length - 1) As Object

        Dim param As QSListSet.ParameterRow = Me.QSList.Parameter.FindByNameIDRule(ruleRow.LastParamName, ruleRow.ID)

        ' Parameters form a chain that starts at LastParamName and follows PrevName backwards, so
        ' slots are filled from last to first. For example, with a, b and c linked as c to b to a,
        ' c goes to slot 2, b to slot 1 and a to slot 0.
        For i As Integer = QSParams.Length - 1 To 0 Step -1

            If param Is Nothing Then
                Throw New QSException(String.Format("No parameter entry for rule '{0}'.", ruleRow.Name))
            End If

            Dim charOrder As QSListSet.InCharOrderRow = Me.QSList.InCharOrder.FindByIDOutCharIDParam(outChar.ID, param.ID)

            If charOrder Is Nothing Then
                Throw New QSException(String.Format("No char. mapping for rule '{0}', parameter '{1}', in cat. '{2}', out cat. '{3}', out char. '{4}'.", ruleRow.Name, param.Name, outChar.CatElementRow.InCatGUID, outChar.CatElementRow.OutCatGUID, outChar.OutCharGUID))
            End If

            ' Each parameter maps, for this output characteristic, to an input characteristic
            ' GUID, and the argument is the document's value for that GUID.
            Dim charValue As Base.CharValue = docInfo(charOrder.InCharGUID)
            If charValue Is Nothing Then
                Throw New QSException(String.Format("Value for charact. GUID='{0}' required as input parameter.", charOrder.InCharGUID))
            Else
                QSParams(i) = charValue.Value
            End If

            param = Me.QSList.Parameter.FindByNameIDRule(param.PrevName, ruleRow.ID)
        Next

        Dim clause As New Base.FilterClauseGUID(outChar.OutCharGUID)
        clause.Comparator = outChar.Comparation
        ' The rule name is the name of a shared method on the QuickFunctions type in the loaded
        ' DLL, and its return value becomes the clause value.
        clause.Value = Me.asmQS.GetType(QSCore.CLASS_NAME).InvokeMember(ruleRow.Name, Reflection.BindingFlags.Default Or Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, QSParams)
        QSList.InCharOrder.Clear()
        Return clause
    End Function

    Protected Shared Function GetCatList(ByVal rowCat As QSListSet.CatElementRow) As Base.CatList

        ' A version of VERSION_ALL (-1) gives a GUID-only list, so it matches any category
        ' version. Any other version gives a list with both GUID and version.
        If rowCat.OutCatVer = QSCore.VERSION_ALL Then
            Dim catList As New Base.CatListGUID
            catList.Add(rowCat.OutCatGUID)
            Return catList
        Else
            Dim catList As New Base.CatListGUIDVer
            catList.Add(New Base.GUIDVer(rowCat.OutCatGUID, rowCat.OutCatVer))
            Return catList
        End If
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Errors on close or dispose are swallowed.
        Try
            Me.myConn.Close()
            myConn.Dispose()
        Catch ex As Exception
        End Try

    End Sub


    Protected Class QSVersion6_0 : Implements I_QSDBVersion

        Public Function GetFilterCommand(ByVal QSList As QSListSet, ByVal docInfo As Base.CatValues, ByVal CSName As String) As String Implements I_QSDBVersion.GetFilterCommand

            Const stmt As String = "SELECT * FROM {0} WHERE ({1}=@InCatGUID) AND ({2}=@CSName)"

            Return String.Format(stmt, _
                       QSList.CatElement.TableName, _
                       QSList.CatElement.InCatGUIDColumn.ColumnName, _
                       QSList.CatElement.CoordinateColumn.ColumnName)
        End Function
    End Class

    Protected Class QSVersion6_5 : Implements I_QSDBVersion

        Public Function GetFilterCommand(ByVal QSList As QSListSet, ByVal docInfo As Base.CatValues, ByVal CSName As String) As String Implements I_QSDBVersion.GetFilterCommand

            ' Besides the GUID and coordinate checks, a row must have either the document's
            ' category version or -1. For example, a document at version 4 matches rows whose
            ' InCatVer is 4 or -1.
            Const stmt As String = "SELECT * FROM {0} WHERE ({1}=@InCatGUID) AND (({2}={3}) OR ({2}={4})) AND ({5}=@CSName)"

            Return String.Format(stmt, _
                       QSList.CatElement.TableName, _
                       QSList.CatElement.InCatGUIDColumn.ColumnName, _
                       QSList.CatElement.InCatVerColumn.ColumnName, docInfo.CategoryGUIDVer.Version.ToInteger, QSCore.VERSION_ALL, _
                       QSList.CatElement.CoordinateColumn.ColumnName)
        End Function
    End Class

    'HACK: Use this interface/classes for the DBVersion Strategy Pattern in order to only work with V 6.0 and 6.5 
    Protected Interface I_QSDBVersion
        Function GetFilterCommand(ByVal QSList As QSListSet, ByVal docInfo As Base.CatValues, ByVal CSName As String) As String
    End Interface

End Class

Public Class QSException : Inherits Exception
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

End Class

''' <summary>
''' Carries the error collection of a CodeDom compilation result, and the exception message is left
''' at its default.
''' </summary>
Public Class CompilerException : Inherits Exception
    Private errs As CodeDom.Compiler.CompilerErrorCollection
    Public Sub New(ByVal cr As System.CodeDom.Compiler.CompilerResults)
        errs = cr.Errors
    End Sub
    Public ReadOnly Property CompileErrors() As CodeDom.Compiler.CompilerErrorCollection
        Get
            Return errs
        End Get
    End Property
End Class
