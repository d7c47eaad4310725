Namespace My
''' <summary>
''' The start: the application framework opens the default Form1 as the main form.
''' </summary>
Partial Friend Class MyApplication
    Public Sub New()
        MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
    End Sub

    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = Global.spinaltern.Form1
    End Sub
End Class
End Namespace
