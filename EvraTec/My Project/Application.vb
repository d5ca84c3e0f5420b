Namespace My
    ''' <summary>
    ''' The program's start: My.Application runs the Flex Console as its main form.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New FrmFlexConsole
        End Sub
    End Class
End Namespace
