Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ' Form1 and FormBancoDados open when their name is the first command-line argument.
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Select Case If(Me.CommandLineArgs.Count > 0, Me.CommandLineArgs(0), "")
                Case "Form1"
                    Me.MainForm = Global.BackupBelsaRia.Form1
                Case "FormBancoDados"
                    Me.MainForm = Global.BackupBelsaRia.FormBancoDados
                Case Else
                    Me.MainForm = Global.BackupBelsaRia.Backup
            End Select
        End Sub
    End Class
End Namespace
