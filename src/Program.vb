Imports MicroFour.StrataFrame.Data
Imports MicroFour.StrataFrame.Application
Imports MicroFour.StrataFrame.Messaging
Imports MicroFour.StrataFrame.UI

''' <summary>
''' Entry point. Startup is driven by StrataFrame events that Main wires up before running the
''' application.
''' </summary>
Public NotInheritable Class AppMain

    '***************
    <STAThread()> _
    Public Shared Sub Main()
        '***************
        'This is a StrataFrame Windows Application
        Application.EnableVisualStyles()


        ' ShowGateway sets ShowGatewayAfterMainFormClose to False, so no login form is shown once
        ' the main form closes.
        AddHandler StrataFrameApplication.ShowGateway, AddressOf ShowGateway
        ' InitApplication registers Form1 as the form to show and sets message keys to strings,
        ' using the active language for this application key.
        AddHandler StrataFrameApplication.InitializingApplication, AddressOf InitApplication
        ' SetDataSources registers a single required SQL Server source under the key MyDatabase.
        AddHandler StrataFrameApplication.SetDataSources, AddressOf SetDataSources
        AddHandler StrataFrameApplication.UnhandledExceptionFound, AddressOf UnhandledExceptionFound
        ' ShowLoginAndInitMainForm is empty, so nothing is shown or set up before the main form
        ' appears.
        AddHandler StrataFrameApplication.ShowLoginAndInitializeForm, AddressOf ShowLoginAndInitMainForm
        ' Every handler must be attached before this call. The End after it stops the process as
        ' soon as it returns.
        StrataFrameApplication.RunApplication()
        End

    End Sub

    '***********************************************************************
    Private Shared Sub SetDataSources()
        '***********************************************************************
        'This routine sets up the application's data sources and must be completed before StrataFrame datasources can be used
        'Set connection application key <required>
        ConnectionManager.ApplicationKey = "ExpandableTypeConverterTest"

        'Set default application connection properties - used in setting up a connection if connection configuration is turned off 
        ConnectionManager.ApplicationDefaultTitle = "ExpandableTypeConverterTest Connection"
        ConnectionManager.ApplicationDefaultDescription = "This application connection is used by ExpandableTypeConverterTest"

        'Set required application connections 
        ' Formats: AddRequiredDataSourceItem(Group Descrpition, Title, DataSourceTypes, KeyName, Description)
        '            Group Descrpition is the name of the node group - if not defined, it uses the calling library name by default.
        'Define required default items 
        ConnectionManager.AddRequiredDataSourceItem("", "SQL Connection", DataSourceTypeOptions.SQLServer, "MyDatabase", "This connection is used by WindowsApplication1.")
        ' This call comes after AddRequiredDataSourceItem, so the required item is registered
        ' before connections are set.
        ConnectionManager.SetConnections()

    End Sub

    '***********************************************************************
    Private Shared Sub ShowGateway(ByVal e As ShowGatewayEventArgs)
        '***********************************************************************
        e.ShowGatewayAfterMainFormClose = False
        'This event is fired to determine if the Gateway (login form) should be shown after the main form has been closed
    End Sub

    '***********************************************************************
    Private Shared Sub ShowLoginAndInitMainForm(ByVal e As ShowLoginAndInitFormEventArgs)
        'This event is fired to allow the developer to determine if the Gateway should be called before the main form is initially display
        'You can also use this event to show other forms/dialogs or initialize anything before the main form is initially shown
    End Sub

    '***********************************************************************
    Private Shared Sub InitApplication(ByVal e As InitializingApplicationEventArgs)
        'This event is fired when the application is initially starting
        'The following is a basic template that should be used when overriding the base InitApplication method
        e.Forms.Add(GetType(Form1))
        'NOTE: If the application has a splash form, it should never be added to the forms collection

        'Set the messaging type
        Localization.MessageKeyType = MessageKeyDataType.String
        'Default the appctualtion language as the active language at the moment startup
        Localization.MessageLocaleID = Localization.GetActiveLanguage("ExpandableTypeConverterTest")
    End Sub

    '***********************************************************************
    Private Shared Sub UnhandledExceptionFound(ByVal e As MicroFour.StrataFrame.Application.UnhandledExceptionFoundEventArgs)
        'This event is fired whenever StrataFrame Error Dialog does not handle an error
        'When handled within this procedure, you can add any additional information required to this structure before the Dialog is called based on your application requirements - the information is passed back 
        'to this routine upon return from the dialog call if an OK is received.
        'In addition, at the time an error occurs, the Handled event property can be set to True, indicating to the StrataFrame util that it does not 
        'need to call the Error dialog to manage it.
        'Set any handling properties on the e structure
    End Sub

End Class
