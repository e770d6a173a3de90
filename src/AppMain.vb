Option Explicit On
Option Strict On

Public NotInheritable Class AppMain

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM features such as the clipboard and
    ''' drag-and-drop.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' This must come before any window is created, because controls made earlier keep the
        ' classic look.
        Application.EnableVisualStyles()
        ' Every handler is attached before RunApplication, which raises these events. A handler
        ' attached afterwards would miss them.
        AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.ShowGateway, AddressOf ShowGateway
        AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.InitializingApplication, AddressOf InitApplication
        AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.SetDataSources, AddressOf SetDataSources
        AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.UnhandledExceptionFound, AddressOf UnhandledExceptionFound
        AddHandler MicroFour.StrataFrame.Application.StrataFrameApplication.ShowLoginAndInitializeForm, AddressOf ShowLoginAndInitMainForm
        ' When this returns, the End statement that follows stops the process at once.
        MicroFour.StrataFrame.Application.StrataFrameApplication.RunApplication()
        End
    End Sub

    Private Shared Sub SetDataSources()
        'INFO: This method must exist (event handler for SetDataSources).  
        'Even if no datasources are to be defined, this must executed (to set Data.ApplicationKey).

        'This initializes the Data.ApplicationKey value.
        'The value is used within the Gateway to add the application name to the Gateway.Title.  
        'This value is also used for the Shell.Title and possibly to access any application-specific datasources.
        MicroFour.StrataFrame.Data.ConnectionManager.ApplicationKey = "InfragisticsTest"
        'The value is used to create the header text when creating a new connection.  
        'This is typically the application name.
        MicroFour.StrataFrame.Data.ConnectionManager.ApplicationDefaultTitle = "InfragisticsTest Connection"
        'The value is used as the body text when creating a new connection.  
        'This is typically some sample connection description text pertaining to the application.
        MicroFour.StrataFrame.Data.ConnectionManager.ApplicationDefaultDescription = "This application connection is used by InfragisticsTest"

        'This funtion should define the datasources (if any) that the application uses.
        MicroFour.StrataFrame.Data.ConnectionManager.AddRequiredDataSourceItem("", "SQL Connection", MicroFour.StrataFrame.Data.DataSourceTypeOptions.SqlServer, "MyDatabase", "This connection is used by WindowsApplication1.")

        'Call this method if you need the connection established before you Start the application.
        MicroFour.StrataFrame.Data.ConnectionManager.SetConnections()
    End Sub

    Private Shared Sub ShowGateway(ByVal e As MicroFour.StrataFrame.Application.ShowGatewayEventArgs)
        e.ShowGatewayAfterMainFormClose = False
    End Sub

    Private Shared Sub ShowLoginAndInitMainForm(ByVal e As MicroFour.StrataFrame.Application.ShowLoginAndInitFormEventArgs)
    End Sub

    Private Shared Sub InitApplication(ByVal e As MicroFour.StrataFrame.Application.InitializingApplicationEventArgs)
        e.Forms.Add(GetType(Form1))
        MicroFour.StrataFrame.UI.Localization.MessageKeyType = MicroFour.StrataFrame.Messaging.MessageKeyDataType.XML
        ' This uses the same name as ConnectionManager.ApplicationKey in SetDataSources.
        MicroFour.StrataFrame.UI.Localization.MessageLocaleID = MicroFour.StrataFrame.UI.Localization.GetActiveLanguage("InfragisticsTest")
    End Sub

    Private Shared Sub UnhandledExceptionFound(ByVal e As MicroFour.StrataFrame.Application.UnhandledExceptionFoundEventArgs)
    End Sub

End Class
