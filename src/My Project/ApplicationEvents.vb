Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The connection string comes from App.config before any screen opens; setconnection reads
        ''' the same setting only while con is empty.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            con = Configuration.ConfigurationManager.ConnectionStrings("File_Tracking").ConnectionString
        End Sub
    End Class
End Namespace
