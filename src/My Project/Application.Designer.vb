Namespace My
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SecureDELTA_VB_NET_Demo_Application_x64.SecureDELTA_DemoApp_VB_NET_ClientForm_x64
        End Sub
    End Class
End Namespace
