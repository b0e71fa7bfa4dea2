''' <summary>
''' Each test makes MainForm as the program does and works it through its menus and buttons.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private ReadOnly home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly form As MainForm

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(home, "Thunderbird", "Profiles", "x.default", "Mail"))
        File.WriteAllText(Path.Combine(home, "Thunderbird", "profiles.ini"), "[General]" & vbCrLf & "[Profile0]" & vbCrLf & "Path=Profiles/x.default" & vbCrLf)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        form = New MainForm()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(home, True)
    End Sub

    <Fact>
    Public Sub StartPointsOpenDialogAtProfileMailFolder()
        Assert.Equal(Path.Combine(home, "Thunderbird", "Profiles", "x.default", "Mail") & "/", form.OpenFileDialog1.InitialDirectory.Replace("\", "/"))
    End Sub

End Class
