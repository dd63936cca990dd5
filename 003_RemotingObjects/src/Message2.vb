' Message2 holds one phone-message record and tracks changes to it: each tracked setter sets
' IsDirty before storing the new value and then raises its own event, and the first change from
' clean to dirty stores a snapshot that RestoreSnapshot can roll back to. Data enters through
' FillData from a DataRow, with ReplaceDbNull applied to the text columns, or through the
' ISerializable constructor, and it leaves through GetObjectData. CopyFrom reuses that serialize
' and deserialize pair to deep-copy another instance. The FenroDexObject members route to these
' same routines, and PhoneMessageCollection stores PhoneMessage2 items and finds them by a linear
' search on PrimaryKey.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
''' <summary>
''' BinaryFormatter needs this attribute even though the class writes its own fields through
''' ISerializable.
''' </summary>
<Serializable()> _
Public Class Message2
    Implements System.Runtime.Serialization.ISerializable
    Implements FenroDexObject

    ''' <summary>
    ''' Each event fires only after its field has actually changed; assigning the current value
    ''' raises nothing.
    ''' </summary>
    Public Event DescriptionChanged As EventHandler
    Public Event PositionChanged As EventHandler
    Public Event PrimaryKeyChanged As EventHandler
    Public Event NameChanged As EventHandler
    Public Event DateValueChanged As EventHandler
    Public Event NotesChanged As EventHandler
    Public Event IsActiveChanged As EventHandler
    Public Event LevelChanged As EventHandler

    Private _iPrimaryKey As Integer
    Private _iLevel As Integer
    Private _iPosition As Integer
    Private _sReference As String
    Private _sDateValue As String
    Private _sName As String
    Private _sDescription As String
    Private _sNotes As String
    Private _bIsActive As Boolean
    ''' <summary>
    ''' Snapshot of the state before the first change since the object was last clean; Nothing while
    ''' the object is clean.
    ''' </summary>
    Private _PreviousCopy As FenroDexObject
    Private _arrItems As ArrayList
    Private _Children As AttachmentCollection
    ''' <summary>
    ''' Backing field for IsDirty; constructors, CopyFrom and deserialization assign it directly, so
    ''' they take no snapshot.
    ''' </summary>
    Private _bChanged As Boolean

    ''' <summary>
    ''' This setter and the ones for Reference and Attachments neither mark the object dirty nor
    ''' raise an event.
    ''' </summary>
    Public Property Recipients() As ArrayList
        Get
            Return _arrItems
        End Get
        Set(ByVal Value As ArrayList)
            _arrItems = Value
        End Set
    End Property

    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return _iPrimaryKey
        End Get
        Set(ByVal Value As Integer)
            'Sets the changed flag of this object
            'before raising PrimaryKeyChanged
            If _iPrimaryKey <> Value Then
                ' IsDirty is set before the field changes so that CreateCopy captures the old key;
                ' swapping these two lines would store the new value in the snapshot.
                IsDirty = True
                _iPrimaryKey = Value
                RaiseEvent PrimaryKeyChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return _sReference
        End Get
        Set(ByVal Value As String)
            _sReference = Value
        End Set
    End Property

    Public Property Level() As Integer
        Get
            Return _iLevel
        End Get
        Set(ByVal Value As Integer)
            'Sets the changed flag of this object
            'before raising LevelChanged
            If _iLevel <> Value Then
                IsDirty = True
                _iLevel = Value
                RaiseEvent LevelChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Position() As Integer
        Get
            Return _iPosition
        End Get
        Set(ByVal Value As Integer)
            'Sets the changed flag of this object
            'before raising PositionChanged
            If _iPosition <> Value Then
                IsDirty = True
                _iPosition = Value
                RaiseEvent PositionChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property DueDate() As String
        Get
            Return _sDateValue
        End Get
        Set(ByVal Value As String)
            'Sets the changed flag of this object
            'before raising DateValueChanged
            If _sDateValue <> Value Then
                ' Reached only when the values differ; VB string comparison treats Nothing and ""
                ' as equal, so assigning Nothing over "" counts as no change.
                IsDirty = True
                _sDateValue = Value
                RaiseEvent DateValueChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _sName
        End Get
        Set(ByVal Value As String)
            'Sets the changed flag of this object
            'before raising NameChanged
            If _sName <> Value Then
                IsDirty = True
                _sName = Value
                RaiseEvent NameChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _sDescription
        End Get
        Set(ByVal Value As String)
            If _sDescription <> Value Then
                IsDirty = True
                _sDescription = Value
                RaiseEvent DescriptionChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return _sNotes
        End Get
        Set(ByVal Value As String)
            If _sNotes <> Value Then
                IsDirty = True
                _sNotes = Value
                RaiseEvent NotesChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return _bIsActive
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _bIsActive Then
                IsDirty = True
                _bIsActive = Value
                RaiseEvent IsActiveChanged(Me, New EventArgs())
            End If
        End Set
    End Property

    Public Property Attachments() As AttachmentCollection
        Get
            Return _Children
        End Get
        Set(ByVal Value As AttachmentCollection)
            _Children = Value
        End Set
    End Property

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Functions
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Function HasAttachments() As Boolean
        ' True when at least one attachment is held.
        Return (Attachments.Count > 0)
    End Function

    ''' <summary>
    ''' Only a change of state acts: clean to dirty takes a snapshot, dirty to clean discards it,
    ''' and repeating the current value does nothing.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return _bChanged
        End Get
        Set(ByVal Value As Boolean)
            'If setting to modified then create a copy of the current data
            'Else delete the copy of the data
            If Value <> _bChanged Then
                If Value = True Then
                    CreateCopy()
                Else
                    ' After this there is nothing for RestoreSnapshot to restore until the next
                    ' change.
                    _PreviousCopy = Nothing
                End If
                ' The flag is set after CreateCopy, so the snapshot records the clean state
                ' (False).
                _bChanged = Value
            End If
        End Set
    End Property

    Public Function HasDueDate() As Boolean
        ' Example: "" or "soon" gives False, and a parseable date string gives True.
        Return IsDate(DueDate)
    End Function

    Private Sub CreateCopy()
        ' The new instance starts dirty, but CopyFrom then overwrites every copied field, the flag
        ' included.
        _PreviousCopy = New Message2()
        With CType(_PreviousCopy, Message2)
            .CopyFrom(Me)
        End With
    End Sub

    Public Sub RestoreSnapshot()
        ' Does nothing when no snapshot exists.
        If Not _PreviousCopy Is Nothing Then
            ' Fields are assigned directly, so no change events fire, IsDirty becomes the
            ' snapshot's False, and _PreviousCopy stays set.
            CopyFrom(CType(_PreviousCopy, Message2))
        End If
    End Sub

    'Assign the data from the Source object
    'to this object. PreviousCopy
    'will not be assigned.
    Public Sub CopyFrom(ByVal Source As Message2)
        'Transfer Data from Source
        'by serializing Source
        'and deserializing to a new object

        Dim objStream As New MemoryStream()
        ' A BinaryFormatter round trip through GetObjectData and the deserialization constructor
        ' produces a copy that shares no objects with Source; a member of Attachments or
        ' Recipients that cannot be serialized makes this throw.
        Dim objFormatter As New BinaryFormatter()
        Dim objClassObject As Message2

        'Serialize the object to the stream
        objFormatter.Serialize(objStream, Source)

        'set the streem back to the beginning
        objStream.Position = 0

        'deserialize the contenet of the stream
        'to a new object
        objClassObject = CType(objFormatter.Deserialize(objStream), Message2)

        'close the stream
        objStream.Close()

        'Assign the values of this object from
        'the new deserialized object
        _sNotes = objClassObject.Notes
        _sDateValue = objClassObject.DueDate
        _sName = objClassObject.Name
        _iPosition = objClassObject.Position
        _iPrimaryKey = objClassObject.PrimaryKey
        _sDescription = objClassObject.Description
        _iLevel = objClassObject.Level
        _bIsActive = objClassObject.IsActive
        _sReference = objClassObject.Reference
        ' Attachments and Recipients are the newly deserialized instances, so later edits to
        ' Source's lists do not reach this object.
        _Children = objClassObject.Attachments
        _arrItems = objClassObject.Recipients
        ' The dirty flag is copied, but the snapshot is not.
        _bChanged = objClassObject.IsDirty
    End Sub

    Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
        ' A key of 0 or below means the record has not been stored yet; default construction sets
        ' 0.
        Return (PrimaryKey > 0)
    End Function

    Public Overrides Function ToString() As String
        ' Lists and combo boxes that call ToString show the description.
        Return Description
    End Function

    Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData
        ' A text column holding DBNull becomes "".
        _sNotes = ReplaceDbNull(drRecord(TextLookup.d52e02d81cdf024a("", 524234298)), "")
        _sDateValue = ReplaceDbNull(drRecord(TextLookup.d52e02d81cdf024a("", 933431614)), "")
        _sName = ReplaceDbNull(drRecord(TextLookup.d52e02d81cdf024a("", 563823079)), "")
        ' Position, Level and IsActive go through no DBNull check, so these columns must hold
        ' values that convert to Integer or Boolean.
        _iPosition = drRecord(TextLookup.d52e02d81cdf024a("", 1019429288))
        _iPrimaryKey = drRecord("PhoneMessageID")
        _sDescription = ReplaceDbNull(drRecord(TextLookup.d52e02d81cdf024a("", 285672708)), "")
        _iLevel = drRecord(TextLookup.d52e02d81cdf024a("", 518449710))
        _bIsActive = drRecord(TextLookup.d52e02d81cdf024a("", 1865559395))
        _sReference = ReplaceDbNull(drRecord(TextLookup.d52e02d81cdf024a("", 153455469)), "")

        ' Fields are filled directly, so no events fire; clearing IsDirty then drops any snapshot
        ' and marks the loaded data as clean.
        IsDirty = False
    End Sub

#Region "Serialization enabling functions"
    ''' <summary>
    ''' A parameterless instance holds empty strings, zero numbers, False and empty lists.
    ''' </summary>
    Public Sub New()
        _iPrimaryKey = 0
        _iLevel = 0
        _iPosition = 0
        _sReference = String.Empty
        _sDateValue = String.Empty
        _sName = String.Empty
        _sDescription = String.Empty
        _sNotes = String.Empty
        _bIsActive = False
        _arrItems = New ArrayList()
        _Children = New AttachmentCollection()

        _bChanged = False

        ' The instance ends up dirty, so a new unsaved message counts as modified, and its setters
        ' take no snapshot until IsDirty is set False.
        _bChanged = True
    End Sub

    Public Sub New(ByVal drRecord As DataRow)
        _iPrimaryKey = 0
        _iLevel = 0
        _iPosition = 0
        _sReference = String.Empty
        _sDateValue = String.Empty
        _sName = String.Empty
        _sDescription = String.Empty
        _sNotes = String.Empty
        _bIsActive = False
        _arrItems = New ArrayList()
        _Children = New AttachmentCollection()

        ' FillData below clears IsDirty again, so a record loaded this way starts clean.
        _bChanged = False

        FillData(drRecord)
    End Sub

    ''' <summary>
    ''' ISerializable needs this constructor. Each key read here must match the key GetObjectData
    ''' writes; a missing key throws a SerializationException, which the Catch passes on unchanged.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        _iPrimaryKey = 0
        _iLevel = 0
        _iPosition = 0
        _sReference = String.Empty
        _sDateValue = String.Empty
        _sName = String.Empty
        _sDescription = String.Empty
        _sNotes = String.Empty
        _bIsActive = False
        _arrItems = New ArrayList()
        _Children = New AttachmentCollection()

        _bChanged = False

        Try
            _sNotes = info.GetValue(TextLookup.d52e02d81cdf024a("", 1025488121), GetType(System.String))
            _sDateValue = info.GetValue(TextLookup.d52e02d81cdf024a("", 425446215), GetType(System.String))
            _sName = info.GetValue(TextLookup.d52e02d81cdf024a("", 1575673256), GetType(System.String))
            _iPosition = info.GetValue(TextLookup.d52e02d81cdf024a("", 688522561), GetType(System.Int32))
            _iPrimaryKey = info.GetValue("iPrimaryKey", GetType(System.Int32))

            _sDescription = info.GetValue("sDescription", GetType(System.String))
            _iLevel = info.GetValue(TextLookup.d52e02d81cdf024a("", 335041589), GetType(System.Int32))
            _bIsActive = info.GetValue(TextLookup.d52e02d81cdf024a("", 297871494), GetType(System.Boolean))

            ' The snapshot travels with the object, so a deserialized copy can still be rolled
            ' back.
            _PreviousCopy = info.GetValue("PreviousCopy", GetType(FenroDexObject))
            _sReference = info.GetValue(TextLookup.d52e02d81cdf024a("", 2033655822), GetType(System.String))
            _Children = info.GetValue(TextLookup.d52e02d81cdf024a("", 1729034875), GetType(AttachmentCollection))
            _arrItems = info.GetValue(TextLookup.d52e02d81cdf024a("", 1968090294), GetType(System.Collections.ArrayList))

            ' Read into the field rather than through IsDirty, so deserializing takes no snapshot.
            _bChanged = info.GetValue("bChanged", GetType(System.Boolean))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Only the fields backing the tracked properties, Reference, Attachments, Recipients, the
    ''' snapshot and the flag are written. The auto-properties in the Message Properties region are
    ''' not, so CopyFrom and deserialization reset them to their defaults.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) _
        Implements System.Runtime.Serialization.ISerializable.GetObjectData

        info.AddValue(TextLookup.d52e02d81cdf024a("", 2021776876), _sNotes)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 1806534535), _sDateValue)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 1526511719), _sName)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 571548170), _iPosition)
        info.AddValue("iPrimaryKey", _iPrimaryKey)

        info.AddValue("sDescription", _sDescription)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 1163798407), _iLevel)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 103322129), _bIsActive)

        info.AddValue("PreviousCopy", _PreviousCopy)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 2052379297), _sReference)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 326305746), _Children)
        info.AddValue(TextLookup.d52e02d81cdf024a("", 2069166613), Recipients)

        info.AddValue("bChanged", _bChanged)

    End Sub
#End Region
    Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
        ' The returned instance starts dirty, as the parameterless constructor leaves it.
        Return New Message2()
    End Function

    ''' <summary>
    ''' Same path as the DataRow constructor, so the object ends clean and its key comes from the
    ''' PhoneMessageID column.
    ''' </summary>
    Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize
        FillData(DataRow)
    End Sub

    Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
        ' CType throws InvalidCastException when ClassObject is not a Message2.
        CopyFrom(CType(ClassObject, Message2))
    End Sub

    Public Function TableName() As String Implements FenroDexObject.TableName
        ' Name of the table whose rows FillData expects.
        Return "PhoneMessage"
    End Function
#Region " Message Properties "
    ''' <summary>
    ''' Alias of PrimaryKey, so setting it marks the object dirty and raises PrimaryKeyChanged.
    ''' </summary>
    Public Property MessageID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
    ''' <summary>
    ''' Alias of SenderID; like ToEmployeeID it is neither tracked nor serialized.
    ''' </summary>
    Public Property FromEmployeeID() As Integer
        Get
            Return SenderID
        End Get
        Set(ByVal Value As Integer)
            SenderID = Value
        End Set
    End Property
    Public Property ToEmployeeID() As Integer
        Get
            Return RecipientID
        End Get
        Set(ByVal Value As Integer)
            RecipientID = Value
        End Set
    End Property
    Public Function IsRead() As Boolean
        ' DateRead defaults to "", so a message counts as unread until a parseable date is stored.
        Return IsDate(DateRead)
    End Function

    ''' <summary>
    ''' These auto-properties raise no events, leave IsDirty untouched and are not serialized.
    ''' </summary>
    Public Property Subject As String = String.Empty
    Public Property Body As String = String.Empty
    Public Property SenderName As String = String.Empty
    Public Property Timestamp As String = String.Empty
    Public Property DateRead As String = String.Empty
    Public Property SenderID As Integer = 0
    Public Property RecipientID As Integer = 0
    Public Property ReadReceiptRequested As Boolean = False
    Public Property SendEmail As Boolean = False
