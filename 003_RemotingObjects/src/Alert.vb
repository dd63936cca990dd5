' Holds one alert record as a serializable object with per-field change events and a dirty flag,
' plus a collection that stores alerts and finds them by key. An Alert is filled in one of three
' ways: from a DataRow through FillData, from a formatter through the serialization constructor,
' or from another Alert through CopyFrom. After that, each property setter marks it dirty and
' raises the matching Changed event, but only when the value really changes. The Alert Properties
' region maps other names onto the same fields. AlertCollection wraps CollectionBase, raises
' OnPulseUpdate on each typed Add, and also accepts FenroDexObject values through
' IRecordCollection.
Option Strict On
Imports System
Imports System.Collections
Imports System.Data
Imports System.Windows.Forms

''' <summary>
''' Because the class implements ISerializable, the formatter uses GetObjectData and the (info,
''' context) constructor instead of copying fields automatically, so a field left out of both is not
''' carried across.
''' </summary>
<Serializable()> _
Public Class Alert
    Implements System.Runtime.Serialization.ISerializable, FenroDexObject

    Private _employeeID As Integer
    Public Event EmployeeIDChanged As EventHandler
    Private _primaryKey As Integer
    Public Event PrimaryKeyChanged As EventHandler
    Private _employeeStatusID As Integer
    Public Event EmployeeStatusIDChanged As EventHandler
    Private _departmentID As Integer
    Public Event DepartmentIDChanged As EventHandler
    Private _description As String
    Public Event DescriptionChanged As EventHandler
    ''' <summary>
    ''' These hold related objects; their property setters keep the matching ID fields in step, but
    ''' setting EmployeeID or EmployeeStatusID alone leaves these objects untouched.
    ''' </summary>
    Private _employee As Employee2
    Private _employeeStatus As EmployeeStatus
    ''' <summary>
    ''' Set True by any setter that changes a value and by the parameterless constructor; only
    ''' FillData and the IsDirty setter clear it, and CopyFrom takes the source's value.
    ''' </summary>
    Private _isDirty As Boolean

    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return Me._primaryKey
        End Get
        Set(ByVal Value As Integer)
            ' Comparing first means assigning the current value neither marks the alert dirty nor
            ' raises the event. Each ID setter runs in this order: compare, store, mark dirty,
            ' raise the event. So handlers already see the new value and IsDirty True.
            If Me._primaryKey = Value Then Exit Property
            Me._primaryKey = Value
            Me.IsDirty = True
            RaiseEvent PrimaryKeyChanged(Me, New EventArgs())
        End Set
    End Property

    Public Property DepartmentID() As Integer
        Get
            Return Me._departmentID
        End Get
        Set(ByVal Value As Integer)
            If Me._departmentID = Value Then Exit Property
            Me._departmentID = Value
            Me.IsDirty = True
            RaiseEvent DepartmentIDChanged(Me, New EventArgs())
        End Set
    End Property

    Public Property EmployeeID() As Integer
        Get
            Return Me._employeeID
        End Get
        Set(ByVal Value As Integer)
            If Me._employeeID = Value Then Exit Property
            Me._employeeID = Value
            Me.IsDirty = True
            RaiseEvent EmployeeIDChanged(Me, New EventArgs())
        End Set
    End Property

    Public Property EmployeeStatusID() As Integer
        Get
            Return Me._employeeStatusID
        End Get
        Set(ByVal Value As Integer)
            If Me._employeeStatusID = Value Then Exit Property
            Me._employeeStatusID = Value
            Me.IsDirty = True
            RaiseEvent EmployeeStatusIDChanged(Me, New EventArgs())
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me._description
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing and String.Empty as equal, so setting Description
            ' to Nothing while it holds an empty string does nothing and fires no event.
            If Value = Me._description Then Exit Property
            Me._description = Value
            Me.IsDirty = True
            RaiseEvent DescriptionChanged(Me, New EventArgs())
        End Set
    End Property

    Public Property Employee() As Employee2
        Get
            Return Me._employee
        End Get
        Set(ByVal Value As Employee2)
            ' Value.PrimaryKey is read without a check, so assigning Nothing throws
            ' NullReferenceException after _employee has already been set to Nothing. Going
            ' through the EmployeeID setter raises EmployeeIDChanged only if the key differs.
            Me._employee = Value
            Me.EmployeeID = Value.PrimaryKey
        End Set
    End Property

    Public Property EmployeeStatus() As EmployeeStatus
        Get
            Return Me._employeeStatus
        End Get
        Set(ByVal Value As EmployeeStatus)
            ' Works like Employee: the object is stored, then EmployeeStatusID follows its key
            ' through the setter, and Nothing throws after the field is replaced.
            Me._employeeStatus = Value
            Me.EmployeeStatusID = Value.PrimaryKey
        End Set
    End Property

    ''' <summary>
    ''' Plain flag with no change check or event; setting it alters no other field.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return Me._isDirty
        End Get
        Set(ByVal Value As Boolean)
            Me._isDirty = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies each backing field straight from source, bypassing the setters, so no Changed events
    ''' fire. Employee and EmployeeStatus are copied as references, so both alerts then share those
    ''' objects. Passing Nothing throws NullReferenceException on the first read.
    ''' </summary>
    Public Sub CopyFrom(ByVal source As Alert)
        Me._employeeID = source.EmployeeID
        Me._primaryKey = source.PrimaryKey
        Me._employeeStatusID = source.EmployeeStatusID
        Me._departmentID = source.DepartmentID
        Me._description = source.Description
        Me._employee = source.Employee
        Me._employeeStatus = source.EmployeeStatus
        Me._isDirty = source.IsDirty
        Me._AlertTime = source.AlertTime
        Me._Days = source.Days
        Me._SortOrder = source.SortOrder
        Me._CreatedByID = source.CreatedByID
        Me._OwnerID = source.OwnerID
    End Sub

    Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
        ' A key of 0, the constructor default, or any negative value counts as not yet stored.
        Return (Me.PrimaryKey > 0)
    End Function

    Public Overrides Function ToString() As String
        ' Description doubles as display text, so list controls that call ToString show it.
        Return Me.Description()
    End Function

    ''' <summary>
    ''' Writes the fields directly, so no Changed events fire, then clears IsDirty because the alert
    ''' now matches the row. The integer columns go through CInt, which throws InvalidCastException
    ''' on DBNull; only the text goes through DataHelper.ReplaceDbNull. The Employee and
    ''' EmployeeStatus objects and the region's auto-properties are not loaded and keep their prior
    ''' values.
    ''' </summary>
    Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData
        Me._employeeID = CInt(drRecord(""))
        Me._primaryKey = CInt(drRecord(""))
        Me._employeeStatusID = CInt(drRecord(""))
        Me._departmentID = CInt(drRecord(""))
        Me._description = CStr(DataHelper.ReplaceDbNull(drRecord(""), Nothing))
        Me.IsDirty = False
    End Sub

    Public Sub New()
        Me._employeeID = 0
        Me._primaryKey = 0
        Me._employeeStatusID = 0
        Me._departmentID = 0
        Me._description = String.Empty
        Me._employee = New Employee2
        Me._employeeStatus = New EmployeeStatus
        Me._isDirty = False
        ' The fields are reset first and IsDirty is then set True through the property, so a
        ' freshly built alert counts as unsaved.
        Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Starts from the same defaults as New() and lets FillData overwrite them, so the result ends
    ''' with IsDirty False.
    ''' </summary>
    Public Sub New(ByVal drRecord As DataRow)
        Me._employeeID = 0
        Me._primaryKey = 0
        Me._employeeStatusID = 0
        Me._departmentID = 0
        Me._description = String.Empty
        Me._employee = New Employee2
        Me._employeeStatus = New EmployeeStatus
        Me._isDirty = False
        FillData(drRecord)
    End Sub

    ''' <summary>
    ''' Called by the formatter during deserialization. Defaults are set first, and the Catch only
    ''' rethrows with Throw, which keeps the original stack trace. So a missing entry or a type
    ''' mismatch aborts deserialization.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Me._employeeID = 0
        Me._primaryKey = 0
        Me._employeeStatusID = 0
        Me._departmentID = 0
        Me._description = String.Empty
        Me._employee = New Employee2
        Me._employeeStatus = New EmployeeStatus
        Me._isDirty = False
        Try
            Me._employeeID = CInt(info.GetValue("", GetType(Integer)))
            Me._primaryKey = CInt(info.GetValue("", GetType(Integer)))
            Me._employeeStatusID = CInt(info.GetValue("", GetType(Integer)))
            Me._departmentID = CInt(info.GetValue("", GetType(Integer)))
            Me._description = CStr(info.GetValue("", GetType(String)))
            Me._employee = DirectCast(info.GetValue("", GetType(Employee2)), Employee2)
            Me._employeeStatus = DirectCast(info.GetValue("", GetType(EmployeeStatus)), EmployeeStatus)
            Me._isDirty = CBool(info.GetValue("", GetType(Boolean)))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the eight backing fields. Employee2 and EmployeeStatus are stored as nested objects,
    ''' so the formatter must be able to serialize them too.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("", Me._employeeID)
        info.AddValue("", Me._primaryKey)
        info.AddValue("", Me._employeeStatusID)
        info.AddValue("", Me._departmentID)
        info.AddValue("", Me._description)
        info.AddValue("", Me._employee)
        info.AddValue("", Me._employeeStatus)
        info.AddValue("", Me._isDirty)
    End Sub

    ''' <summary>
    ''' Same effect as FillData; gives callers that hold only a FenroDexObject a way to load a row.
    ''' </summary>
    Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize
        FillData(DataRow)
    End Sub

    ''' <summary>
    ''' Factory for code that holds only a FenroDexObject; the new Alert starts with IsDirty True.
    ''' </summary>
    Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
        Return New Alert
    End Function

    Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
        ' DirectCast throws InvalidCastException if ClassObject is not an Alert.
        CopyFrom(DirectCast(ClassObject, Alert))
    End Sub

    Public Function TableName() As String Implements FenroDexObject.TableName
        ' Square brackets quote the table name as a SQL identifier.
        Return "[Alerts]"
    End Function
#Region " Alert Properties "
    ''' <summary>
    ''' Each property in this region reads and writes through a main property, so the dirty flag and
    ''' Changed events apply to the aliases too.
    ''' </summary>
    Public Property AlertID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
    Public Property AlertText() As String
        Get
            Return Description
        End Get
        Set(ByVal Value As String)
            Description = Value
        End Set
    End Property
    Public Property RecipientID() As Integer
        Get
            Return EmployeeID
        End Get
        Set(ByVal Value As Integer)
            EmployeeID = Value
        End Set
    End Property
    ''' <summary>
    ''' ApproverID and RecipientID both map to EmployeeID, so setting either one changes the other.
    ''' </summary>
    Public Property ApproverID() As Integer
        Get
            Return EmployeeID
        End Get
        Set(ByVal Value As Integer)
            EmployeeID = Value
        End Set
    End Property
    Public Property Approver() As Employee2
        Get
            Return Employee
        End Get
        Set(ByVal Value As Employee2)
            Employee = Value
        End Set
    End Property
    Public Property StatusID() As Integer
        Get
            Return EmployeeStatusID
        End Get
        Set(ByVal Value As Integer)
            EmployeeStatusID = Value
        End Set
    End Property
    Public Property Status() As EmployeeStatus
        Get
            Return EmployeeStatus
        End Get
        Set(ByVal Value As EmployeeStatus)
            EmployeeStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented with inline defaults; they raise no events and do not set IsDirty. CopyFrom
    ''' copies them; FillData and the serialization members do not touch them.
    ''' </summary>
    Public Property AlertTime As String = String.Empty
    Public Property Days As Integer = 0
    Public Property SortOrder As Integer = 0
    Public Property CreatedByID As Integer = 0
    Public Property OwnerID As Integer = 0
#End Region
End Class

''' <summary>
''' CollectionBase supplies Count, RemoveAt and Clear; the typed members here accept only Alert.
''' </summary>
<Serializable()> _
Public Class AlertCollection
    Inherits System.Collections.CollectionBase
    Implements IRecordCollection

    ''' <summary>
    ''' Raised after each Add; replacing or removing items does not raise it.
    ''' </summary>
    Public Event OnPulseUpdate As EventHandler

    Public Sub Add(ByVal newAlert As Alert)
        Me.List.Add(newAlert)
        RaiseEvent OnPulseUpdate(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Linear search by PrimaryKey that returns the first match or Nothing. For example, with keys
    ''' 4, 7, 7, Item(7) returns the second element.
    ''' </summary>
    Default Public Property Item(ByVal AlertID As Integer) As Alert
        Get
            For Each currentAlert As Alert In Me.List
                Select Case currentAlert.PrimaryKey
                    Case AlertID
                        Return currentAlert
                End Select
            Next
            Return Nothing
        End Get
        Set(ByVal Value As Alert)
            ' Copies Value into every alert whose key matches rather than replacing the stored
            ' reference, so existing references see the change. No alert is added when none
            ' matches.
            For Each currentAlert As Alert In Me.List
                If currentAlert.PrimaryKey = AlertID Then currentAlert.CopyFrom(Value)
            Next
        End Set
    End Property


    Public Property ItemAt(ByVal Index As Integer) As Alert
        Get
            ' Index is zero-based; an index outside 0 to Count-1 throws
            ' ArgumentOutOfRangeException.
            Return CType(Me.List(Index), Alert)
        End Get
        Set(ByVal Value As Alert)
            Me.List(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Private, so it is reachable only through IRecordCollection. The cast throws
    ''' InvalidCastException for other record types. The call resolves to the public Add(Alert),
    ''' which raises OnPulseUpdate.
    ''' </summary>
    Private Sub Add(ByVal newObject As RemotingObjects.FenroDexObject) Implements RemotingObjects.IRecordCollection.Add
        Add(DirectCast(newObject, Alert))
    End Sub
End Class
