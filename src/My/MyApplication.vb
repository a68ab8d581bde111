' When the runtime cannot locate an assembly, the request is passed on to
' EmbeddedAssembly.GetAssembly.
Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' WithEvents on the current domain lets the Handles clause below subscribe to its events
        ''' without an explicit AddHandler call.
        ''' </summary>
        Private WithEvents MyDomain As System.AppDomain = System.AppDomain.CurrentDomain

        ''' <summary>
        ''' The runtime raises this only after its normal loading fails, and args.Name carries the
        ''' full display name of the requested assembly.
        ''' </summary>
        Private Function MyDomain_AssemblyResolve(ByVal sender As Object, ByVal args As System.ResolveEventArgs) As System.Reflection.Assembly Handles MyDomain.AssemblyResolve
            ' die notwendigen Ressourcen liefern dann diese Assemblies selbst
            ' zurück
            Return EmbeddedAssembly.GetAssembly(args.Name)
        End Function
    End Class
End Namespace
