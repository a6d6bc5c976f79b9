<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's modules reach the window through Form1's default instance (one per thread), and
''' keep their files in Application.StartupPath, here the test host's folder.
''' </summary>
Module TestSetup
    Function MainForm() As Form1
        Return Global.garnonex.My.MyProject.Forms.Form1
    End Function

    Function ProgramFile(ByVal name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function
End Module
