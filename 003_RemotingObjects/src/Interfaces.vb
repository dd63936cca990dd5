' Declares the contracts shared by server and clients of a remoting-based messaging and reporting
' system. These cover an abstract data-access base, the record contract that stored objects
' implement, and remote interfaces for the report service, chat callbacks, file transfer and
' message upload. A client logs on to ReportService and passes its own ChatClient, which gives the
' service an object to call back on. Methods marked OneWay return to the caller at once, without
' waiting for completion or reporting exceptions. Records travel as FenroDexObject implementations
' and typed collections, while file and message data move in chunks addressed by offset.
Option Strict On

Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Runtime.Remoting.Messaging

#Region "Interface Definitions"

''' <summary>
''' A concrete subclass supplies the storage. Save and Delete are typed on FenroDexObject, so they
''' accept any record class implementing that interface, such as Alert.
''' </summary>
Public MustInherit Class BaseDataAccess
    Public MustOverride Function LoadRecords(ByVal Sql As String) As DataSet
    Public MustOverride Function Save(ByVal ClassObject As FenroDexObject) As FenroDexObject
    Public MustOverride Function Delete(ByVal ClassObject As FenroDexObject) As Boolean
    Public MustOverride Sub Compact()
    Public MustOverride Sub ExecuteSQL(ByVal Sql As String)
    Public MustOverride Sub WriteToTimeSheet(ByVal Employee As Employee2)
End Class

''' <summary>
''' Contract that lets generic code load, create and copy records without knowing their type. Alert,
''' for example, maps Initialize to FillData, treats a PrimaryKey above zero as ExistsInDB, and
''' makes Assimilate a cast plus CopyFrom.
''' </summary>
Public Interface FenroDexObject
    Sub Initialize(ByVal DataRow As DataRow)
    Sub FillData(ByVal drRecord As DataRow)
    Function CreateNew() As FenroDexObject
    Function ExistsInDB() As Boolean
    Sub Assimilate(ByVal ClassObject As FenroDexObject)
    Function TableName() As String
    ''' <summary>
    ''' Read-only here, so code holding only the interface cannot change a record's key.
    ''' </summary>
    ReadOnly Property PrimaryKey() As Integer
End Interface

Public Interface FileTransferService
    Event SendAttachmentEvent As SendAttachmentHandler
    ''' <summary>
    ''' Each call carries one chunk of Data placed at OffSet, with FileSize giving the total length
    ''' so the receiver can position chunks and track progress.
    ''' </summary>
    Function SendAttachment(ByVal AttachmentID As Integer, ByVal OffSet As Long, ByVal FileSize As Long, ByVal Data() As Byte) As Boolean
    ''' <summary>
    ''' Cancel is ByRef, so a handler of SendAttachmentEvent can set it to signal the raiser to
    ''' stop.
    ''' </summary>
    Delegate Sub SendAttachmentHandler(ByVal AttachmentID As Integer, ByVal OffSet As Long, ByVal FileSize As Long, ByVal Data() As Byte, ByRef Cancel As Boolean)
End Interface

