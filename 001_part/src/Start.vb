''' <summary>
''' The start of the player: the library binds the objects of Module CodeAlg to the names in the
''' design, applies it, raises Created and then runs the message loop.
''' </summary>
Public Module Start
    Sub Main()
        Prepare()
        RunProj.Run()
    End Sub

    ''' <summary>Everything before the message loop.</summary>
    Public Sub Prepare()
        RunProj.Start(GetType(CodeAlg), GetType(Start).Assembly.GetManifestResourceStream("Design.txt"))
    End Sub
End Module
