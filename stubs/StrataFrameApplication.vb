' Stand-in for StrataFrame's StrataFrameApplication: it raises the start-up events, runs the first
' registered form as the main form and hands UI-thread exceptions to UnhandledExceptionFound. It has
' no login form (sign-in is not rebuilt) and no error dialog: exceptions go to standard error.
Imports System.Threading
Imports WinFormsApplication = System.Windows.Forms.Application

Namespace MicroFour.StrataFrame.Application

    Public Class InitializingApplicationEventArgs
        Inherits EventArgs

        ''' <summary>The form types to show; the first is the main form.</summary>
        Public ReadOnly Forms As New List(Of Type)
    End Class

    Public Class ShowLoginAndInitFormEventArgs
        Inherits EventArgs
    End Class

    Public Class ShowGatewayEventArgs
        Inherits EventArgs

        Public Property ShowGatewayAfterMainFormClose As Boolean = True
    End Class

    Public Class UnhandledExceptionFoundEventArgs
        Inherits EventArgs

        Public Sub New(ByVal exception As Exception)
            Me.Exception = exception
        End Sub

        Public ReadOnly Property Exception As Exception
    End Class

    Public NotInheritable Class StrataFrameApplication

        Public Shared Event SetDataSources()
        Public Shared Event InitializingApplication(ByVal e As InitializingApplicationEventArgs)
        Public Shared Event ShowLoginAndInitializeForm(ByVal e As ShowLoginAndInitFormEventArgs)
        Public Shared Event ShowGateway(ByVal e As ShowGatewayEventArgs)
        Public Shared Event UnhandledExceptionFound(ByVal e As UnhandledExceptionFoundEventArgs)

        Public Shared Sub RunApplication()
            AddHandler WinFormsApplication.ThreadException, AddressOf OnThreadException
            RaiseEvent SetDataSources()
            Dim init As New InitializingApplicationEventArgs
            RaiseEvent InitializingApplication(init)
            RaiseEvent ShowLoginAndInitializeForm(New ShowLoginAndInitFormEventArgs)
            Dim gateway As ShowGatewayEventArgs
            Do
                WinFormsApplication.Run(CType(Activator.CreateInstance(init.Forms(0)), System.Windows.Forms.Form))
                gateway = New ShowGatewayEventArgs
                RaiseEvent ShowGateway(gateway)
            Loop While gateway.ShowGatewayAfterMainFormClose
        End Sub

        Private Shared Sub OnThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
            RaiseEvent UnhandledExceptionFound(New UnhandledExceptionFoundEventArgs(e.Exception))
            Console.Error.WriteLine(e.Exception)
        End Sub

    End Class

End Namespace
