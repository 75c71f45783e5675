<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("MultipleOpUI.Tests")>

Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' Uses frmMain's default instance, the same one other forms reference by name.
            Me.MainForm = Global.MultipleOpUI.frmMain
        End Sub
    End Class
End Namespace
