' A stand-in for WMI (System.Management), which is part of Windows: Mono's System.Management
' throws NotImplementedException. It answers a query from a plain-text repository, the folder
' named by the environment variable WMI_REPOSITORY, which holds a file per class, such as
' Win32_Service.txt. Each instance there is a block of Name=Value lines; blank lines split the
' blocks. A property that an instance does not list gives Nothing, and with no file for the
' class the query yields no instances.
Namespace System.Management

    Public Class SelectQuery
        Public ReadOnly ClassName As String

        Public Sub New(ByVal className As String)
            Me.ClassName = className
        End Sub
    End Class

    Public Class ManagementObject
        Implements IDisposable

        Friend ReadOnly Properties As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                Properties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly query As SelectQuery

        Public Sub New(ByVal query As SelectQuery)
            Me.query = query
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim instances As New ManagementObjectCollection
            Dim path As String = IO.Path.Combine(Environment.GetEnvironmentVariable("WMI_REPOSITORY"), query.ClassName & ".txt")
            If Not IO.File.Exists(path) Then Return instances
            Dim instance As ManagementObject = Nothing
            For Each line As String In IO.File.ReadAllLines(path)
                If line.Trim() = "" Then
                    instance = Nothing
                Else
                    If instance Is Nothing Then
                        instance = New ManagementObject()
                        instances.Add(instance)
                    End If
                    Dim equals As Integer = line.IndexOf("="c)
                    instance.Properties(line.Substring(0, equals).Trim()) = line.Substring(equals + 1)
                End If
            Next
            Return instances
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
