<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests share one reader, the j2util stand-in, and the program's default forms.
''' </summary>
Module Started

    ''' <summary>
    ''' Opens the program's window as Form1.Main does, on a fresh default instance.
    ''' </summary>
    Function StartForm1() As Form1
        My.MyProject.Forms.Form2 = Nothing
        My.MyProject.Forms.Form1 = Nothing
        Dim f As Form1 = My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

End Module
