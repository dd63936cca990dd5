' Holds one reminder record as a change-tracked object, plus a collection of reminders looked up
' by key. Each property setter returns early on an equal value; otherwise it sets IsDirty, stores
' the value and raises its change event. The first switch of IsDirty from False to True snapshots
' the whole object into TempReminder through LoadData and CopyFrom. RestoreBackup copies that
' snapshot back, and setting IsDirty to False discards it. FillData loads a DataRow and ends
' clean, so the next edit takes a fresh snapshot; objects from the parameterless constructor start
' dirty and take no snapshot until IsDirty is cleared.
Option Explicit On 

Imports System
Imports System.Data
''' <summary>
''' Through the FenroDexObject members a Reminder can be created, filled from a DataRow, copied from
''' another object, and asked for its table name and whether it has a stored key.
''' </summary>
<Serializable()> Public Class Reminder


    Implements Runtime.Serialization.ISerializable, FenroDexObject

#Region " Reminder Class Properties "

    Private _PrimaryKey As Integer
    Private _Sequence As Integer
    Private _Name As String
    Private _StartDate As String
    Private _Description As String
    Private _IsActive As Boolean
    Private _Code As String
    Private _Note As String
    Private _IsEnabled As Boolean

    ''' <summary>
    ''' The IsDirty setter owns this flag; only the constructors and CopyFrom assign it directly, so
    ''' they neither take nor drop a snapshot.
    ''' </summary>
    Private _IsDirty As Boolean

#End Region

#Region " Public Events for the Reminder Class "

    Public Event SequenceChanged As EventHandler
    Public Event DescriptionChanged As EventHandler
    Public Event NameChanged As EventHandler
    Public Event StartDateChanged As EventHandler
    Public Event NoteChanged As EventHandler
    Public Event PrimaryKeyChanged As EventHandler
    Public Event ActiveChanged As EventHandler
    Public Event CodeChanged As EventHandler
    Public Event ShowPopupChanged As EventHandler

#End Region


