Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' MainForm is the window that the program opens at its start.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TBUndelete.MainForm
        End Sub

    End Class

End Namespace
