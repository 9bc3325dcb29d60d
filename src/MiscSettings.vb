Public Class MiscSettings
    Implements IComparer

#Region "variables"
    'Sorting data
    Private col As Integer
    Private sortOrder As Boolean
    Private info As System.Management.ManagementObject
    'SMBios info
    Private mTempDate As Date = Nothing
    'Generic variables
    Private Const mRevision As String = "Revision"
    Private Const mUnknown As String = "Unknown"
    Private myApp As Type

#End Region
    ''' <summary>
    ''' This constructor is used for sorting only and leaves myApp unset.
    ''' </summary>
    Sub New(ByVal column As Integer, ByVal order As Boolean)
        'Sort order initializer
        col = column
        sortOrder = order
    End Sub

    Sub New()
        'Default initializer
        myApp = GetType(MiscSettings)
    End Sub
#Region "Implement the Compare function"
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Try
            'x and y are the items to compare (x to y)
            'to make the column's sort order varient, we compare first by column order,
            'then by whether we want to return a positive or negative value
            If (Not x Is Nothing) And (Not y Is Nothing) Then
                ' True compares x to y for ascending order. False swaps the arguments so the same
                ' String.Compare yields descending order. The default constructor leaves this
                ' False, giving column 0 in descending order.
                If (sortOrder) Then
                    ' Each item must be a ListViewItem with at least col + 1 subitems. A shorter
                    ' row throws ArgumentOutOfRangeException and counts as equal.
                    Return String.Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
                Else
                    Return String.Compare(DirectCast(y, ListViewItem).SubItems(col).Text, DirectCast(x, ListViewItem).SubItems(col).Text)
                End If
            Else
                Return 0
            End If
        Catch ex As ArgumentOutOfRangeException
            Return 0
        Catch ex As ArgumentException
            Return 0
        End Try
    End Function
#End Region
    ''' <summary>
    ''' GetAll is 0, and the values in between are unused. Initialize sends any value not listed
    ''' here to GetAll.
    ''' </summary>
    Enum Initializers
        GetAll
        GetServiceInfo = 9
        GetNone = 99
    End Enum

#Region "Procedures/Functions"
#Region "Information Getter"
    ''' <summary>
    ''' Initialize the class
    ''' </summary>
    ''' <param name="_initializers">The items to initialize</param>
    Sub Initialize(ByVal _initializers As Initializers)
        Select Case _initializers
            Case Initializers.GetAll
                GetAll()
            Case Initializers.GetServiceInfo
                GetServiceInfo()
            Case Initializers.GetNone
                'dont get anything
            Case Else
                GetAll()
        End Select
    End Sub

    'Get all information
    Private Sub GetAll()
        GetServiceInfo()
    End Sub

#Region "ServiceInfo"
    ''' <summary>
    ''' All six collections get exactly one entry per service, in the same order. Index i in each
    ''' collection therefore describes the same service. Repeated calls append to the collections
    ''' and never clear them.
    ''' </summary>
    Private Sub GetServiceInfo()
        'Win32_Service

        'Name			    string	    'Gets or sets the short name of the object. For example, Windows Installer, Human Resources SQL.
        Dim query As System.Management.SelectQuery = New System.Management.SelectQuery("Win32_Service")
        Using search As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(query)
            Using services As System.Management.ManagementObjectCollection = search.Get

                ' The loop variable is the class field info, so the last service read stays in it,
                ' disposed, after the loop ends.
                For Each info In services
                    If Not info Is Nothing Then
                        'DisplayName	        string	        'Gets or sets the name used by applications to identify service to the user.
                        Try
                            ' A property with no value returns Nothing, and ToString then throws. The
                            ' catch stores "Unknown" instead, so every collection still gets its entry and
                            ' the lists stay aligned.
                            _ServiceDisplayName.Add(info("DisplayName").ToString)
                        Catch
                            _ServiceDisplayName.Add(mUnknown)
                        End Try
                        'Description	string	    'Gets or sets a description of the object. 
                        Try
                            _ServiceDescription.Add(info("Description").ToString)
                        Catch
                            _ServiceDescription.Add(mUnknown)
                        End Try
                        'StartMode	    string	    'Gets or sets the start mode for the service. Supported values are: Boot, System, Automatic, Manual, and Disabled.
                        Try
                            _ServiceStartMode.Add(info("StartMode").ToString)
                        Catch
                            _ServiceStartMode.Add(mUnknown)
                        End Try
                        'State	        string	    'Gets a string that indicates the current state of the service. State values include: Running, Stopped, and Paused.
                        Try
                            _ServiceState.Add(info("State").ToString)
                        Catch
                            _ServiceState.Add(mUnknown)
                        End Try
                        'Status	        string	    'Gets or sets a status for the service. These values are supported by the administration tool, but are not part of SCM. 
                        Try
                            _ServiceStatus.Add(info("Status").ToString)
                        Catch
                            _ServiceStatus.Add(mUnknown)
                        End Try
                        'PathName	    string	    'Fully qualified path to the service binary file.
                        Try
                            _ServicePathName.Add(info("PathName").ToString)
                        Catch
                            _ServicePathName.Add(mUnknown)
                        End Try
                        info.Dispose()
                    End If
                Next
            End Using
        End Using
    End Sub
