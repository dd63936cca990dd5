Imports System.IO
Imports RemotingObjects

' The client's callback object: the server calls it back over remoting and it raises the
' matching ChatClient event for MainForm, ChatForm and the transfer windows.
Public Class ClientCallback
    Inherits MarshalByRefObject
    Implements ChatClient

    Private _offeredFiles As New Hashtable

    Public Event IncomingPhoneMessage As ChatClient.PhoneMessageHandler Implements ChatClient.IncomingPhoneMessage
    Public Event IncomingMessage As ChatClient.IncomingMessageHandler Implements ChatClient.IncomingMessage
    Public Event SelfTerminate As ChatClient.SelfTerminateHandler Implements ChatClient.SelfTerminate
    Public Event TransferCompleted As ChatClient.TransferCompletedHandler Implements ChatClient.TransferCompleted
    Public Event FileOffer As ChatClient.FileOfferHandler Implements ChatClient.FileOffer
    Public Event TypingActivityEvent As ChatClient.TypingActivityHandler Implements ChatClient.TypingActivityEvent
    Public Event IncomingAlert As ChatClient.IncomingAlertHandler Implements ChatClient.IncomingAlert
    Public Event EmployeeStatusChangedEvent As ChatClient.EmployeeStatusChangedHandler Implements ChatClient.EmployeeStatusChangedEvent
    Public Event UserLoggedOnEvent As ChatClient.UserLoggedOnHandler Implements ChatClient.UserLoggedOnEvent
    Public Event DepartmentChangedEvent As ChatClient.DepartmentChangedHandler Implements ChatClient.DepartmentChangedEvent
    Public Event IncomingChat As ChatClient.IncomingChatHandler Implements ChatClient.IncomingChat
    Public Event UserLoggedOffEvent As ChatClient.UserLoggedOffHandler Implements ChatClient.UserLoggedOffEvent
    Public Event EmployeeChangedEvent As ChatClient.EmployeeChangedHandler Implements ChatClient.EmployeeChangedEvent
    Public Event DataTransferred As ChatClient.DataTransferredHandler Implements ChatClient.DataTransferred

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    ' A file offered to colleagues, served to them through RequestFile under its GUID.
    Public Sub OfferFile(ByVal GUID As Guid, ByVal FileName As String, ByVal UserName As String)
        SyncLock _offeredFiles
            _offeredFiles(GUID) = New String() {FileName, UserName}
        End SyncLock
    End Sub

    Public Function IsAlive() As Boolean Implements ChatClient.IsAlive
        Return True
    End Function

    Public Function GetScreenShot(ByVal Width As Integer, ByVal Height As Integer) As Byte() Implements ChatClient.GetScreenShot
        Dim Bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Using Screenshot As New Bitmap(Bounds.Width, Bounds.Height), Scaled As New Bitmap(Width, Height), Stream As New MemoryStream
            Using g As Graphics = Graphics.FromImage(Screenshot)
                g.CopyFromScreen(Bounds.Location, Point.Empty, Bounds.Size)
            End Using
            Using g As Graphics = Graphics.FromImage(Scaled)
                g.DrawImage(Screenshot, 0, 0, Width, Height)
            End Using
            Scaled.Save(Stream, Imaging.ImageFormat.Png)
            Return Stream.ToArray()
        End Using
    End Function

    Public Sub UserLoggedOn(ByVal EmployeeID As Integer) Implements ChatClient.UserLoggedOn
        RaiseEvent UserLoggedOnEvent(EmployeeID)
    End Sub

    Public Sub UserLoggedOff(ByVal EmployeeID As Integer) Implements ChatClient.UserLoggedOff
        RaiseEvent UserLoggedOffEvent(EmployeeID)
    End Sub

    Public Sub EmployeeChanged(ByVal Employee As Employee2) Implements ChatClient.EmployeeChanged
        RaiseEvent EmployeeChangedEvent(Employee)
    End Sub

    Public Sub DieBitch() Implements ChatClient.DieBitch
        RaiseEvent SelfTerminate()
    End Sub

    Public Sub ChatMessage(ByVal EmployeeID As Integer, ByVal FromUser As String, ByVal RespondToList As ArrayList, ByVal Message As String) Implements ChatClient.ChatMessage
        RaiseEvent IncomingChat(EmployeeID, FromUser, RespondToList, Message)
    End Sub

    Public Sub TypingActivity(ByVal FromEmployeeID As Integer, ByVal IsTyping As Boolean) Implements ChatClient.TypingActivity
        RaiseEvent TypingActivityEvent(FromEmployeeID, IsTyping)
    End Sub

    Public Sub AlertRaised(ByVal Alert As Alert) Implements ChatClient.AlertRaised
        RaiseEvent IncomingAlert(Alert)
    End Sub

    Public Sub MessageArrived(ByVal Message As Message2) Implements ChatClient.MessageArrived
        RaiseEvent IncomingMessage(Message)
    End Sub

    Public Sub PhoneMessageArrived(ByVal PhoneMessage As PhoneMessage2) Implements ChatClient.PhoneMessageArrived
        RaiseEvent IncomingPhoneMessage(PhoneMessage)
    End Sub

    Public Sub FileOffered(ByVal FromUser As String, ByVal Guid As Guid, ByVal Data As FileMetadata, ByVal Client As ChatClient) Implements ChatClient.FileOffered
        RaiseEvent FileOffer(FromUser, Guid, Data, Client)
    End Sub

    Public Function RequestFile(ByVal GUID As Guid, ByVal OffSet As Long, ByVal ChunkSize As Integer) As Byte() Implements ChatClient.RequestFile
        Dim Offer() As String = _offeredFiles(GUID)
        If Offer Is Nothing Then Throw New ApplicationException("The file is no longer offered.")
        Using Stream As New FileStream(Offer(0), FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim Data(ChunkSize - 1) As Byte
            Stream.Seek(OffSet, SeekOrigin.Begin)
            ReDim Preserve Data(Stream.Read(Data, 0, ChunkSize) - 1)
            RaiseEvent DataTransferred(GUID.ToString(), Offer(1), Path.GetFileName(Offer(0)), CStr(CInt((OffSet + Data.Length) * 100 / Math.Max(Stream.Length, 1))))
            If OffSet + Data.Length >= Stream.Length Then RaiseEvent TransferCompleted(GUID.ToString())
            Return Data
        End Using
    End Function

    Public Sub CancelTransfer(ByVal GUID As Guid) Implements ChatClient.CancelTransfer
        SyncLock _offeredFiles
            _offeredFiles.Remove(GUID)
        End SyncLock
        RaiseEvent TransferCompleted(GUID.ToString())
    End Sub

    Public Sub DepartmentChanged(ByVal Department As Department, ByVal Deleted As Boolean) Implements ChatClient.DepartmentChanged
        RaiseEvent DepartmentChangedEvent(Department, Deleted)
    End Sub

    Public Sub EmployeeStatusChanged(ByVal EmployeeStatus As EmployeeStatus, ByVal Deleted As Boolean) Implements ChatClient.EmployeeStatusChanged
        RaiseEvent EmployeeStatusChangedEvent(EmployeeStatus, Deleted)
    End Sub
End Class
