' Manages a versioned rule set held in QSList: rules with ordered parameters, and category
' elements that bind an output characteristic to a rule and to input characteristics. Each version
' is a LocalDB database plus a compiled assembly. The constructor loads the current version when
' thisVer is above zero, and Store_Compile writes the next one: it copies the template file,
' inserts every row, then compiles each rule into a shared function. All Next* paths use thisVer +
' 1, and thisVer rises only after both steps succeed. A rule used by any output element cannot be
' removed or have its parameters changed.
Imports System.Data.SqlClient
Imports SMAP6.Base.DB.Executive
Imports SMAP6.Base
Imports System.CodeDom.Compiler
Imports System.Windows.Forms

Public Class QSServer : Inherits QSCore
    ''' <summary>
    ''' Generated source text, rebuilt from empty on each Compile call through AddCodeLine.
    ''' </summary>
    Protected code As String
    Protected vbcp As New VBCodeProvider
    Protected cc As ICodeCompiler = vbcp.CreateCompiler
    ''' <summary>
    ''' Reused for every compile; only OutputAssembly is set here, so each call overwrites the
    ''' previous target path.
    ''' </summary>
    Protected cps As New CompilerParameters

    ''' <summary>
    ''' File name, without extension, of the template copied from the application startup directory
    ''' to start each new version.
    ''' </summary>
    Public Const TEMPLATE_NAME As String = "template"

    Public Sub New(QSPath As String)
        MyBase.New(QSPath)
        ' At version 0 there is nothing stored yet, so QSList is left as the base class built it.
        If thisVer > 0 Then
            Load()
        End If
    End Sub

#Region "Next ver files"
    Protected ReadOnly Property NextFileSource As String
        Get
            Return FileServer.AddExtension(getFilePathWithoutExt(thisVer + 1), SRC_EXT)
        End Get
    End Property

    Public ReadOnly Property NextFileSourceQSE As String
        Get
            Return FileServer.AddExtension(getFilePathWithoutExt(thisVer + 1), SRCQSE_EXT)
        End Get
    End Property

    Protected ReadOnly Property NextFileDll As String
        Get
            Return FileServer.AddExtension(getFilePathWithoutExt(thisVer + 1), DLL_EXT)
        End Get
    End Property
#End Region

#Region "Loading"
    ''' <summary>
    ''' Replaces QSList's contents with the current version's database, whose catalog name comes
    ''' from FileSource.
    ''' </summary>
    Protected Sub Load()
        QSList.Clear()
        Dim sqlDA As SqlDataAdapter
        Dim sqlCon As New SqlClient.SqlConnection("Data Source=(LocalDB)\v11.0;" & _
                                                   "Initial Catalog=" & LocalDbSupport.GetNormalizedNameFromPath(FileSource) & ";" & _
                                                   "Integrated Security=True")
        sqlDA = New SqlDataAdapter(New SqlCommand)
        sqlDA.SelectCommand.Connection = sqlCon
        Try
            sqlCon.Open()

            LoadDBProps(sqlDA)

            Dim dt As DataTable
            ' Tables are filled in QSListDBOrder, the same order Store inserts them in.
            For Each dt In QSListDBOrder
                sqlDA.SelectCommand.CommandText = String.Format(SELECT_ALL, dt.TableName)
                sqlDA.Fill(dt)
            Next

        Catch ex As Exception
            Throw
        Finally
            ' Runs on success and failure alike, so the connection is closed before the exception
            ' propagates.
            sqlCon.Close()
        End Try
    End Sub
#End Region

#Region "Storage"
    ''' <summary>
    ''' Store and Compile both target thisVer + 1; if either throws, thisVer is unchanged and the
    ''' current version stays the loaded one.
    ''' </summary>
    Public Sub Store_Compile()
        Store()
        Compile()
        thisVer += 1
    End Sub

    ''' <summary>
    ''' Writes a full copy of QSList into a fresh database for the next version; any existing file
    ''' at NextFileSource is overwritten.
    ''' </summary>
    Protected Sub Store()
        FileServer.Copy(FileServer.BuildPath(Application.StartupPath, FileServer.AddExtension(TEMPLATE_NAME, SRC_EXT)), NextFileSource, True)

        Dim sqlCon As New SqlClient.SqlConnection("Data Source=(LocalDB)\v11.0;" & _
                                       "Initial Catalog=" & LocalDbSupport.GetNormalizedNameFromPath(NextFileSource) & ";" & _
                                       "Integrated Security=True")
        ' Commits pending edits so that deleted rows leave the tables; reading a deleted row's
        ' values below would otherwise throw.
        QSList.AcceptChanges()

        Try
            sqlCon.Open()
            Dim sqlDA As SqlDataAdapter
            Dim sqlCom As SqlCommand
            For Each dt As DataTable In QSListDBOrder
                ' The insert command is derived from a SELECT over the table's columns, so its
                ' parameters carry the matching SourceColumn names.
                sqlDA = New SqlDataAdapter(New SqlCommand(String.Format(SELECT_ALL, dt.TableName), sqlCon))
                Dim sqlCB = New SqlCommandBuilder(sqlDA)
                sqlCom = sqlCB.GetInsertCommand
                For Each dr As DataRow In dt.Rows
                    ' The same command object is reused for every row; each row overwrites all
                    ' parameter values before executing.
                    For Each param As SqlParameter In sqlCom.Parameters
                        param.Value = dr(param.SourceColumn)
                    Next
                    sqlCom.ExecuteNonQuery()
                Next
            Next

        Catch ex As Exception
            Throw
        Finally
            sqlCon.Close()
            sqlCon.Dispose()
        End Try
    End Sub
#End Region

#Region "Compilation"
    ''' <summary>
    ''' For example, rule Sum with parameters a and b, both mapped by types to Double, yields
    ''' "Public Shared Function Sum(ByVal a As Double, ByVal b As Double) As Double", then the
    ''' rule's code as the body, then End Function.
    ''' </summary>
    Protected Sub Compile()
        ' Compile !
        code = ""

        AddCodeLine("Public Class QuickFunctions")

        Dim br As CompilerResults
        For Each rule As QSListSet.RuleRow In QSList.Rule
            Dim funLine As String
            funLine = "Public Shared Function " & rule.Name & "("
            For Each p As QSListSet.ParameterRow In rule.GetParameterRows
                funLine &= "ByVal " & p.Name & " As " & types(p.Type) & ", "
            Next
            ' A rule without parameters produces "Name(" with no trailing separator, so nothing is
            ' trimmed and the header becomes "Name() As ...".
            If funLine.EndsWith(", ") Then
                funLine = funLine.Substring(0, funLine.Length - ", ".Length)
            End If
            funLine &= ") As " & types(rule.Type)
            AddCodeLine(funLine)
            AddCodeLine(rule.Code)
            AddCodeLine("End Function")
        Next
        AddCodeLine("End Class")

        cps.OutputAssembly = NextFileDll
        br = cc.CompileAssemblyFromSource(cps, code)
        ' The Errors collection also holds warnings, so a warning alone aborts the version too.
        If br.Errors.Count > 0 Then
            Throw New CompilerException(br)
        End If
    End Sub

    Protected Sub AddCodeLine(line As String)
        code &= line & vbNewLine
    End Sub

