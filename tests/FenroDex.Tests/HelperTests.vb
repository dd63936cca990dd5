Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports FenroDex

Public Class HelperTests

    ' "1 October" comes first as text, "15 September" as a date.
    <Fact>
    Public Sub ColumnSorterOrdersByTextAndByDateEitherWay()
        Dim September As String = New Date(2026, 9, 15).ToString("d MMMM yyyy", CultureInfo.CurrentCulture)
        Dim October As String = New Date(2026, 10, 1).ToString("d MMMM yyyy", CultureInfo.CurrentCulture)

        Assert.Equal({October, September}, SortedColumn(ColumnSorter.SortDirection.Text, False, September, October))
        Assert.Equal({September, October}, SortedColumn(ColumnSorter.SortDirection.Alpha, True, September, October))
        Assert.Equal({September, October}, SortedColumn(ColumnSorter.SortDirection.[Date], False, October, September))
        Assert.Equal({October, September}, SortedColumn(ColumnSorter.SortDirection.DateTime, True, September, October))
    End Sub

    Private Function SortedColumn(ByVal Mode As ColumnSorter.SortDirection, ByVal Descending As Boolean, ByVal ParamArray Values() As String) As String()
        Dim Items As New ArrayList
        For Each Value As String In Values
            Items.Add(New ListViewItem(New String() {"x", Value}))
        Next
        Dim Sorter As New ColumnSorter(1)
        Sorter.SortMode = Mode
        Sorter.Descending = Descending
        Items.Sort(Sorter)
        Return (From Item As ListViewItem In Items Select Item.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub ConnectionHandleFindsAServerAnsweringOnLoopback()
        Dim Probe As New UdpClient(0)
        Dim Port As Integer = CType(Probe.Client.LocalEndPoint, IPEndPoint).Port
        Probe.Close()

        AppSettings.StartupEnabled = True
        Dim Server As New ConnectionHandle(Port, Port)
        AppSettings.StartupEnabled = False
        Dim Client As New ConnectionHandle(Port, Port)
        Dim Found As ServerInfo = Nothing
        Dim Answered As New ManualResetEvent(False)
        AddHandler Client.ServerInfoReceived, Sub(Info As ServerInfo)
                                                  Found = Info
                                                  Answered.Set()
                                              End Sub
        Try
            Client.RetrieveServerInfo("127.0.0.1")
            Assert.True(Answered.WaitOne(5000))
            Assert.Equal("127.0.0.1", Found.ServerName)
            Assert.Equal(AppSettings.SessionTimeout, Found.Port)
        Finally
            Client.StopRetrieveServerInfo()
            Server.Close()
        End Try
    End Sub

End Class