#End Region
#End Region
#End Region

#Region "Properties"
    <System.ComponentModel.Category("Services"), System.ComponentModel.Browsable(True), System.ComponentModel.Description("Display Name for service")> _
    Public ReadOnly Property ServiceDisplayName() As System.Collections.ObjectModel.Collection(Of String)
        'DisplayName	        string	        'Gets or sets the name used by applications to identify service to the user.
        Get
            ' ReadOnly only stops the reference from being replaced. Callers get the live
            ' collection and can change its contents.
            Return _ServiceDisplayName
        End Get
    End Property
    Private _ServiceDisplayName As New System.Collections.ObjectModel.Collection(Of String)

    <System.ComponentModel.Description("Start mode of service"), System.ComponentModel.Category("Service"), System.ComponentModel.Browsable(True)> _
    Public ReadOnly Property ServiceStartMode() As System.Collections.ObjectModel.Collection(Of String)
        'StartMode	    string	    'Gets or sets the start mode for the service. Supported values are: Boot, System, Automatic, Manual, and Disabled.
        Get
            Return _ServiceStartMode
        End Get
    End Property
    Private _ServiceStartMode As New System.Collections.ObjectModel.Collection(Of String)

    <System.ComponentModel.Category("Service"), System.ComponentModel.Description("State of service"), System.ComponentModel.Browsable(True)> _
    Public ReadOnly Property ServiceState() As System.Collections.ObjectModel.Collection(Of String)
        'State	        string	    'Gets a string that indicates the current state of the service. State values include: Running, Stopped, and Paused.
        Get
            Return _ServiceState
        End Get
    End Property
    Private _ServiceState As New System.Collections.ObjectModel.Collection(Of String)

    <System.ComponentModel.Browsable(True), System.ComponentModel.Description("Status of Service"), System.ComponentModel.Category("Service")> _
    Public ReadOnly Property ServiceStatus() As System.Collections.ObjectModel.Collection(Of String)
        'Status	        string	    'Gets or sets a status for the service. These values are supported by the administration tool, but are not part of SCM. 
        Get
            Return _ServiceStatus
        End Get
    End Property
    Private _ServiceStatus As New System.Collections.ObjectModel.Collection(Of String)

    <System.ComponentModel.Category("Service"), System.ComponentModel.Browsable(True), System.ComponentModel.Description("Path name for service")> _
    Public ReadOnly Property ServicePathName() As System.Collections.ObjectModel.Collection(Of String)
        'PathName	    string	    'Fully qualified path to the service binary file.
        Get
            Return _ServicePathName
        End Get
    End Property
    Private _ServicePathName As New System.Collections.ObjectModel.Collection(Of String)

    <System.ComponentModel.Description("Description of service"), System.ComponentModel.Browsable(True), System.ComponentModel.Category("Services")> _
    Public ReadOnly Property ServiceDescription() As System.Collections.ObjectModel.Collection(Of String)
        'Description	string	    'Gets or sets a description of the object. 
        Get
            Return _ServiceDescription
        End Get

    End Property
    Private _ServiceDescription As New System.Collections.ObjectModel.Collection(Of String)

#End Region
End Class