''' <summary>
''' Callback interface a client passes to ReportService.Logon. OneWay members must be Subs and
''' return to the caller immediately, so a slow or dead client cannot stall it, but failures are not
''' reported back. IsAlive, GetScreenShot and RequestFile are ordinary calls that block until the
''' client answers.
''' </summary>
Public Interface ChatClient

    Function IsAlive() As Boolean
    Function GetScreenShot(ByVal Width As Integer, ByVal Height As Integer) As Byte()
    <OneWay()> Sub UserLoggedOn(ByVal EmployeeID As Integer)
    <OneWay()> Sub UserLoggedOff(ByVal EmployeeID As Integer)
    <OneWay()> Sub EmployeeChanged(ByVal Employee As Employee2)
    <OneWay()> Sub DieBitch()
    <OneWay()> Sub ChatMessage(ByVal EmployeeID As Integer, ByVal FromUser As String, ByVal RespondToList As ArrayList, ByVal Message As String)
    <OneWay()> Sub TypingActivity(ByVal FromEmployeeID As Integer, ByVal IsTyping As Boolean)
    <OneWay()> Sub AlertRaised(ByVal Alert As Alert)
    <OneWay()> Sub MessageArrived(ByVal Message As Message2)
    <OneWay()> Sub PhoneMessageArrived(ByVal PhoneMessage As PhoneMessage2)
    ''' <summary>
    ''' Client is the offering side's own ChatClient, on which the receiver can call RequestFile and
    ''' CancelTransfer with the same Guid.
    ''' </summary>
    <OneWay()> Sub FileOffered(ByVal FromUser As String, ByVal Guid As Guid, ByVal Data As FileMetadata, ByVal Client As ChatClient)
    ''' <summary>
    ''' Two-way call that returns bytes of the transfer named by GUID, starting at OffSet, with
    ''' ChunkSize as the requested length.
    ''' </summary>
    Function RequestFile(ByVal GUID As Guid, ByVal OffSet As Long, ByVal ChunkSize As Integer) As Byte()
    <OneWay()> Sub CancelTransfer(ByVal GUID As Guid)
    <OneWay()> Sub DepartmentChanged(ByVal Department As Department, ByVal Deleted As Boolean)
    <OneWay()> Sub EmployeeStatusChanged(ByVal EmployeeStatus As EmployeeStatus, ByVal Deleted As Boolean)

    ''' <summary>
    ''' Each event below has its own handler delegate declared after the events, mostly matching the
    ''' OneWay calls above.
    ''' </summary>
    Event IncomingPhoneMessage As PhoneMessageHandler
    Event IncomingMessage As IncomingMessageHandler
    Event SelfTerminate As SelfTerminateHandler
    Event TransferCompleted As TransferCompletedHandler
    Event FileOffer As FileOfferHandler
    Event TypingActivityEvent As TypingActivityHandler
    Event IncomingAlert As IncomingAlertHandler
    Event EmployeeStatusChangedEvent As EmployeeStatusChangedHandler
    Event UserLoggedOnEvent As UserLoggedOnHandler
    Event DepartmentChangedEvent As DepartmentChangedHandler
    Event IncomingChat As IncomingChatHandler
    Event UserLoggedOffEvent As UserLoggedOffHandler
    Event EmployeeChangedEvent As EmployeeChangedHandler
    Event DataTransferred As DataTransferredHandler

    Delegate Sub IncomingChatHandler(ByVal EmployeeID As Integer, ByVal UserName As String, ByVal RespondToList As ArrayList, ByVal Message As String)
    Delegate Sub DepartmentChangedHandler(ByVal Department As Department, ByVal Deleted As Boolean)
    Delegate Sub FileOfferHandler(ByVal FromUser As String, ByVal Guid As System.Guid, ByVal Data As FileMetadata, ByVal Client As ChatClient)
    Delegate Sub TypingActivityHandler(ByVal FromEmployeeID As Integer, ByVal IsTyping As Boolean)
    Delegate Sub UserLoggedOnHandler(ByVal EmployeeID As Integer)
    Delegate Sub UserLoggedOffHandler(ByVal EmployeeID As Integer)
    Delegate Sub SelfTerminateHandler()
    Delegate Sub EmployeeStatusChangedHandler(ByVal EmployeeStatus As EmployeeStatus, ByVal Deleted As Boolean)
    ''' <summary>
    ''' Transfer events pass the GUID as a String, while RequestFile and CancelTransfer take a
    ''' System.Guid, so handlers convert between the two.
    ''' </summary>
    Delegate Sub TransferCompletedHandler(ByVal GUID As String)
    Delegate Sub EmployeeChangedHandler(ByVal Employee As Employee2)
    Delegate Sub DataTransferredHandler(ByVal GUID As String, ByVal UserName As String, ByVal FileName As String, ByVal PercentCompleted As String)
    Delegate Sub IncomingMessageHandler(ByVal Message As Message2)
    Delegate Sub PhoneMessageHandler(ByVal PhoneMessage As PhoneMessage2)
    Delegate Sub IncomingAlertHandler(ByVal Alert As Alert)
End Interface

''' <summary>
''' Lets loading code add any FenroDexObject to a typed collection; the implementing collection
''' casts to its own type, as AlertCollection does.
''' </summary>
Public Interface IRecordCollection
    Sub Add(ByVal NewObject As FenroDexObject)
End Interface

