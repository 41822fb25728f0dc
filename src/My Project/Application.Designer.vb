Namespace My
    ' The start: the compiler's WindowsForms Main runs this application, whose main form is the
    ' default instance of Form1.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MTCsimpledash.Form1
        End Sub
    End Class
End Namespace
