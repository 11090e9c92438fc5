''' <summary>
''' The start: shows the tool form named on the command line (evaluate, object2String or
''' string2Display) as a dialog, so that the form's Close, which hides it, ends the program.
''' </summary>
Module start
    Sub Main(ByVal args() As String)
        Dim frmTool As Form = CType(Activator.CreateInstance(Type.GetType("topFive." & args(0), True)), Form)
        frmTool.ShowDialog()
        frmTool.Dispose()
    End Sub
End Module
