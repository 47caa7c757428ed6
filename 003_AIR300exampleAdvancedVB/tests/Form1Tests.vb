''' <summary>
''' Runs the shared reader tests against the second program's form. It also checks that its registry
''' buttons first report the entries missing, then create them, then find them. Deleting the current
''' user's key tree first makes that sequence start from nothing.
''' </summary>
Public Class Form1Tests
    Inherits ReaderFormTests

    Protected Overrides Function CreateForm() As Form
        Return New AIR300exampleAdvanced_VB.Form1()
    End Function

    <Fact>
    Public Sub RegistryEntriesAreFoundOnceCreated()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\Agrident\AIR300", False)
        Assert.Equal("registry entries for AIR300 not found", MessageAfterClick("ButtonRegistryCheck"))
        Assert.Equal("registry entries for AIR300 created successfully", MessageAfterClick("ButtonRegistryCreate"))
        Assert.Equal("registry entries for AIR300 already exist", MessageAfterClick("ButtonRegistryCheck"))
    End Sub
End Class
