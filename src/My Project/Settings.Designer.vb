Namespace My
    ''' <summary>
    ''' Le impostazioni dell'utente, salvate all'uscita dal programma e rilette all'avvio successivo.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)
        Private Shared addedHandler As Boolean
        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then My.Settings.Save()
        End Sub

        ''' <summary>
        ''' Mono salva vuote le impostazioni che hanno ancora il valore predefinito (Durata e Servizi tornerebbero
        ''' come testo vuoto): prima di salvare ognuna riceve di nuovo il proprio valore.
        ''' </summary>
        Public Overrides Sub Save()
            For Each Valore As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                Valore.PropertyValue = Valore.PropertyValue
            Next
            MyBase.Save()
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Suoni() As Boolean
            Get
                Return CType(Me("Suoni"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Suoni") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property NumeroProposte() As UShort
            Get
                Return CType(Me("NumeroProposte"), UShort)
            End Get
            Set(ByVal value As UShort)
                Me("NumeroProposte") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Proposta() As Boolean
            Get
                Return CType(Me("Proposta"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Proposta") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Cambi() As Boolean
            Get
                Return CType(Me("Cambi"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Cambi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Durata() As String
            Get
                Return CType(Me("Durata"), String)
            End Get
            Set(ByVal value As String)
                Me("Durata") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property NumeroTreno() As Boolean
            Get
                Return CType(Me("NumeroTreno"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("NumeroTreno") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property NomeTreno() As Boolean
            Get
                Return CType(Me("NomeTreno"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("NomeTreno") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Servizi() As String
            Get
                Return CType(Me("Servizi"), String)
            End Get
            Set(ByVal value As String)
                Me("Servizi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Fermate() As Boolean
            Get
                Return CType(Me("Fermate"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Fermate") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ZalreRen.My.MySettings
            Get
                Return Global.ZalreRen.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
