Imports System.IO
Imports SMAP6.Base
Imports SMAP6.Utilities.Importing

Public Class RegisterTests
    <Fact>
    Public Sub RegisterFolderRegistersItsPartFiles()
        Dim env As New SmapEnv
        Dim cat1 As String = SmapEnv.Part(env.StdFolder, "bolts.par", "Bolts", {"M6", "M8"})
        Dim cat2 As String = SmapEnv.Part(Path.Combine(env.StdFolder, "sub"), "nuts.par", "Nuts", {"N6"})
        File.WriteAllText(Path.Combine(env.StdFolder, "readme.txt"), "not a part")
        Dim res As DialogResult
        Using frm As New frmProgress("Reg", False, "")
            res = frm.Register_STD(New CountableWrapStringDict({env.StdFolder}), True, True, False, "par", False, False)
        End Using
        Assert.Equal(DialogResult.OK, res)
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(cat1))
        Assert.Equal(STATUS.Normal, env.Status(Path.Combine(env.StdFolder, "M8.par")))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(cat2))
        Assert.Null(env.Doc(Path.Combine(env.StdFolder, "readme.txt")))
    End Sub
End Class
