' STAND-IN (stubs/): il proxy che presenta il Motore (WebBrowser.vb) al controllo WebBrowser di Mono come
' Mono.WebBrowser.IWebBrowser. Ogni chiamata dell'interfaccia passa al membro del Motore con lo stesso nome
' e gli stessi parametri; l'iscrizione a un evento che il Motore non solleva mai viene ignorata, ogni altro
' membro mancante solleva NotSupportedException.
Namespace Mono.WebKit
    <AttributeUsage(AttributeTargets.Class)> _
    Public NotInheritable Class InoltroAttribute
        Inherits Global.System.Runtime.Remoting.Proxies.ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return CType(New Inoltro(serverType).GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    Public NotInheritable Class Inoltro
        Inherits Global.System.Runtime.Remoting.Proxies.RealProxy
        Implements Global.System.Runtime.Remoting.IRemotingTypeInfo

        Private ReadOnly Destinazione As New Motore

        Public Sub New(ByVal Tipo As Type)
            MyBase.New(Tipo)
        End Sub

        Public Overrides Function Invoke(ByVal Messaggio As IMessage) As IMessage
            If TypeOf Messaggio Is IConstructionCallMessage Then ' La costruzione dell'oggetto che Mono crea
                Return Global.System.Runtime.Remoting.Services.EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(Messaggio, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim Chiamata As IMethodCallMessage = CType(Messaggio, IMethodCallMessage)
            Dim Metodo As Global.System.Reflection.MethodInfo = GetType(Motore).GetMethod(Chiamata.MethodName, CType(Chiamata.MethodSignature, Type()))
            If Metodo Is Nothing Then
                If Chiamata.MethodName.StartsWith("add_") OrElse Chiamata.MethodName.StartsWith("remove_") Then Return New ReturnMessage(Nothing, Nothing, 0, Chiamata.LogicalCallContext, Chiamata)
                Return New ReturnMessage(New Global.System.NotSupportedException(Chiamata.MethodName), Chiamata)
            End If
            Try
                Return New ReturnMessage(Metodo.Invoke(Destinazione, Chiamata.Args), Nothing, 0, Chiamata.LogicalCallContext, Chiamata)
            Catch ex As Global.System.Reflection.TargetInvocationException
                Return New ReturnMessage(ex.InnerException, Chiamata)
            End Try
        End Function

        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements Global.System.Runtime.Remoting.IRemotingTypeInfo.CanCastTo
            Return fromType Is GetType(IWebBrowser) OrElse fromType.IsAssignableFrom(GetType(WebBrowser))
        End Function

        Public Property TypeName As String Implements Global.System.Runtime.Remoting.IRemotingTypeInfo.TypeName
    End Class
End Namespace