#Region " Public properties for the Reminder Class "

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' An equal value returns here, so there is no dirty flag, no snapshot and no event;
            ' every setter below follows the same pattern.
            If _Name = Value Then
                Return
            End If
            ' IsDirty is set before the field so that, on the first edit of a clean object,
            ' LoadData captures the old value in the backup.
            IsDirty = True
            _Name = Value
            RaiseEvent NameChanged(Me, New EventArgs)
        End Set
    End Property
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            If _Sequence = Value Then
                Return
            End If
            IsDirty = True
            _Sequence = Value
            RaiseEvent SequenceChanged(Me, New EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' The value is kept as a string in _StartDate; ElapsedText later parses it with CDate.
    ''' </summary>
    Public Property ReminderDate() As String
        Get
            Return _StartDate
        End Get
        Set(ByVal Value As String)
            If _StartDate = Value Then
                Return
            End If
            IsDirty = True
            _StartDate = Value
            RaiseEvent StartDateChanged(Me, New EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Changing the key also marks the object dirty; ExistsInDB treats any key above zero as
    ''' stored.
    ''' </summary>
    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return _PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            If _PrimaryKey = Value Then
                Return
            End If
            IsDirty = True
            _PrimaryKey = Value
            RaiseEvent PrimaryKeyChanged(Me, New EventArgs)
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            If _Description = Value Then
                Return
            End If
            IsDirty = True
            _Description = Value
            RaiseEvent DescriptionChanged(Me, New EventArgs)
        End Set
    End Property
    Public Property IsActive() As Boolean
        Get
            Return _IsActive
        End Get
        Set(ByVal Value As Boolean)
            If Value = _IsActive Then
                Return
            End If
            IsDirty = True
            _IsActive = Value
            RaiseEvent ActiveChanged(Me, New EventArgs)
        End Set
    End Property
    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
            If _Code = Value Then
                Return
            End If
            IsDirty = True
            _Code = Value
            RaiseEvent CodeChanged(Me, New EventArgs)
        End Set
    End Property
    Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(ByVal Value As String)
            If _Note = Value Then
                Return
            End If
            IsDirty = True
            _Note = Value
            RaiseEvent NoteChanged(Me, New EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' ShowPopup reads and writes _IsEnabled and raises ShowPopupChanged.
    ''' </summary>
    Public Property ShowPopup() As Boolean
        Get
            Return _IsEnabled
        End Get
        Set(ByVal Value As Boolean)
            If Value = _IsEnabled Then
                Return
            End If
            IsDirty = True
            _IsEnabled = Value
            RaiseEvent ShowPopupChanged(Me, New EventArgs)
        End Set
    End Property
    Public Property IsDirty() As Boolean
        Get
            Return _IsDirty
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real transition acts. False to True calls LoadData while _IsDirty is still
            ' False, so the backup records a clean state. True to False discards the backup.
            ' Setting the same value again keeps the existing backup.
            If Value <> _IsDirty Then
                If Value Then
                    LoadData()
                Else
                    TempReminder = Nothing
                End If
                _IsDirty = Value
            End If
        End Set
    End Property

#End Region

#Region " Other Properties for class Reminder "


    Public Function ElapsedText() As String
        ' outString starts as Nothing, so the function returns Nothing when no component is
        ' positive, as with zero elapsed time or a start date in the future, which gives negative
        ' parts.
        Dim outString As String

        ' CDate throws on a string it cannot parse, including the empty default. CInt throws
        ' OverflowException once the seconds exceed the Integer range, roughly 68 years.
        Dim td As New TimeSpan(0, 0, CInt(DateDiff(DateInterval.Second, CDate(_StartDate), Now)))

        ' For 90061 seconds the TimeSpan is 1 day, 1 hour, 1 minute and 1 second, giving "1dd 1hh
        ' 1mm 1ss". For 3600 seconds only Hours is positive, giving "1hh " with a trailing space.
        If td.Days > 0 Then
            outString = outString & td.Days.ToString & "dd "
        End If

        If td.Hours > 0 Then
            outString = outString & td.Hours.ToString & "hh "
        End If
        If td.Minutes > 0 Then
            outString = outString & td.Minutes.ToString & "mm "
        End If
        If td.Seconds > 0 Then
            outString = outString & td.Seconds.ToString & "ss"
        End If

        Return outString

    End Function

#End Region

#Region " Public Subs for the Reminder Class "


    ''' <summary>
    ''' The backup is Nothing while the object is clean. It is typed as the interface but holds a
    ''' Reminder whenever it is set, because LoadData is the only place that assigns it a value.
    ''' </summary>
    Dim TempReminder As FenroDexObject

    Private Sub LoadData()

        ' CopyFrom writes fields directly, so building the snapshot raises no events and does not
        ' re-enter the IsDirty setter.
        TempReminder = New Reminder
        CType(TempReminder, Reminder).CopyFrom(Me)

    End Sub


    Public Sub RestoreBackup()
        If Not TempReminder Is Nothing Then
            ' Fields are restored directly with no change events. _IsDirty takes the snapshot's
            ' value, which is False, and TempReminder itself is left in place.
            CopyFrom(CType(TempReminder, Reminder))
        End If
    End Sub

    ''' <summary>
    ''' Both the backing fields and the auto-property fields are assigned directly, so no setter
    ''' runs, no event fires and the snapshot logic is bypassed.
    ''' </summary>
    Public Sub CopyFrom(ByVal NewReminder As Reminder)
        _Name = NewReminder.Name
        _Sequence = NewReminder.Sequence
        _StartDate = NewReminder.ReminderDate
        _PrimaryKey = NewReminder.PrimaryKey
        _Description = NewReminder.Description
        _IsActive = NewReminder.IsActive
        _Code = NewReminder.Code
        _Note = NewReminder.Note
        _IsEnabled = NewReminder.ShowPopup

        _IsDirty = NewReminder.IsDirty
        _Subject = NewReminder.Subject
        _Body = NewReminder.Body
        _Command = NewReminder.Command
        _Arguments = NewReminder.Arguments
        _Category = NewReminder.Category
        _Recurrence = NewReminder.Recurrence
        _AssignedTo = NewReminder.AssignedTo
        _IsImportant = NewReminder.IsImportant
        _IsRead = NewReminder.IsRead
        _Remind = NewReminder.Remind
        _Completed = NewReminder.Completed
        _Notified = NewReminder.Notified
        _SentBy = NewReminder.SentBy

    End Sub

    Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
        ' A key of zero (the constructor default) or any negative key counts as not yet stored.
        Return (PrimaryKey > 0)
    End Function

    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Fields are assigned directly, so no change events fire. CStr, CInt and CBool throw if their
    ''' column holds DBNull, while Description, Code and Note pass through DataHelper.ReplaceDbNull
    ''' first. Auto-properties such as Subject keep their current values.
    ''' </summary>
    Public Sub FillData(ByVal drRecord As System.Data.DataRow) Implements FenroDexObject.FillData
        _Name = CStr(drRecord(""))
        _Sequence = CInt(drRecord(""))
        _StartDate = CStr(drRecord(""))
        _PrimaryKey = CInt(drRecord(""))
        _Description = CStr(DataHelper.ReplaceDbNull(drRecord(""), Nothing))
        _IsActive = CBool(drRecord(""))
        _Code = CStr(DataHelper.ReplaceDbNull(drRecord(""), Nothing))
        _Note = CStr(DataHelper.ReplaceDbNull(drRecord(""), Nothing))
        _IsEnabled = CBool(drRecord(""))
        ' Ending clean discards any backup, so the next property edit takes a fresh snapshot.
        IsDirty = False
    End Sub


#End Region

#Region " Constructors for the Class object Reminder "

    ''' <summary>
    ''' The object starts dirty, so edits made before IsDirty is set to False take no snapshot, and
    ''' RestoreBackup then does nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        _PrimaryKey = 0
        _Sequence = 0
        _Name = String.Empty
        _StartDate = String.Empty
        _Description = String.Empty
        _IsActive = True
        _Code = String.Empty
        _Note = String.Empty
        _IsEnabled = True

        _IsDirty = True
    End Sub


    ''' <summary>
    ''' _IsDirty is set to False before FillData, so the IsDirty = False at the end of FillData
    ''' changes nothing and no backup exists afterward.
    ''' </summary>
    Public Sub New(ByVal drRecord As System.Data.DataRow)
        MyBase.New()

        _PrimaryKey = 0
        _Sequence = 0
        _Name = String.Empty
        _StartDate = String.Empty
        _Description = String.Empty
        _IsActive = True
        _Code = String.Empty
        _Note = String.Empty
        _IsEnabled = True

        _IsDirty = False

        FillData(drRecord)

    End Sub

#End Region

#Region " Serialization for the Reminder object "

    ''' <summary>
    ''' Each backing field, the dirty flag and the backup are written under their keys. A backup
    ''' that is present is itself a Reminder, so it is serialized through this same method.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("_OnEvent", _Name)
        info.AddValue("_AlterSource", _Sequence)
        info.AddValue("_EventExact", _StartDate)
        info.AddValue("_ReminderID", _PrimaryKey)
        info.AddValue("", _Description)
        info.AddValue("_bDialogue", _IsActive)
        info.AddValue("", _Code)
        info.AddValue("", _Note)
        info.AddValue("_bLogFile", _IsEnabled)
        info.AddValue("_ExecuteBlock", TempReminder)

        info.AddValue("_bNew", _IsDirty)

    End Sub


#End Region

#Region " Implementations of the FenroDexObject Interface "

    ''' <summary>
    ''' The new object has key 0 and starts dirty, so ExistsInDB returns False for it.
    ''' </summary>
    Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
        Return New Reminder
    End Function

    Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize
        FillData(DataRow)
    End Sub

    ''' <summary>
    ''' The interface argument is converted implicitly to Reminder, so any other FenroDexObject type
    ''' throws InvalidCastException.
    ''' </summary>
    Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
        CopyFrom(ClassObject)
    End Sub

    Public Function TableName() As String Implements FenroDexObject.TableName
        Return "ObjectTable"
    End Function

#End Region

#Region " Reminder Properties "
    ''' <summary>
    ''' This alias goes through the PrimaryKey setter, so it also marks the object dirty and raises
    ''' PrimaryKeyChanged.
    ''' </summary>
    Public Property ReminderID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
    ''' <summary>
    ''' This alias goes through the ReminderDate setter, so it marks the object dirty and raises
    ''' StartDateChanged.
    ''' </summary>
    Public Property ReminderTime() As String
        Get
            Return ReminderDate
        End Get
        Set(ByVal Value As String)
            ReminderDate = Value
        End Set
    End Property

    ''' <summary>
    ''' These auto-properties mark nothing dirty and raise no events; CopyFrom copies them, but
    ''' FillData does not set them.
    ''' </summary>
    Public Property Subject As String = String.Empty
    Public Property Body As String = String.Empty
    Public Property Command As String = String.Empty
    Public Property Arguments As String = String.Empty
    Public Property Category As String = String.Empty
    Public Property Recurrence As String = String.Empty
    Public Property AssignedTo As Integer = 0
    Public Property IsImportant As Boolean = False
    Public Property IsRead As Boolean = False
    Public Property Remind As Boolean = False
    Public Property Completed As Boolean = False
    Public Property Notified As Boolean = False
    Public Property SentBy As Employee2 = New Employee2
#End Region

End Class


''' <summary>
''' Remove matches items by reference, since Reminder does not override Equals, while the default
''' property matches by PrimaryKey; Add performs no key check, so several items may share a key.
''' </summary>
<Serializable()> Public Class ReminderList
    Inherits CollectionBase
    Implements IRecordCollection

    ''' <summary>
    ''' Initalizes a new empty instance of the <see cref="ReminderList"></see> class.
    ''' </summary>
    Public Sub New()
        ' empty
    End Sub

    ''' <summary>
    ''' Adds the specified <see cref="Reminder"/> to the collection.
    ''' </summary>
    ''' <param name="Value">The <see cref="Reminder"/> to add.</param>
    Public Sub AddReminder(ByVal Value As Reminder)
        List.Add(Value)
    End Sub


    ''' <summary>
    ''' Romoves the specified <see cref="Reminder"/> from the collection.
    ''' </summary>
    ''' <param name="Value">The <see cref="Reminder"/> to remove.</param>
    Public Sub RemoveReminder(ByVal Value As Reminder)
        Try
            ' CollectionBase throws ArgumentException when the item is absent; the empty catch
            ' turns removing a missing Reminder into a silent no-op.
            List.Remove(Value)

        Catch e As Exception


        End Try
    End Sub

    Default Public Property FindReminder(ByVal ReminderID As Integer) As Reminder
        Get
            ' The getter scans in insertion order and returns the first Reminder with the key, or
            ' Nothing. For example, key 5 on a list holding keys 3 and 7 returns Nothing.
            Dim alrmClass As Reminder
            Dim alrm As Reminder
            For Each alrm In List
                If alrm.PrimaryKey = ReminderID Then
                    alrmClass = alrm
                    Exit For
                End If
            Next
            Return alrmClass
        End Get
        Set(ByVal Value As Reminder)
            ' The setter copies Value into every Reminder with the key, not only the first, and
            ' adds nothing when no key matches; a Nothing Value throws NullReferenceException once
            ' a match is found.
            Dim Alrm As Reminder
            For Each Alrm In List
                If Alrm.PrimaryKey = ReminderID Then
                    Alrm.CopyFrom(Value)
                End If
            Next
        End Set

    End Property

    Public Sub Add(ByVal Value As Reminder)
        AddReminder(Value)
    End Sub

    Public Sub Remove(ByVal Value As Reminder)
        RemoveReminder(Value)
    End Sub

    Private Sub IRecordCollection_Add(ByVal NewObject As FenroDexObject) Implements IRecordCollection.Add
        ' NewObject is converted implicitly to Reminder, so passing a different FenroDexObject
        ' type throws InvalidCastException.
        AddReminder(NewObject)
    End Sub
End Class
