Namespace My
    Partial Friend Class MyApplication
        'アプリケーションの起動時に Form1 をメインフォームにする
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MLcomponent_Sample_VB.Form1
        End Sub
    End Class
End Namespace
