''' <summary>
''' Records the program folder, builds every object through Initial, then runs Окно1's message loop.
''' </summary>
Module Start
    Sub Main()
        RunProj.pPath = Application.StartupPath
        CodeAlg.Initial()
        Application.Run(CodeAlg.Окно10Окно10)
    End Sub
End Module
