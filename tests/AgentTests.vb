''' <summary>
''' Runs the agent against a prepared SmapEnv and checks the machine-level registry values it writes
''' or removes. In a silent run, the AddTool entries come from the ini string, where "#T#" separates
''' alternating names and values. An AddToolSettings collection set in code replaces that list.
''' Besides the named tools, the run also writes a refresh value and the add-in keys. The asking run
''' shows one confirmation dialog and writes values only when the answer is Yes. Each case builds a
''' fresh SmapEnv before it runs the agent.
''' </summary>
Public Class AgentTests
    Private Shared Function AddTool(ByVal name As String) As Object
        ' Reads the value stored under the given name in the AddTool key, so each result can be
        ' compared with the ini pairs.
        Return SmapEnv.MachineValue(name, "AddTool")
    End Function

    <Fact>
    Public Sub SilentRunWritesTheAddToolsOfTheSettingsAndRegistersTheAddInsOrNothingWithoutThem()
        ' "Router#T#3;9#T#Viewer#T#1" is read as Router = "3;9" and Viewer = "1". The UseSMAP6InSE
        ' line shows up as machine value UseSMAP6 = "True".
        Dim env As New SmapEnv(extraIni:="AddTool=Router#T#3;9#T#Viewer#T#1" & vbLf & "UseSMAP6InSE=True")
        Dim agent As New SMAPAgent
        agent.RunSMAPAgent(True)
        Assert.Equal(New Object() {"3;9", "1"}, {AddTool("Router"), AddTool("Viewer")})
        ' The refresh value is kept so the next run can be checked for writing a different one.
        Dim refresh As Object = AddTool("refresh")
        Assert.NotNull(AddTool("RefreshSM"))
        Assert.NotNull(SmapEnv.MachineValue("AddTool6.Tool"))
        Assert.NotNull(SmapEnv.MachineValue("LPAddTool6.AddTool"))
        Assert.Equal("True", SmapEnv.MachineValue("UseSMAP6"))

        ' Settings given in code take the place of the ini list, and this run also removes the LP
        ' add-in key and UseSMAP6.
        Dim given As New SMAPAgent With {.AddToolSettings = New Collection From {"Viewer", "2"}}
        given.RunSMAPAgent(True)
        Assert.Equal("2", AddTool("Viewer"))
        Assert.NotEqual(refresh, AddTool("refresh"))
        Assert.Null(SmapEnv.MachineValue("LPAddTool6.AddTool"))
        Assert.Null(SmapEnv.MachineValue("UseSMAP6"))

        ' With no AddTool entry in the ini, the run creates no AddTool key at all.
        env = New SmapEnv()
        Call New SMAPAgent().RunSMAPAgent(True)
        Assert.Null(Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SMAP6.Base.RegServer.MachineKey & "\AddTool"))

        ' A trailing "#T#" with nothing after it still lets Router and the refresh value be
        ' written.
        env = New SmapEnv(extraIni:="AddTool=Router#T#3;9#T#")
        Call New SMAPAgent().RunSMAPAgent(True)
        Assert.Equal("3;9", AddTool("Router"))
        Assert.NotNull(AddTool("refresh"))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub AskingRunWritesOnlyWhenTheUserAgrees(ByVal agree As Boolean)
        Dim env As New SmapEnv(extraIni:="AddTool=Router#T#10")
        Using ans As New DialogAnswerer(If(agree, DialogResult.Yes, DialogResult.No))
            Call New SMAPAgent().RunSMAPAgent(False)
            ' The add-tool question is the only dialog shown, and its answer decides whether any
            ' value is written.
            Assert.Equal({"#<strWantAddTool>"}, ans.Texts.ToArray)
        End Using
        Assert.Equal(agree, AddTool("Router") IsNot Nothing)
        Assert.Equal(agree, SmapEnv.MachineValue("LPAddTool6.AddTool") IsNot Nothing)
    End Sub
End Class
