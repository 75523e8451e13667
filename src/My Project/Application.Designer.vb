Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Padānvēṣi.My.MyProject.Forms.Padānvēṣi
        End Sub

    End Class

End Namespace
