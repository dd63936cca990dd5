' Receives one serialized Message2 in chunks through a RemotingObjects.MessageUploader channel and
' saves it. Each UploadMessageEvent writes its bytes at the given position in a temp file. Once
' the file reaches the total size, the message is deserialized through a restricted binder and
' saved with AppState.EmployeeService, and its new ID is handed back through the ByRef argument. A
' background thread busy-waits until MessageFinishedEvent sets the finished flag or the
' elapsed-time check against the last chunk fails.
Imports System.IO
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports RemotingObjects

Public Class MessageUploader

    Private _thread As Thread
    Private _data As Byte()
    Private _finished As Boolean = False
    Private _lastActivity As DateTime
    Private _tempFile As String
    ''' <summary>
    ''' WithEvents ties the Handles clauses below to whatever object this field holds, so assigning
    ''' Channel moves both handlers to the new object.
    ''' </summary>
    Private WithEvents myChannel As RemotingObjects.MessageUploader

    Public Sub New()

        _lastActivity = Now
        ' GetTempFileName creates an empty file, which the first chunk then opens with
        ' OpenOrCreate.
        _tempFile = IO.Path.GetTempFileName()
        myChannel = New UploadMessageService()

        _thread = New Thread(AddressOf ListenMessages)
        With _thread
            .IsBackground = True
            .Priority = ThreadPriority.Lowest
            .Name = "ListenMessageThread"
        End With
        Console.WriteLine("ListenMessageThread Started at:" + Now.ToString())
        _thread.Start()
    End Sub
    Public Property Channel() As RemotingObjects.MessageUploader
        Get
            Return myChannel
        End Get

        Set(ByVal Value As RemotingObjects.MessageUploader)
            myChannel = Value
        End Set
    End Property

    Private Sub ListenMessages()
        While Not _finished And Now.Subtract(_lastActivity).Seconds <= 15
        End While
        Console.WriteLine("MessageFinished - ListenMessageThread Finished at:" + Now.ToString())
    End Sub

    Private Sub OnUploadMessage(ByVal Position As Integer, ByVal TotalSize As Integer, ByVal MessageBytes As Byte(), ByRef MessageID As Integer) Handles myChannel.UploadMessageEvent
        Dim oStream As FileStream
        Dim oFormatter As BinaryFormatter
        Dim oTempMessage As Message2
        Dim savedObject As Object
        ' OpenOrCreate keeps the chunks written by earlier calls.
        oStream = New FileStream(_tempFile, FileMode.OpenOrCreate, FileAccess.ReadWrite)
        _lastActivity = Now()


        Try
            ' Writing at the stated position lets chunks arrive in any order. The length is the
            ' furthest end written, so chunks at 0–6 and 6–10 of a 10-byte total make the length
            ' reach 10.
            oStream.Seek(Position, SeekOrigin.Begin)
            oStream.Write(MessageBytes, 0, MessageBytes.Length)

            If oStream.Length >= TotalSize Then

                oFormatter = New BinaryFormatter()
                ' Low filter level plus the binder below limits which types Deserialize may build.
                oFormatter.FilterLevel = TypeFilterLevel.Low
                oFormatter.Binder = New MessageBinder()
                oStream.Position = 0
                oTempMessage = CType(oFormatter.Deserialize(oStream), Message2)
                oStream.Close()
                IO.File.Delete(_tempFile)
                savedObject = AppState.EmployeeService.SaveObject(oTempMessage)
                oTempMessage = DirectCast(savedObject, Message2)
                MessageID = oTempMessage.MessageID
                ' Aborting the listen thread ends the wait once the message is saved.
                _thread.Abort()
            Else
                oStream.Close()
            End If
        Catch
            oStream.Close()
            IO.File.Delete(_tempFile)
            Throw
        End Try

    End Sub

    ' The uploaded bytes may only build a message: the record types of RemotingObjects and the lists they keep.
    Private Class MessageBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Resolves any type from Message2's assembly when the full assembly name matches exactly,
        ''' and ArrayList by its type name alone. Anything else throws, which stops Deserialize and
        ''' reaches the catch above.
        ''' </summary>
        Public Overrides Function BindToType(ByVal AssemblyName As String, ByVal TypeName As String) As Type
            If AssemblyName = GetType(Message2).Assembly.FullName Then Return GetType(Message2).Assembly.GetType(TypeName, True)
            If TypeName = GetType(ArrayList).FullName Then Return GetType(ArrayList)
            Throw New System.Runtime.Serialization.SerializationException(TypeName & " is not part of a message")
        End Function
    End Class
    Private Sub OnMessageFinished() Handles myChannel.MessageFinishedEvent
        ' Lets the ListenMessages loop end.
        _finished = True
        Console.WriteLine("MessageFinished - ListenMessageThread Finished at:" + Now.ToString())
    End Sub
End Class
