' Part of the stand-in browser engine (see WebBrowser.vb). Visual Basic cannot declare
' IWebBrowser.CreateNewWindow, an event whose delegate returns a value, so the engine's classes do
' not implement Mono's interfaces in code: each one is handed to Mono behind this proxy, which takes
' a call of the interface and runs the public member of the same name and parameters on the object
' behind it. The proxy keeps the handlers added to the interface's events; a member that the object
' lacks throws NotImplementedException.
Imports System.Reflection
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports Mono.WebBrowser

Namespace Mono.WebKit
    Public Class Face
        Inherits RealProxy

        Private ReadOnly target As Object
        Private ReadOnly handlers As New Dictionary(Of String, [Delegate])

        Sub New(type As Type, target As Object)
            MyBase.New(type)
            Me.target = target
        End Sub

        ''' <summary>The object behind a proxy of the interface T.</summary>
        Shared Function Wrap(Of T)(target As Object) As T
            Return CType(New Face(GetType(T), target).GetTransparentProxy(), T)
        End Function

        Sub Raise(name As String, ParamArray args As Object())
            Dim handler As [Delegate] = Nothing
            If handlers.TryGetValue(name, handler) AndAlso handler IsNot Nothing Then handler.DynamicInvoke(args)
        End Sub

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then
                Return EnterpriseServicesHelper.CreateConstructionReturnMessage(CType(msg, IConstructionCallMessage), CType(GetTransparentProxy(), MarshalByRefObject))
            End If
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Try
                Dim result As Object = Nothing
                Dim handler As [Delegate] = Nothing
                If c.MethodName.StartsWith("add_") Then
                    handlers.TryGetValue(c.MethodName.Substring(4), handler)
                    handlers(c.MethodName.Substring(4)) = [Delegate].Combine(handler, CType(c.Args(0), [Delegate]))
                ElseIf c.MethodName.StartsWith("remove_") Then
                    handlers.TryGetValue(c.MethodName.Substring(7), handler)
                    handlers(c.MethodName.Substring(7)) = [Delegate].Remove(handler, CType(c.Args(0), [Delegate]))
                Else
                    Dim m As MethodInfo = target.GetType().GetMethod(c.MethodName, CType(c.MethodSignature, Type()))
                    If m Is Nothing Then Throw New NotImplementedException(c.MethodName)
                    result = m.Invoke(target, c.Args)
                End If
                Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
            Catch ex As TargetInvocationException
                Return New ReturnMessage(ex.InnerException, c)
            Catch ex As Exception
                Return New ReturnMessage(ex, c)
            End Try
        End Function
    End Class

    ''' <summary>Makes New Mono.WebKit.WebBrowser give an IWebBrowser: the proxy of a new Engine.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class FaceAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(serverType As Type) As MarshalByRefObject
            Dim engine As New Engine()
            engine.Face = New Face(GetType(IWebBrowser), engine)
            Return CType(engine.Face.GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class
End Namespace
