''' <summary>
''' The program's start: the Salary Upload screen, or BPJS Upload when the first argument is bpjs.
''' </summary>
Module Start
    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.Run(CreateScreen(args))
    End Sub

    Function CreateScreen(ByVal args() As String) As Form
        If args.Length > 0 AndAlso args(0) = "bpjs" Then Return New uiUploadbpjs
        Return New uiUploadSalary
    End Function
End Module