#End Region

End Class

''' <summary>
''' Holds PhoneMessage2 items in insertion order and locates them by PrimaryKey.
''' </summary>
<Serializable()> _
Public Class PhoneMessageCollection
    Inherits CollectionBase
    Implements IRecordCollection

#Region "Enumerate Collection Values"
    ''' <summary>
    ''' No duplicate check is made; if two items share a key, Item returns the first one.
    ''' </summary>
    Public Sub AddItem(ByVal NewItem As PhoneMessage2)
        MyBase.List.Add(NewItem)
    End Sub

    Default Public Property Item(ByVal PhoneMessageID As Integer) As PhoneMessage2
        'Enumerator for item locating based on PrimaryKey
        Get
            ' Linear scan; returns Nothing when no item has the key.
            For Each objRecord As PhoneMessage2 In MyBase.List
                If objRecord.PrimaryKey = PhoneMessageID Then
                    Return objRecord
                End If
            Next
            'failure
            Return Nothing
        End Get
        Set(ByVal Value As PhoneMessage2)
            ' Copies Value into every item with a matching key; when none matches, nothing is
            ' added.
            Dim objRecord As PhoneMessage2
            'Enumerator for item locating based on PrimaryKey
            For Each objRecord In MyBase.List
                If objRecord.PrimaryKey = PhoneMessageID Then
                    ' The stored object is updated in place, so other references to it see the new
                    ' values.
                    objRecord.CopyFrom(Value)
                End If
            Next
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Reached only through IRecordCollection; CType throws InvalidCastException when NewObject is
    ''' not a PhoneMessage2.
    ''' </summary>
    Private Sub Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        Me.AddItem(CType(NewObject, PhoneMessage2))
    End Sub

    Public Sub Add(ByVal NewItem As PhoneMessage2)
        Me.AddItem(NewItem)
    End Sub

    ''' <summary>
    ''' Returns Nothing when no item has the given key.
    ''' </summary>
    Public Function ByID(ByVal PhoneMessageID As Integer) As PhoneMessage2
        Return Item(PhoneMessageID)
    End Function
End Class
