''' <summary>
''' Runs every shared reader test against this program's own Form1 form.
''' </summary>
Public Class Form1Tests
    Inherits ReaderFormTests

    Protected Overrides Function CreateForm() As Form
        Return New ABR200exampleAdvanced_VB.Form1()
    End Function
End Class
