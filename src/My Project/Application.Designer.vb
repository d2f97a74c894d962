Namespace My
    ' Starts the program on Form1's default instance, the one that Form2's Form1.Close() reaches.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WCE6SP.Form1
        End Sub
    End Class
End Namespace
