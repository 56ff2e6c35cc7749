Namespace My
    
    Partial Friend Class MyApplication
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            ' The first argument, Form1 or Form3, opens that form instead of Form2.
            Select Case If(Me.CommandLineArgs.Count > 0, Me.CommandLineArgs(0), "")
                Case "Form1"
                    Me.MainForm = Global.PruebaExcel._9.Form1
                Case "Form3"
                    Me.MainForm = Global.PruebaExcel._9.Form3
                Case Else
                    Me.MainForm = Global.PruebaExcel._9.Form2
            End Select
        End Sub
    End Class
End Namespace
