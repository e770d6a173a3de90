' Stand-in for MicroFour.StrataFrame.Application, the start-up of the StrataFrame application
' framework, which can't be had here. It raises the start-up events in the framework's order and runs
' the first form as the main window. No gateway or login window is rebuilt.

Namespace MicroFour.StrataFrame.Application

    Public NotInheritable Class StrataFrameApplication

        Public Shared Event SetDataSources()
        Public Shared Event InitializingApplication(ByVal e As InitializingApplicationEventArgs)
        Public Shared Event ShowLoginAndInitializeForm(ByVal e As ShowLoginAndInitFormEventArgs)
        Public Shared Event ShowGateway(ByVal e As ShowGatewayEventArgs)
        Public Shared Event UnhandledExceptionFound(ByVal e As UnhandledExceptionFoundEventArgs)

        ''' <summary>
        ''' Runs the first form type in e.Forms as the main window and returns when it closes. An
        ''' exception that escapes a window's event handler goes to UnhandledExceptionFound.
        ''' </summary>
        Public Shared Sub RunApplication()
            RaiseEvent SetDataSources()
            Dim init As New InitializingApplicationEventArgs()
            RaiseEvent InitializingApplication(init)
            RaiseEvent ShowLoginAndInitializeForm(New ShowLoginAndInitFormEventArgs())
            RaiseEvent ShowGateway(New ShowGatewayEventArgs())
            System.Windows.Forms.Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
            AddHandler System.Windows.Forms.Application.ThreadException,
                Sub(sender, e) RaiseEvent UnhandledExceptionFound(New UnhandledExceptionFoundEventArgs(e.Exception))
            System.Windows.Forms.Application.Run(DirectCast(Activator.CreateInstance(init.Forms(0)), Form))
        End Sub

    End Class

    Public Class InitializingApplicationEventArgs
        Inherits EventArgs

        Public ReadOnly Property Forms As New List(Of Type)
    End Class

    Public Class ShowLoginAndInitFormEventArgs
        Inherits EventArgs
    End Class

    Public Class ShowGatewayEventArgs
        Inherits EventArgs

        Public Property ShowGatewayAfterMainFormClose As Boolean
    End Class

    Public Class UnhandledExceptionFoundEventArgs
        Inherits EventArgs

        Public Sub New(ByVal exception As Exception)
            Me.Exception = exception
        End Sub

        Public ReadOnly Property Exception As Exception
    End Class

End Namespace
