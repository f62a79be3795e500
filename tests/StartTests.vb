<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests run one at a time because all of them share the one MainForm and Word from Ui.Main.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsDrawerConnectedToWord()
        Dim f = Ui.Main
        Assert.True(Ui.Run(Function() f.Visible))
        Dim app = Ui.Run(Function() f.wdObj)
        Assert.IsType(Of Microsoft.Office.Interop.Word.Application)(app)
        ' mru.dat can be absent on a first start, so a created mruObj also passes.
        Assert.True(IO.File.Exists(IO.Path.Combine(
            My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "mru.dat")) OrElse
            Ui.Run(Function() f.mruObj IsNot Nothing))
    End Sub
End Class
