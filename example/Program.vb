' Prints the machine's services, one a line, sorted by a column in either order:
' Example.exe <column> <asc|desc>
Module Program
    Sub Main(ByVal args As String())
        Dim settings As New MiscSettings()
        settings.Initialize(MiscSettings.Initializers.GetAll)
        Dim view As New ListView()
        ' Assigning ListViewItemSorter sorts the items at once, which needs the control's handle,
        ' and CreateControl makes it here.
        view.CreateControl()
        ' Index i picks the same service from each of the six collections, so a row's columns all
        ' describe one service.
        For i As Integer = 0 To settings.ServiceDisplayName.Count - 1
            view.Items.Add(New ListViewItem(New String() {settings.ServiceDisplayName(i), settings.ServiceStartMode(i),
                settings.ServiceState(i), settings.ServiceStatus(i), settings.ServicePathName(i), settings.ServiceDescription(i)}))
        Next
        view.ListViewItemSorter = New MiscSettings(CInt(args(0)), args(1) = "asc")
        For Each item As ListViewItem In view.Items
            Console.WriteLine(String.Join(" | ", item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)))
        Next
    End Sub
End Module