#End Region

#Region "Element Construction"

    ''' <summary>
    ''' Pairs a name with its CharType; used for both rules and parameters.
    ''' </summary>
    Public Class Name_Type
        Public name As String
        Public type As CharType

        Public Sub New(name As String, type As CharType)
            Me.name = name
            Me.type = type
        End Sub
    End Class

    ''' <summary>
    ''' Binds a rule parameter to the GUID of the input characteristic that supplies it.
    ''' </summary>
    Public Class Param_InChar
        Public param As QSListSet.ParameterRow
        Public inCharGUID As String

        Public Sub New(param As QSListSet.ParameterRow, inCharGUID As String)
            Me.param = param
            Me.inCharGUID = inCharGUID
        End Sub
    End Class

    ''' <summary>
    ''' Rule names are unique. When parameters are given, they are appended in array order.
    ''' </summary>
    Public Overloads Function AddRule(nameType As Name_Type, code As String, Optional parameters As Name_Type() = Nothing, Optional description As String = "") As QSListSet.RuleRow
        If QSList.Rule.FindByName(nameType.name) IsNot Nothing Then
            Throw New QSException(String.Format("Rule '{0}' already exists.", nameType.name))
        End If

        Dim rule As QSListSet.RuleRow
        rule = QSList.Rule.AddRuleRow(nameType.name, nameType.type, code, "", description)
        If parameters IsNot Nothing Then
            AddRuleParamUnsafe(rule, parameters)
        End If

        Return rule
    End Function

    ''' <summary>
    ''' Parameters form a linked list per rule: each row's PrevName names its predecessor, and
    ''' rule.LastParamName names the tail. When beforeParam is given, it must belong to the same
    ''' rule.
    ''' </summary>
    Public Overloads Function AddRuleParameter(rule As QSListSet.RuleRow, nameType As Name_Type, beforeParam As QSListSet.ParameterRow) As QSListSet.ParameterRow
        If IsRuleUsed(rule) Then
            Throw New QSException(String.Format("Cannot add parameter '{1}' into rule '{0}' because the rule is used.", rule.Name, nameType.name))
        End If

        If beforeParam IsNot Nothing AndAlso beforeParam.RuleRow IsNot rule Then
            Throw New QSException(String.Format("Cannot add parameter '{1}' into rule '{0}' because the rule is used.", rule.Name, nameType.name))
        End If

        Return AddRuleParamUnsafe(rule, nameType, beforeParam)
    End Function

    Public Overloads Function AddRuleParameter(rule As QSListSet.RuleRow, nameType As Name_Type) As QSListSet.ParameterRow
        Return AddRuleParameter(rule, nameType, Nothing)
    End Function

    Protected Function AddRuleParamUnsafe(rule As QSListSet.RuleRow, nameType As Name_Type, Optional beforeParam As QSListSet.ParameterRow = Nothing) As QSListSet.ParameterRow
        If QSList.Parameter.FindByNameIDRule(nameType.name, rule.ID) IsNot Nothing Then
            Throw New QSException(String.Format("Cannot add parameter '{1}' into rule '{0}' because the parameter is already present.", rule.Name, nameType.name))
        End If

        Dim paramRow As QSListSet.ParameterRow
        If beforeParam Is Nothing Then
            ' Appending: a, b with LastParamName "b" plus c gives c.PrevName "b", then
            ' LastParamName "c".
            paramRow = QSList.Parameter.AddParameterRow(nameType.name, nameType.type, rule, rule.LastParamName)
            rule.LastParamName = paramRow.Name
        Else
            ' Inserting x before b in a, b: x takes b's old PrevName "a", and b's PrevName becomes
            ' "x". b is changed before x is added so that two rows never share a PrevName.
            Dim prevName As String = beforeParam.PrevName
            beforeParam.PrevName = nameType.name
            paramRow = QSList.Parameter.AddParameterRow(nameType.name, nameType.type, rule, prevName)
        End If

        Return paramRow
    End Function

    ''' <summary>
    ''' Each name is appended at the tail. Returns the last row added, or Nothing for an empty
    ''' array.
    ''' </summary>
    Protected Function AddRuleParamUnsafe(rule As QSListSet.RuleRow, nameType() As Name_Type) As QSListSet.ParameterRow
        Dim paramRow As QSListSet.ParameterRow
        For ndx As Integer = 0 To nameType.GetUpperBound(0) Step 1
            paramRow = AddRuleParamUnsafe(rule, nameType(ndx))
        Next

        Return paramRow
    End Function

    Public Sub RemoveRule(rule As QSListSet.RuleRow)
        If IsRuleUsed(rule) Then
            Throw New QSException(String.Format("Cannot remove rule '{0}' because it is used.", rule.Name))
        End If

        QSList.Rule.RemoveRuleRow(rule)
    End Sub


    ''' <summary>
    ''' Nothing is ignored. Otherwise the list is relinked. Removing b from a, b, c sets c.PrevName
    ''' to "a". Removing the tail c sets LastParamName to "b".
    ''' </summary>
    Public Sub RemoveRuleParameter(parameter As QSListSet.ParameterRow)
        If parameter Is Nothing Then
            Exit Sub
        End If

        If IsRuleUsed(parameter.RuleRow) Then
            Throw New QSException(String.Format("Cannot remove parameter '{0}' from rule '{1}' because the rule is used.", parameter.Name, parameter.RuleRow.Name))
        End If

        Dim rule As QSListSet.RuleRow = parameter.RuleRow
        Dim name As String = parameter.Name, prevName As String = parameter.PrevName
        ' The row goes first, so the successor can take its PrevName without breaking the
        ' unique (IDRule, PrevName) key.
        QSList.Parameter.RemoveParameterRow(parameter)
        If rule.LastParamName = name Then
            rule.LastParamName = prevName
        Else
            For Each p As QSListSet.ParameterRow In rule.GetParameterRows()
                If p.PrevName = name Then
                    p.PrevName = prevName
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Shared Sub EditRuleCode(rule As QSListSet.RuleRow, code As String)
        rule.Code = code
    End Sub

    Public Shared Sub EditRuleDescription(rule As QSListSet.RuleRow, description As String)
        rule.Description = description
    End Sub

    ''' <summary>
    ''' Replaces the whole parameter list. Clearing LastParamName makes the first new parameter the
    ''' head. Returns the last parameter added, or Nothing if the array is empty.
    ''' </summary>
    Public Function EditRuleParameters(rule As QSListSet.RuleRow, parameters As Name_Type()) As QSListSet.ParameterRow
        If IsRuleUsed(rule) Then
            Throw New QSException(String.Format("Cannot edit parameters of rule '{0}' because the rule is used.", rule.Name))
        End If

        Dim prow As QSListSet.ParameterRow
        ' GetParameterRows returns an array, so removing rows during this loop does not disturb
        ' the iteration.
        For Each prow In rule.GetParameterRows
            QSList.Parameter.RemoveParameterRow(prow)
        Next
        rule.LastParamName = ""

        Return AddRuleParamUnsafe(rule, parameters)
    End Function

    Public Shared Function IsRuleUsed(rule As QSListSet.RuleRow) As Boolean
        ' A rule counts as used as soon as any output element refers to it.
        Return rule.GetOutCharElementRows.Length > 0
    End Function

    ''' <summary>
    ''' Returns the new category row, or Nothing when one with the same GUIDs, versions and
    ''' coordinate already exists.
    ''' </summary>
    Public Function AddEmptyQS(inCatGUID As String, inCatVer As Integer, outCatGUID As String, outCatVer As Integer, Optional coordinate As String = "") As QSListSet.CatElementRow
        Dim cat As QSListSet.CatElementRow
        cat = QSList.CatElement.FindByInCatGUIDOutCatGUIDCoordinateInCatVerOutCatVer(inCatGUID, outCatGUID, coordinate, inCatVer, outCatVer)
        If cat Is Nothing Then
            Return QSList.CatElement.AddCatElementRow(inCatGUID, inCatVer, outCatGUID, outCatVer, coordinate)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates or replaces the output element for outCharGUID in the matching category, creating
    ''' the category if needed. inCharMap must supply exactly one entry per rule parameter.
    ''' </summary>
    Public Function Add_EditQSElement(inCatGUID As String, inCatVer As Integer, inCharMap As QSServer.Param_InChar(), outCatGUID As String, outCatVer As Integer, outCharGUID As String, rule As QSListSet.RuleRow, comp As Comparation, Optional coordinate As String = "") As QSListSet.OutCharElementRow
        If rule.GetParameterRows.Length <> inCharMap.Length Then Throw New QSException("Insufficient number of inchars.")

        Dim cat As QSListSet.CatElementRow
        cat = QSList.CatElement.FindByInCatGUIDOutCatGUIDCoordinateInCatVerOutCatVer(inCatGUID, outCatGUID, coordinate, inCatVer, outCatVer)
        If cat Is Nothing Then
            cat = QSList.CatElement.AddCatElementRow(inCatGUID, inCatVer, outCatGUID, outCatVer, coordinate)
        End If

        Dim outChar As QSListSet.OutCharElementRow
        outChar = QSList.OutCharElement.FindByOutCharGUIDIDCat(outCharGUID, cat.ID)

        ' Editing is done by removing the old element and adding a new one, which discards its
        ' previous input-characteristic mapping.
        If outChar IsNot Nothing Then
            QSList.OutCharElement.RemoveOutCharElementRow(outChar)
        End If

        outChar = QSList.OutCharElement.AddOutCharElementRow(outCharGUID, comp, cat, rule)
        For Each pic As Param_InChar In inCharMap
            Try
                If pic.param.RuleRow IsNot rule Then
                    Throw New QSException("Param rule doesn't match.")
                End If
                QSList.InCharOrder.AddInCharOrderRow(outChar, pic.inCharGUID, pic.param)
            Catch ex As Exception
                ' Rolls back the new element. If it is the category's only element, the whole
                ' category is removed, even one that existed before this call.
                RemoveQSElement(outChar)
                Throw
            End Try
        Next

        Return outChar
    End Function

    Public Sub RemoveQS(cat As QSListSet.CatElementRow)
        QSList.CatElement.RemoveCatElementRow(cat)
    End Sub

    Public Sub RemoveQSElement(outChar As QSListSet.OutCharElementRow)
        ' When the element is the category's last, the category itself goes, so this removal never
        ' leaves an empty category.
        If outChar.CatElementRow.GetOutCharElementRows.Length = 1 Then
            RemoveQS(outChar.CatElementRow)
        Else
            QSList.OutCharElement.RemoveOutCharElementRow(outChar)
        End If
    End Sub
#End Region
End Class
