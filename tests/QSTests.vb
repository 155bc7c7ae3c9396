Imports System.IO
Imports SMAP6.Base

Public Class QSTests
    ''' <summary>
    ''' Builds the name and type pair that rules and parameters take, with T_DOUBLE as the default
    ''' for numeric parameters.
    ''' </summary>
    Private Shared Function NT(ByVal name As String, Optional ByVal type As QSCore.CharType = QSCore.CharType.T_DOUBLE) As QSServer.Name_Type
        Return New QSServer.Name_Type(name, type)
    End Function

    ''' <summary>The rule's parameters walked from LastParamName back through PrevName.</summary>
    Private Shared Function Chain(ByVal srv As QSServer, ByVal rule As QSListSet.RuleRow) As String
        ' Starts at the rule's last parameter and follows PrevName back to the first one,
        ' inserting each name at the front so the result reads in chain order. The loop ends when
        ' the lookup finds no predecessor.
        Dim names As New List(Of String)
        Dim p As QSListSet.ParameterRow = srv.QSSet.Parameter.FindByNameIDRule(rule.LastParamName, rule.ID)
        While p IsNot Nothing
            names.Insert(0, p.Name)
            p = srv.QSSet.Parameter.FindByNameIDRule(p.PrevName, rule.ID)
        End While
        Return String.Join(",", names)
    End Function

    Private Shared Function NewFolder() As String
        ' Gives each server its own new temp folder, so tests share no data or compiled files.
        Dim p As String = Path.Combine(Path.GetTempPath, "qs_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    <Fact>
    Public Sub RuleParametersKeepTheirChain()
        Dim srv As New QSServer(NewFolder)
        Dim area = srv.AddRule(NT("Area"), "Return w * h", {NT("w"), NT("h")}, "area of a plate")
        Assert.Equal("w,h", Chain(srv, area))
        ' With no anchor, d is appended after h. With h as the anchor, x goes in front of h, which
        ' gives "w,x,h,d".
        srv.AddRuleParameter(area, NT("d"))
        Dim h = srv.QSSet.Parameter.FindByNameIDRule("h", area.ID)
        Dim x = srv.AddRuleParameter(area, NT("x"), h)
        Assert.Equal("w,x,h,d", Chain(srv, area))
        ' Removing a parameter relinks its neighbours, so the chain stays unbroken: "w,x,h".
        srv.RemoveRuleParameter(srv.QSSet.Parameter.FindByNameIDRule("d", area.ID))
        Assert.Equal("w,x,h", Chain(srv, area))
        srv.RemoveRuleParameter(x)
        Assert.Equal("w,h", Chain(srv, area))
        ' Replaces the whole chain with the given order, which here reverses it to "h,w".
        srv.EditRuleParameters(area, {NT("h"), NT("w")})
        Assert.Equal("h,w", Chain(srv, area))
    End Sub

    <Fact>
    Public Sub RulesAndTheirParametersRefuseDuplicatesAndChangesOnceUsed()
        Dim srv As New QSServer(NewFolder)
        Dim area = srv.AddRule(NT("Area"), "Return w * h", {NT("w"), NT("h")})
        Dim other = srv.AddRule(NT("Other"), "Return 1", {NT("z")})
        Assert.Equal("Rule 'Area' already exists.", Assert.Throws(Of QSException)(Sub() srv.AddRule(NT("Area"), "Return 0")).Message)
        Assert.Contains("already present", Assert.Throws(Of QSException)(Sub() srv.AddRuleParameter(area, NT("w"))).Message)
        ' A parameter that belongs to another rule is refused as the insertion anchor.
        Assert.Throws(Of QSException)(Sub() srv.AddRuleParameter(area, NT("q"), other.GetParameterRows(0)))
        Assert.False(QSServer.IsRuleUsed(area))

        Dim w = srv.QSSet.Parameter.FindByNameIDRule("w", area.ID)
        Dim h = srv.QSSet.Parameter.FindByNameIDRule("h", area.ID)
        ' Maps each of the rule's parameters to an in-char. From then on IsRuleUsed is True, and
        ' every parameter change or rule removal throws.
        Dim outChar = srv.Add_EditQSElement("in", 1, {New QSServer.Param_InChar(w, "in-w"), New QSServer.Param_InChar(h, "in-h")}, "out", 2, "out-a", area, Comparation.Equal)
        Assert.True(QSServer.IsRuleUsed(area))
        Assert.Contains("because the rule is used", Assert.Throws(Of QSException)(Sub() srv.AddRuleParameter(area, NT("q"))).Message)
        Assert.Contains("because the rule is used", Assert.Throws(Of QSException)(Sub() srv.RemoveRuleParameter(w)).Message)
        Assert.Contains("because the rule is used", Assert.Throws(Of QSException)(Sub() srv.EditRuleParameters(area, {NT("q")})).Message)
        Assert.Equal("Cannot remove rule 'Area' because it is used.", Assert.Throws(Of QSException)(Sub() srv.RemoveRule(area)).Message)
        ' Mapping fewer in-chars than the rule has parameters (one of two here) is refused.
        Assert.Equal("Insufficient number of inchars.", Assert.Throws(Of QSException)(Sub() srv.Add_EditQSElement("in", 1, {New QSServer.Param_InChar(w, "in-w")}, "out", 2, "out-a", area, Comparation.Equal)).Message)

        ' Removing the only element empties CatElement, and after that the rule can be removed.
        srv.RemoveQSElement(outChar)
        Assert.Empty(srv.QSSet.CatElement)
        srv.RemoveRule(area)
        Assert.Null(srv.QSSet.Rule.FindByName("Area"))
    End Sub

    <Fact>
    Public Sub QSElementsMapCategoriesToRules()
        Dim srv As New QSServer(NewFolder)
        Dim area = srv.AddRule(NT("Area"), "Return w * h", {NT("w"), NT("h")})
        Dim other = srv.AddRule(NT("Other"), "Return z", {NT("z")})
        Dim w = area.GetParameterRows(0), h = area.GetParameterRows(1)
        Dim cat = srv.AddEmptyQS("in", 1, "out", -1, "cs")
        Assert.NotNull(cat)
        ' Adding the same in/out/CS combination a second time returns Nothing instead of a second
        ' entry.
        Assert.Null(srv.AddEmptyQS("in", 1, "out", -1, "cs"))
        Dim map = {New QSServer.Param_InChar(w, "in-w"), New QSServer.Param_InChar(h, "in-h")}
        srv.Add_EditQSElement("in", 1, map, "out", -1, "out-a", area, Comparation.Greater, "cs")
        Dim second = srv.Add_EditQSElement("in", 1, map, "out", -1, "out-b", area, Comparation.Equal, "cs")
        ' "out-a" already exists, so this call changes that element's comparison to Less instead
        ' of adding one. The category keeps two out-char elements, and InCharOrder holds 4 rows,
        ' two in-chars for each of the two elements.
        Dim replaced = srv.Add_EditQSElement("in", 1, map, "out", -1, "out-a", area, Comparation.Less, "cs")
        Assert.Equal(2, cat.GetOutCharElementRows.Length)
        Assert.Equal(CInt(Comparation.Less), replaced.Comparation)
        Assert.Equal(4, srv.QSSet.InCharOrder.Count)

        srv.RemoveQSElement(second)
        Assert.Equal({replaced}, cat.GetOutCharElementRows)
        ' Pairs Area's w with Other's z, so the in-chars no longer all belong to the rule given.
        Dim wrong = {map(0), New QSServer.Param_InChar(other.GetParameterRows(0), "in-z")}
        Assert.Equal("Param rule doesn't match.", Assert.Throws(Of QSException)(Function() srv.Add_EditQSElement("in", 1, wrong, "out", -1, "out-a", area, Comparation.Equal, "cs")).Message)
        Assert.Empty(srv.QSSet.CatElement)
        ' An empty entry can be added again after the refusal, and RemoveQS leaves CatElement
        ' empty.
        Dim again = srv.AddEmptyQS("in", 1, "out", -1, "cs")
        srv.RemoveQS(again)
        Assert.Empty(srv.QSSet.CatElement)
    End Sub

    ''' <summary>
    ''' Exposes Compile so the test can run it apart from Store_Compile.
    ''' </summary>
    Private Class CompilingServer : Inherits QSServer
        Public Sub New(ByVal folder As String)
            MyBase.New(folder)
        End Sub

        Public Sub CompileNext()
            Compile()
        End Sub
    End Class

    <Fact>
    Public Sub StoreCompileStopsWhenTheDatabaseFailsAndCompileBuildsFunctionsThatCompute()
        Dim folder As String = NewFolder()
        Dim srv As New CompilingServer(folder)
        srv.AddRule(NT("Area"), "Return w * h", {NT("w"), NT("h")})
        Dim label = srv.AddRule(NT("Label", QSCore.CharType.T_STRING), "Return bad", {NT("prefix", QSCore.CharType.T_STRING), NT("n")})
        ' Here Store_Compile throws PlatformNotSupportedException and leaves no QuickSelect.1.dll.
        ' Without that file, opening a QSClient on the folder throws QSException.
        Assert.Throws(Of PlatformNotSupportedException)(Sub() srv.Store_Compile())
        Assert.False(File.Exists(Path.Combine(folder, "QuickSelect.1.dll")))
        Assert.Throws(Of QSException)(Function() New QSClient(folder))

        ' "Return bad" uses an undeclared name, so compiling fails with BC30451. After the code is
        ' edited, Compile writes the dll.
        Dim ex = Assert.Throws(Of CompilerException)(Sub() srv.CompileNext())
        Assert.Equal("BC30451", ex.CompileErrors(0).ErrorNumber)
        QSServer.EditRuleCode(label, "Return prefix & n")
        srv.CompileNext()
        ' Loading from bytes leaves the file unlocked. QuickFunctions has one shared method per
        ' rule with the parameters in chain order: Area(2.0, 3.5) = 7.0 and Label("M", 8.0) =
        ' "M8".
        Dim fns As Type = Reflection.Assembly.Load(File.ReadAllBytes(Path.Combine(folder, "QuickSelect.1.dll"))).GetType("QuickFunctions")
        Assert.Equal(7.0, fns.GetMethod("Area").Invoke(Nothing, {2.0, 3.5}))
        Assert.Equal("M8", fns.GetMethod("Label").Invoke(Nothing, {"M", 8.0}))
        ' Once the dll exists, opening either a server or a client on that folder throws
        ' PlatformNotSupportedException.
        Assert.Throws(Of PlatformNotSupportedException)(Function() New QSServer(folder))
        Assert.Throws(Of PlatformNotSupportedException)(Function() New QSClient(folder))
    End Sub
End Class
