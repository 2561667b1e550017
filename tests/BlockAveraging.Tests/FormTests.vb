Imports Microsoft.Win32

''' <summary>
''' A Form1 ready for clicks and a folder of its own for each test. The remembered file is put back
''' after the test.
''' </summary>
Public MustInherit Class FormTests

    Protected Const MainKey As String = "Software\QUARINIA_Models\BA"

    Protected folder As String
    Protected form As Form1
    Private lastFile As Object

    <SetUp>
    Public Sub MakeFolderAndForm()
        lastFile = Registry.CurrentUser.CreateSubKey(MainKey).GetValue("LastFile")
        folder = Path.Combine(Path.GetTempPath(), "ba-" & Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        form = NewForm1()
    End Sub

    ' The remembered file is put back: one in the removed folder would fail the next start.
    <TearDown>
    Public Sub RemoveFolder()
        form.Dispose()
        Directory.Delete(folder, True)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(MainKey)
        If lastFile Is Nothing Then key.DeleteValue("LastFile", False) Else key.SetValue("LastFile", lastFile)
    End Sub

    ' Writes a file in the test's folder and chooses it with the button's open-file dialog.
    Protected Function Import(button As Button, name As String, ParamArray lines() As String) As String
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllLines(file, lines)
        ' Mono's dialog starts in a folder of its own choosing, which may not exist here.
        form.openFileDialog1.InitialDirectory = folder
        ChooseFile(file)
        button.PerformClick()
        Return file
    End Function

End Class
