Namespace My.Resources
    ''' <summary>
    ''' Le risorse del programma: i suoni, incorporati nell'assembly dalla cartella Resources.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private Function Suono(ByVal Nome As String) As Global.System.IO.UnmanagedMemoryStream
            Return CType(GetType(Resources).Assembly.GetManifestResourceStream("ZalreRen." & Nome & ".wav"), Global.System.IO.UnmanagedMemoryStream)
        End Function

        ''' <summary>
        ''' Il suono che accompagna il cambio di pannello.
        ''' </summary>
        Friend ReadOnly Property Messaggio() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return Suono("Messaggio")
            End Get
        End Property

        ''' <summary>
        ''' Il suono ripetuto durante il caricamento di una pagina.
        ''' </summary>
        Friend ReadOnly Property start() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return Suono("start")
            End Get
        End Property
    End Module
End Namespace