''' <summary>
''' Logon receives the caller's ChatClient. The OneWay members here return before the server
''' finishes, so callers cannot learn whether they succeeded.
''' </summary>
Public Interface ReportService
    Function Logon(ByVal UserName As String, ByVal PassWord As String, ByVal Client As ChatClient) As Employee2
    Sub LogOff(ByVal UserName As String, Optional ByVal Silent As Boolean = False)
    Function GetLoggedOnEmployees() As ArrayList
    Function GetAlerts(ByVal TriggeredAlertsOnly As Boolean) As AlertCollection
    Function GetChatEnabledEmployees(ByVal ExcludeMyEmployeeID As Integer) As EmployeeCollection
    Function GetDepartments(Optional ByVal Criteria As String = "") As DepartmentCollection
    Function RefreshEmployee(ByVal EmployeeID As Integer) As Employee2
    Function GetEmployees(Optional ByVal Criteria As String = "") As EmployeeCollection
    ''' <summary>
    ''' Overload of GetEmployees: a call with no argument binds to the Optional Criteria form, not
    ''' to this Boolean one.
    ''' </summary>
    Function GetEmployees(ByVal ExcludeMe As Boolean) As EmployeeCollection
    Function GetTinyEmployees(Optional ByVal Criteria As String = "") As EmployeeCollection
    Function GetEmployeeStatuses(Optional ByVal Criteria As String = "") As EmployeeStatusList
    Function DeleteObject(ByVal ClassObject As FenroDexObject) As Boolean
    Function SaveObject(ByVal ClassObject As FenroDexObject) As FenroDexObject
    <OneWay()> Sub ChangeStatus(ByVal EmployeeStatus As EmployeeStatus, ByVal Comment As String, ByVal DueBack As String)
    Function GetReminders() As ReminderList
    ''' <summary>
    ''' The caller supplies a FileTransferService, an object whose SendAttachment accepts a chunk by
    ''' offset, in addition to receiving the Attachment2 result.
    ''' </summary>
    Function GetFullAttachment(ByVal AttachmentID As Integer, ByVal FileTransfer As FileTransferService) As Attachment2
    Function GetMessageUploader() As MessageUploader
    <OneWay()> Sub TypingActivity(ByVal EmployeeList As ArrayList, ByVal IsTyping As Boolean)
    <OneWay()> Sub SendChatMesage(ByVal ToEmployeeList As ArrayList, ByVal RespondToList As ArrayList, ByVal Message As String)
    <OneWay()> Sub SendFileOffer(ByVal Data As FileMetadata, ByVal EmployeeList As Hashtable)
    Function IsUserAvailable(ByVal EmployeeID As Integer) As String
    Function GetMessages() As MessageCollection
    <OneWay()> Sub SendMessage(ByVal Message As Message2)
    Function MessageRead(ByVal Message As Message2) As Message2
    Function GetPhoneMessages() As PhoneMessageCollection
    Function PhoneMessageRead(ByVal PhoneMessage As PhoneMessage2) As PhoneMessage2
    Function GetMaximumAttachmentSize() As Long
    Function IsChatEnabled() As Boolean
    Function IsTransfersEnabled() As Boolean
    Function GetDefaultEmployeeStatusID() As Integer
    Function IsAutoLogonEnabled() As Boolean
    Function GetReportDataSet(ByVal ReportType As ReportKind, Optional ByVal Criteria As String = "") As DataSet
    ''' <summary>
    ''' Values are explicit and cross the remoting boundary as Integers, so client and server must
    ''' agree on them; keep existing numbers when adding kinds.
    ''' </summary>
    Enum ReportKind As Integer
        TimeSheet = 0
        FilestoreAllocated = 1
        FilestoreUsed = 2
        DepartmentReport = 3
        StatusReport = 4
        EmployeeReport = 5
    End Enum
    Function IsActive() As Boolean
    Function GetClients() As Hashtable
End Interface

Public Interface MessageUploader
    Event UploadMessageEvent As UploadMessageHandler
    Event MessageFinishedEvent As MessageFinishedHandler
    ''' <summary>
    ''' Offsets and lengths are Integer here, unlike the Long offsets used for file transfer.
    ''' </summary>
    Function UploadMessage(ByVal OffSet As Integer, ByVal DataLength As Integer, ByVal MessageData() As Byte) As Integer
    Sub MessageFinished()
    Delegate Sub MessageFinishedHandler()
    ''' <summary>
    ''' MessageID is ByRef, so a handler of UploadMessageEvent can hand a value back to the code
    ''' that raised the event.
    ''' </summary>
    Delegate Sub UploadMessageHandler(ByVal OffSet As Integer, ByVal DataLength As Integer, ByVal MessageData() As Byte, ByRef MessageID As Integer)
End Interface

#End Region
