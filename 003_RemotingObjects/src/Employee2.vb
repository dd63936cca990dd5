' Holds one employee record as a serializable object that can be filled from a DataRow, copied
' from another instance, or rebuilt from a serialization stream. FillData, CopyFrom and both
' field-writing constructors assign the private fields directly, so none of them raise change
' events. Only the property setters raise the per-property events and set IsModified, and most do
' so only when the value actually changes. IsModified is the shared dirty flag: a
' default-constructed object starts dirty, a row-loaded one starts clean, and copied or
' deserialized objects take the source's flag. Several properties in the Employee Properties
' region are aliases over others, so a change through an alias runs the same setter, event and
' flag.
Imports System.Drawing
Imports System.Data
Imports System.Runtime.Serialization
Imports System.IO

''' <summary>
''' Because the class implements ISerializable, the formatter calls GetObjectData and the (info,
''' context) constructor instead of copying fields itself. Those two members must agree on every key
''' and type.
''' </summary>
<Serializable()> Public Class Employee2

  Implements ISerializable
  Implements FenroDexObject

  ''' <summary>
  ''' Each event is raised only from its property's setter, and only when the new value differs from
  ''' the stored one; loading, copying and deserializing stay silent. Some names differ from their
  ''' property: ParentIdChanged comes from DepartmentID, ChildIdChanged from StatusID and
  ''' CodeChanged from UserName.
  ''' </summary>
  Public Event IsActiveChanged As EventHandler
  Public Event CategoryChanged As EventHandler
  Public Event EMailAddressChanged As EventHandler
  Public Event OwnerChanged As EventHandler
  Public Event IsAdministratorChanged As EventHandler
  Public Event IsVisibleChanged As EventHandler
  Public Event ReferenceChanged As EventHandler
  Public Event PictureChanged As EventHandler
  Public Event IsDefaultChanged As EventHandler
  Public Event RemarksChanged As EventHandler
  Public Event IsEnabledChanged As EventHandler
  Public Event ParentIdChanged As EventHandler
  Public Event NotesChanged As EventHandler
  Public Event PrimaryKeyChanged As EventHandler
  Public Event CodeChanged As EventHandler
  Public Event ChildIdChanged As EventHandler
  Public Event TitleChanged As EventHandler

    ''' <summary>
    ''' Field names do not match the properties they back, e.g. _ParentId backs DepartmentID, _Code
    ''' backs UserName, _Alias backs EMailAddress and _IsDeleted backs IsAdministrator. Follow the
    ''' property when tracing a value, not the field name.
    ''' </summary>
    Private _ParentId As Integer
    Private _PrimaryKey As Integer
    Private _ChildId As Integer
    Private _Code As String
    Private _Title As String
    Private _Notes As String
    Private _Remarks As String
    ''' <summary>
    ''' Encoded image bytes. The constructors start this as a one-element zero array, and FillData
    ''' may set it to an empty array. The Picture getter turns any bytes that fail to decode into
    ''' Nothing.
    ''' </summary>
    Private _Picture() As Byte
    Private _Reference As String
    Private _Owner As String
    Private _Alias As String
    Private _Category As String

    Private _IsActive As Boolean
  Private _IsDeleted As Boolean
  Private _IsVisible As Boolean
  Private _IsDefault As Boolean
  Private _IsEnabled As Boolean
  Private _IsLocked As Boolean

  ''' <summary>
  ''' Related objects whose keys are mirrored into _ParentId and _ChildId only when assigned through
  ''' Department or Status; FillData sets the ids but leaves these objects as they were.
  ''' </summary>
  Private _Parent As Department
  Private _Child As EmployeeStatus
  ''' <summary>
  ''' Dirty flag set by the setters, cleared at the end of FillData, and copied by CopyFrom and
  ''' serialization.
  ''' </summary>
  Private _IsModified As Boolean

  ''' <summary>
  ''' A record counts as stored once its key is positive. A new object has key 0, so this returns
  ''' False until PrimaryKey or EmployeeID is assigned.
  ''' </summary>
  Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
    Return PrimaryKey > 0
  End Function

  Public Property IsModified() As Boolean
    Get
      Return _IsModified
    End Get
    Set(ByVal Value As Boolean)
      _IsModified = Value
    End Set
  End Property
  ''' <summary>
  ''' Refills this existing instance from a row. Fields FillData never reads (IsLocked, IsLoggedIn,
  ''' IsOnline, Department, Status) keep whatever values they already had.
  ''' </summary>
  Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize

    FillData(DataRow)
  End Sub
  ''' <summary>
  ''' Returns a default instance, which has key 0 and starts with IsModified True.
  ''' </summary>
  Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
    Return New Employee2
  End Function
  ''' <summary>
  ''' The argument must be an Employee2, otherwise CType throws InvalidCastException.
  ''' </summary>
  Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
    CopyFrom(CType(ClassObject, Employee2))
  End Sub

  ''' <summary>
  ''' Copies every field from record by assigning backing fields directly, so no change events fire
  ''' apart from those Department and Status may raise. _Picture is assigned by reference, so both
  ''' objects share one byte array until one side replaces it. record.Department and record.Status
  ''' must not be Nothing, because their setters read PrimaryKey.
  ''' </summary>
  Public Sub CopyFrom(ByVal record As Employee2)

    _ParentId = record.DepartmentID
    _PrimaryKey = record.PrimaryKey
    _ChildId = record.StatusID
    _Code = record.UserName
    _Title = record.Title
    _Notes = record.Notes
    _Remarks = record.Remarks
    _Picture = record.PictureData
    _Reference = record.Reference
    _Owner = record.Owner
    _Alias = record.EMailAddress
    _Category = record.Category
    _IsActive = record.IsActive
    _IsDeleted = record.IsAdministrator
    _IsVisible = record.IsVisible
    _IsDefault = record.IsDefault
    _IsEnabled = record.IsEnabled
    _IsLocked = record.IsLocked
    ' These two go through their setters, which overwrite _ParentId and _ChildId with the related
    ' objects' keys. For example, if record.DepartmentID is 5 but record.Department.PrimaryKey is
    ' 7, the copy ends with DepartmentID 7 and raises ParentIdChanged.
    Department = record.Department
    Status = record.Status
    ' Assigned after Department and Status so that the IsModified = True their setters may cause
    ' is overwritten, leaving the copy with the source's flag.
    _IsModified = record.IsModified
    ' These assign backing fields, including the hidden ones of auto-properties, so nothing here
    ' marks the copy modified.
    _FirstName = record.FirstName
    _LastName = record.LastName
    _Initials = record.Initials
    _Phone = record.Phone
    _Extension = record.Extension
    _MobilePhone = record.MobilePhone
    _HomePhone = record.HomePhone
    _Location = record.Location
    _EmployeeNumber = record.EmployeeNumber
    _DueBack = record.DueBack
    _StatusComment = record.StatusComment
    _StatusMessage = record.StatusMessage
    _SortOrder = record.SortOrder
    _CanChat = record.CanChat
    _CanSendFiles = record.CanSendFiles
    _CanAttachFiles = record.CanAttachFiles
    _IsGroupAccount = record.IsGroupAccount
    _AllowMultipleSessions = record.AllowMultipleSessions
    _IsLoggedIn = record.IsLoggedIn
    _IsOnline = record.IsOnline

  End Sub

#Region " DataTier "
  ''' <summary>
  ''' Unlike most setters here, this one stores without comparing, raises no event and leaves
  ''' IsModified alone.
  ''' </summary>
  Public Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal Value As Boolean)
            _IsLocked = Value
        End Set
    End Property

    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return _PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            ' The pattern shared by most setters below is to write only on a real change, then
            ' mark the record dirty and raise the matching event. Assigning the current value does
            ' nothing.
            If _PrimaryKey <> Value Then
                _PrimaryKey = Value
                IsModified = True
                RaiseEvent PrimaryKeyChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property DepartmentID() As Integer
        Get
            Return _ParentId
        End Get
        Set(ByVal Value As Integer)
            If _ParentId <> Value Then
                _ParentId = Value
                IsModified = True
                RaiseEvent ParentIdChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property StatusID() As Integer
        Get
            Return _ChildId
        End Get
        Set(ByVal Value As Integer)
            If _ChildId <> Value Then
                _ChildId = Value
                IsModified = True
                RaiseEvent ChildIdChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and an empty string as equal. So assigning "" to
            ' a field that holds Nothing leaves the field as Nothing, does not mark the record
            ' dirty and raises no event.
            If _Code <> Value Then
                _Code = Value
                IsModified = True
                RaiseEvent CodeChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            If _Title <> Value Then
                _Title = Value
                IsModified = True
                RaiseEvent TitleChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            If _Notes <> Value Then
                _Notes = Value
                IsModified = True
                RaiseEvent NotesChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Remarks() As String
        Get
            Return _Remarks
        End Get
        Set(ByVal Value As String)
            If _Remarks <> Value Then
                _Remarks = Value
                IsModified = True
                RaiseEvent RemarksChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Picture() As Image
        Get
            ' Decodes _Picture on every read, so each call builds a new Image. A Nothing, empty or
            ' single-zero-byte array, or any other data that fails to decode, is caught here and
            ' yields Nothing.
            Try
                Dim m As System.IO.MemoryStream = New System.IO.MemoryStream(_Picture)
                Return Drawing.Image.FromStream(m)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Image)
            ' Every assignment marks the record modified and raises PictureChanged, even when the
            ' same image is assigned again. A non-null image is re-encoded in its own RawFormat
            ' and stored as bytes.
            If Not Value Is Nothing Then
                IsModified = True
                Dim m As System.IO.MemoryStream = New System.IO.MemoryStream
                Value.Save(m, Value.RawFormat)
                _Picture = m.ToArray()
                RaiseEvent PictureChanged(Me, New EventArgs)
            Else
                ' Nothing is stored as the same one-element zero placeholder the constructors use,
                ' which the getter reads back as Nothing.
                ReDim _Picture(0)
                _Picture(0) = 0
                IsModified = True
                RaiseEvent PictureChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return _Reference
        End Get
        Set(ByVal Value As String)
            If _Reference <> Value Then
                _Reference = Value
                IsModified = True
                RaiseEvent ReferenceChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Category() As String
        Get
            Return _Category
        End Get
        Set(ByVal Value As String)
            If Value <> _Category Then
                _Category = Value
                IsModified = True
                RaiseEvent CategoryChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property Owner() As String
        Get
            Return _Owner
        End Get
        Set(ByVal Value As String)
            If _Owner <> Value Then
                _Owner = Value
                IsModified = True
                RaiseEvent OwnerChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property EMailAddress() As String
        Get
            Return _Alias
        End Get
        Set(ByVal Value As String)
            If _Alias <> Value Then
                IsModified = True
                _Alias = Value
                RaiseEvent EMailAddressChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return _IsActive
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _IsActive Then
                IsModified = True
                _IsActive = Value
                RaiseEvent IsActiveChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsAdministrator() As Boolean
        Get
            Return _IsDeleted
        End Get
        Set(ByVal Value As Boolean)
            ' The value lives in _IsDeleted. FillData loads it from c_supervisor and serialization
            ' writes it under the key _IsSupervisor.
            If Value <> _IsDeleted Then
                IsModified = True
                _IsDeleted = Value
                RaiseEvent IsAdministratorChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsVisible() As Boolean
        Get
            Return _IsVisible
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _IsVisible Then
                IsModified = True
                _IsVisible = Value
                RaiseEvent IsVisibleChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsDefault() As Boolean
        Get
            Return _IsDefault
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _IsDefault Then
                IsModified = True
                _IsDefault = Value
                RaiseEvent IsDefaultChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsEnabled() As Boolean
        Get
            Return _IsEnabled
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _IsEnabled Then
                IsModified = True
                _IsEnabled = Value
                RaiseEvent IsEnabledChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raw access to the stored bytes. The setter neither marks the record modified nor raises
    ''' PictureChanged, and the getter hands out the stored array itself.
    ''' </summary>
    Public Property PictureData() As Byte()
        Get
            Return _Picture
        End Get
        Set(ByVal Value As Byte())
            _Picture = Value
        End Set
    End Property

    Public Property Department() As Department
        Get
            Return _Parent
        End Get
        Set(ByVal Value As Department)
            ' Value must not be Nothing, because its PrimaryKey is read. The key goes through
            ' DepartmentID, so IsModified and ParentIdChanged follow only when the key differs; a
            ' different object with the same key is stored silently.
            _Parent = Value
            DepartmentID = Value.PrimaryKey
        End Set
    End Property

    Public Property Status() As EmployeeStatus
        Get
            Return _Child
        End Get
        Set(ByVal Value As EmployeeStatus)
            ' Same rule as Department: Value must be non-null, and StatusID only raises
            ' ChildIdChanged and marks the record dirty when the key changes.
            _Child = Value
            StatusID = Value.PrimaryKey
        End Set
    End Property

    ''' <summary>
    ''' The setter discards its value. With FirstName "First", LastName "Last" and Notes "N" the
    ''' getter returns "First Last - N"; with both names empty it returns " - N".
    ''' </summary>
    Public Property Description() As String
        Get
            Return FullName & " - " & Notes
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

#Region " Methods "

    ''' <summary>
    ''' Returns Description, so the text follows FirstName, LastName and Notes.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Writes fields straight from drRecord without raising events, then clears IsModified so a
    ''' loaded record starts clean. The row must contain every column named here, or the DataRow
    ''' indexer throws.
    ''' </summary>
    Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData

        ' These three columns go through CInt with no DBNull handling, so they must hold values;
        ' DBNull in any of them throws InvalidCastException.
        _ParentId = CInt(drRecord("c_company"))
        _PrimaryKey = CInt(drRecord("c_ID"))
        _ChildId = CInt(drRecord("c_workgroup"))
        ' Nullable columns go through DataHelper.ReplaceDbNull with a second argument chosen per
        ' type: Nothing for strings, an empty array for the image, False for flags and 0 for
        ' SortOrder.
        _Code = CStr(DataHelper.ReplaceDbNull(drRecord("c_cUser"), Nothing))
        ' Title is loaded from c_password; the Password property is an alias of Title.
        _Title = CStr(DataHelper.ReplaceDbNull(drRecord("c_password"), Nothing))
        _Notes = CStr(DataHelper.ReplaceDbNull(drRecord("c_description"), Nothing))
        _Remarks = CStr(DataHelper.ReplaceDbNull(drRecord("c_notes"), Nothing))
        _Picture = CType(DataHelper.ReplaceDbNull(drRecord("c_Image"), New Byte() {}), Byte())
        _Reference = CStr(DataHelper.ReplaceDbNull(drRecord("c_language"), Nothing))
        _Owner = CStr(DataHelper.ReplaceDbNull(drRecord("c_values"), Nothing))
        _Alias = CStr(DataHelper.ReplaceDbNull(drRecord("c_email"), Nothing))
        _Category = CStr(DataHelper.ReplaceDbNull(drRecord("c_unlockcode"), Nothing))

        _IsActive = CBool(DataHelper.ReplaceDbNull(drRecord("c_newsletter"), False))
        _IsDeleted = CBool(DataHelper.ReplaceDbNull(drRecord("c_supervisor"), False))
        _IsVisible = CBool(DataHelper.ReplaceDbNull(drRecord("c_candelete"), False))
        _IsDefault = CBool(DataHelper.ReplaceDbNull(drRecord("c_isactive"), False))
        ' IsEnabled is True whenever c_creationdatetime holds a value IsDate accepts, and False
        ' for DBNull. The date itself is not kept.
        _IsEnabled = IsDate(drRecord("c_creationdatetime"))

        ' These also write backing fields directly, so none of them sets IsModified before the
        ' reset below.
        _FirstName = CStr(DataHelper.ReplaceDbNull(drRecord("c_firstname"), Nothing))
        _LastName = CStr(DataHelper.ReplaceDbNull(drRecord("c_lastname"), Nothing))
        _Initials = CStr(DataHelper.ReplaceDbNull(drRecord("c_initials"), Nothing))
        _Phone = CStr(DataHelper.ReplaceDbNull(drRecord("c_phone"), Nothing))
        _Extension = CStr(DataHelper.ReplaceDbNull(drRecord("c_extension"), Nothing))
        _MobilePhone = CStr(DataHelper.ReplaceDbNull(drRecord("c_mobilephone"), Nothing))
        _HomePhone = CStr(DataHelper.ReplaceDbNull(drRecord("c_homephone"), Nothing))
        _Location = CStr(DataHelper.ReplaceDbNull(drRecord("c_location"), Nothing))
        _EmployeeNumber = CStr(DataHelper.ReplaceDbNull(drRecord("c_employeenumber"), Nothing))
        _DueBack = CStr(DataHelper.ReplaceDbNull(drRecord("c_dueback"), Nothing))
        _StatusComment = CStr(DataHelper.ReplaceDbNull(drRecord("c_statuscomment"), Nothing))
        _StatusMessage = CStr(DataHelper.ReplaceDbNull(drRecord("c_statusmessage"), Nothing))
        _SortOrder = CInt(DataHelper.ReplaceDbNull(drRecord("c_sortorder"), 0))
        _CanChat = CBool(DataHelper.ReplaceDbNull(drRecord("c_canchat"), False))
        _CanSendFiles = CBool(DataHelper.ReplaceDbNull(drRecord("c_cansendfiles"), False))
        _CanAttachFiles = CBool(DataHelper.ReplaceDbNull(drRecord("c_canattachfiles"), False))
        _IsGroupAccount = CBool(DataHelper.ReplaceDbNull(drRecord("c_isgroupaccount"), False))
        _AllowMultipleSessions = CBool(DataHelper.ReplaceDbNull(drRecord("c_allowmultiplesessions"), False))

        ' Reset last so the load counts as unchanged. Any setter call placed after this line would
        ' mark a freshly loaded record as changed.
        IsModified = False

    End Sub

    ''' <summary>
    ''' Gives the table name this type maps to, through the FenroDexObject interface.
    ''' </summary>
    Public Function TableName() As String Implements FenroDexObject.TableName
        Return "RevolutionUser"
    End Function
#End Region

#End Region

#Region " Constructors: Default, Filled, Serialized"

    ''' <summary>
    ''' Starts a new record with key 0, empty strings, the one-zero-byte picture, and new Department
    ''' and EmployeeStatus objects. IsVisible, IsDefault and IsEnabled default to True.
    ''' </summary>
    Public Sub New()

        _ParentId = 0
        _PrimaryKey = 0
        _ChildId = 0
        _Code = String.Empty
        _Title = String.Empty
        _Notes = String.Empty
        _Remarks = String.Empty
        ReDim _Picture(0)
        _Reference = String.Empty
        _Owner = String.Empty
        _Alias = String.Empty
        _Category = String.Empty
        _IsActive = False
        _IsDeleted = False
        _IsVisible = True
        _IsDefault = True
        _IsEnabled = True
    _IsLocked = False
    _Parent = New Department
    _Child = New EmployeeStatus
    _IsModified = False
    ' _IsModified is cleared and then set through the property. A new unsaved object therefore
    ' reports IsModified True, while the row constructor's object ends False.
    IsModified = True
  End Sub

  ''' <summary>
  ''' Applies the same defaults and then calls FillData. Fields FillData skips keep these defaults,
  ''' e.g. IsLocked stays False and Department stays a new object whose key need not match the
  ''' loaded DepartmentID.
  ''' </summary>
  Public Sub New(ByVal drRecord As DataRow)

    _ParentId = 0
    _PrimaryKey = 0
    _ChildId = 0
    _Code = String.Empty
    _Title = String.Empty
    _Notes = String.Empty
    _Remarks = String.Empty
    ReDim _Picture(0)
    _Reference = String.Empty
    _Owner = String.Empty
    _Alias = String.Empty
    _Category = String.Empty
    _IsActive = False
    _IsDeleted = False
    _IsVisible = True
    _IsDefault = True
    _IsEnabled = True
    _IsLocked = False
    _Parent = New Department
    _Child = New EmployeeStatus
    _IsModified = False

    FillData(drRecord)

  End Sub

  ''' <summary>
  ''' Keys are written under names that differ from the properties, e.g. UserName under _User and
  ''' Title under _Password. The deserialization constructor reads the same keys, so renaming or
  ''' adding a field means changing both. _Parent and _Child are added as objects, so Department and
  ''' EmployeeStatus must themselves be serializable.
  ''' </summary>
  Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

    info.AddValue("_Company", _ParentId)
    info.AddValue("_PrimaryKey", _PrimaryKey)
    info.AddValue("_Workgroup", _ChildId)
    info.AddValue("_User", _Code)
    info.AddValue("_Password", _Title)
    info.AddValue("_Description", _Notes)
    info.AddValue("_Notes", _Remarks)
    info.AddValue("_Image", _Picture)
    info.AddValue("_Language", _Reference)
    info.AddValue("_Values", _Owner)
    info.AddValue("_Email", _Alias)
    info.AddValue("_DeviceToken", _Parent)
    info.AddValue("_WorkgroupObject", _Child)
    info.AddValue("_UnlockCode", _Category)
    info.AddValue("_NewsLetter", _IsActive)
    info.AddValue("_IsSupervisor", _IsDeleted)
    info.AddValue("_CanBeDeleted", _IsVisible)
    ' _IsDefault goes under the key _IsActive, while _IsActive goes under _NewsLetter. Match reads
    ' to writes by key, not by field name.
    info.AddValue("_IsActive", _IsDefault)
    info.AddValue("_CreationDateTime", _IsEnabled)
    info.AddValue("_EnableKIOSKRemoting", _IsLocked)
    info.AddValue("_DataChanged", _IsModified)
    info.AddValue("_FirstName", _FirstName)
    info.AddValue("_LastName", _LastName)
    info.AddValue("_Initials", _Initials)
    info.AddValue("_Phone", _Phone)
    info.AddValue("_Extension", _Extension)
    info.AddValue("_MobilePhone", _MobilePhone)
    info.AddValue("_HomePhone", _HomePhone)
    info.AddValue("_Location", _Location)
    info.AddValue("_EmployeeNumber", _EmployeeNumber)
    info.AddValue("_DueBack", _DueBack)
    info.AddValue("_StatusComment", _StatusComment)
    info.AddValue("_StatusMessage", _StatusMessage)
    info.AddValue("_SortOrder", _SortOrder)
    info.AddValue("_CanChat", _CanChat)
    info.AddValue("_CanSendFiles", _CanSendFiles)
    info.AddValue("_CanAttachFiles", _CanAttachFiles)
    info.AddValue("_IsGroupAccount", _IsGroupAccount)
    info.AddValue("_AllowMultipleSessions", _AllowMultipleSessions)
    info.AddValue("_IsLoggedIn", _IsLoggedIn)
    info.AddValue("_IsOnline", _IsOnline)

  End Sub
  ''' <summary>
  ''' Reads every key GetObjectData writes; a stream missing any of them makes GetValue throw
  ''' SerializationException. Field initializers such as _FirstName's run first and are then
  ''' overwritten. _IsModified is restored, so a dirty object stays dirty after a round trip.
  ''' </summary>
  Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

    _ParentId = CInt(info.GetValue("_Company", GetType(Integer)))
    _PrimaryKey = CInt(info.GetValue("_PrimaryKey", GetType(Integer)))
    _ChildId = CInt(info.GetValue("_Workgroup", GetType(Integer)))
    _Code = CStr(info.GetValue("_User", GetType(String)))
    _Title = CStr(info.GetValue("_Password", GetType(String)))
    _Notes = CStr(info.GetValue("_Description", GetType(String)))
    _Remarks = CStr(info.GetValue("_Notes", GetType(String)))
    _Reference = CStr(info.GetValue("_Language", GetType(String)))
    _Owner = CStr(info.GetValue("_Values", GetType(String)))
    _Alias = CStr(info.GetValue("_Email", GetType(String)))
    _Category = CStr(info.GetValue("_UnlockCode", GetType(String)))
    _IsActive = CBool(info.GetValue("_NewsLetter", GetType(Boolean)))
    _IsDeleted = CBool(info.GetValue("_IsSupervisor", GetType(Boolean)))
    _IsVisible = CBool(info.GetValue("_CanBeDeleted", GetType(Boolean)))
    _IsDefault = CBool(info.GetValue("_IsActive", GetType(Boolean)))
    _IsEnabled = CBool(info.GetValue("_CreationDateTime", GetType(Boolean)))
    _IsLocked = CBool(info.GetValue("_EnableKIOSKRemoting", GetType(Boolean)))
    _IsModified = CBool(info.GetValue("_DataChanged", GetType(Boolean)))
    _Picture = CType(info.GetValue("_Image", GetType(Byte())), Byte())
    _Parent = CType(info.GetValue("_DeviceToken", GetType(Department)), Department)
    _Child = CType(info.GetValue("_WorkgroupObject", GetType(EmployeeStatus)), EmployeeStatus)
    _FirstName = CStr(info.GetValue("_FirstName", GetType(String)))
    _LastName = CStr(info.GetValue("_LastName", GetType(String)))
    _Initials = CStr(info.GetValue("_Initials", GetType(String)))
    _Phone = CStr(info.GetValue("_Phone", GetType(String)))
    _Extension = CStr(info.GetValue("_Extension", GetType(String)))
    _MobilePhone = CStr(info.GetValue("_MobilePhone", GetType(String)))
    _HomePhone = CStr(info.GetValue("_HomePhone", GetType(String)))
    _Location = CStr(info.GetValue("_Location", GetType(String)))
    _EmployeeNumber = CStr(info.GetValue("_EmployeeNumber", GetType(String)))
    _DueBack = CStr(info.GetValue("_DueBack", GetType(String)))
    _StatusComment = CStr(info.GetValue("_StatusComment", GetType(String)))
    _StatusMessage = CStr(info.GetValue("_StatusMessage", GetType(String)))
    _SortOrder = CInt(info.GetValue("_SortOrder", GetType(Integer)))
    _CanChat = CBool(info.GetValue("_CanChat", GetType(Boolean)))
    _CanSendFiles = CBool(info.GetValue("_CanSendFiles", GetType(Boolean)))
    _CanAttachFiles = CBool(info.GetValue("_CanAttachFiles", GetType(Boolean)))
    _IsGroupAccount = CBool(info.GetValue("_IsGroupAccount", GetType(Boolean)))
    _AllowMultipleSessions = CBool(info.GetValue("_AllowMultipleSessions", GetType(Boolean)))
    _IsLoggedIn = CBool(info.GetValue("_IsLoggedIn", GetType(Boolean)))
    _IsOnline = CBool(info.GetValue("_IsOnline", GetType(Boolean)))

  End Sub
#End Region

#Region " Employee Properties "
    ''' <summary>
    ''' Alias of PrimaryKey. Setting it raises PrimaryKeyChanged, marks the record dirty on a
    ''' change, and decides ExistsInDB.
    ''' </summary>
    Public Property EmployeeID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
    ''' <summary>
    ''' Alias of DepartmentID, so a change raises ParentIdChanged.
    ''' </summary>
    Public Property OrganizationID() As Integer
        Get
            Return DepartmentID
        End Get
        Set(ByVal Value As Integer)
            DepartmentID = Value
        End Set
    End Property
    ''' <summary>
    ''' Alias of Status. It carries the same non-null requirement and raises ChildIdChanged only
    ''' when the key differs.
    ''' </summary>
    Public Property EmployeeStatus() As EmployeeStatus
        Get
            Return Status
        End Get
        Set(ByVal Value As EmployeeStatus)
            Status = Value
        End Set
    End Property
    Public Property IsDirty() As Boolean
        Get
            Return IsModified
        End Get
        Set(ByVal Value As Boolean)
            IsModified = Value
        End Set
    End Property
    ''' <summary>
    ''' Alias of Title. Setting it raises TitleChanged, and the value is serialized under _Password.
    ''' </summary>
    Public Property Password() As String
        Get
            Return Title
        End Get
        Set(ByVal Value As String)
            Title = Value
        End Set
    End Property
    ''' <summary>
    ''' Alias of IsLocked, so changing it raises no event and leaves IsModified untouched.
    ''' </summary>
    Public Property LockedOut() As Boolean
        Get
            Return IsLocked
        End Get
        Set(ByVal Value As Boolean)
            IsLocked = Value
        End Set
    End Property
    ''' <summary>
    ''' Trim drops the joining space when a name part is empty: FirstName "" and LastName "Last"
    ''' gives "Last", and two empty names give "".
    ''' </summary>
    Public ReadOnly Property FullName() As String
        Get
            Return Trim(FirstName & " " & LastName)
        End Get
    End Property

    ' A change to one of these fields marks the record changed
    Private _FirstName As String = String.Empty
    ''' <summary>
    ''' Marks the record modified on a change but raises no event. The value is stored even when it
    ''' is equal.
    ''' </summary>
    Public Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
            If _FirstName <> Value Then IsModified = True
            _FirstName = Value
        End Set
    End Property
    Private _LastName As String = String.Empty
    Public Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal Value As String)
            If _LastName <> Value Then IsModified = True
            _LastName = Value
        End Set
    End Property
    ''' <summary>
    ''' Auto-implemented properties such as Initials have hidden backing fields (_Initials).
    ''' CopyFrom, FillData and serialization write those fields directly, and assigning the property
    ''' never sets IsModified.
    ''' </summary>
    Public Property Initials As String = String.Empty
    Private _Phone As String = String.Empty
    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal Value As String)
            If _Phone <> Value Then IsModified = True
            _Phone = Value
        End Set
    End Property
    Private _Extension As String = String.Empty
    Public Property Extension() As String
        Get
            Return _Extension
        End Get
        Set(ByVal Value As String)
            If _Extension <> Value Then IsModified = True
            _Extension = Value
        End Set
    End Property
    ''' <summary>
    ''' Like Initials, these auto-properties never mark the record modified; FillData and CopyFrom
    ''' fill their backing fields directly.
    ''' </summary>
    Public Property MobilePhone As String = String.Empty
    Public Property HomePhone As String = String.Empty
    Public Property Location As String = String.Empty
    Public Property EmployeeNumber As String = String.Empty
    Private _DueBack As String = String.Empty
    Public Property DueBack() As String
        Get
            Return _DueBack
        End Get
        Set(ByVal Value As String)
            If _DueBack <> Value Then IsModified = True
            _DueBack = Value
        End Set
    End Property
    Private _StatusComment As String = String.Empty
    Public Property StatusComment() As String
        Get
            Return _StatusComment
        End Get
        Set(ByVal Value As String)
            If _StatusComment <> Value Then IsModified = True
            _StatusComment = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain auto-properties, so changing them leaves IsModified untouched. IsLoggedIn and IsOnline
    ''' are not read by FillData, so a reload keeps their previous values, while CopyFrom and
    ''' serialization do carry them.
    ''' </summary>
    Public Property StatusMessage As String = String.Empty
    Public Property SortOrder As Integer = 0
    Public Property CanChat As Boolean = False
    Public Property CanSendFiles As Boolean = False
    Public Property CanAttachFiles As Boolean = False
    Public Property IsGroupAccount As Boolean = False
    Public Property AllowMultipleSessions As Boolean = False
    Public Property IsLoggedIn As Boolean = False
    Public Property IsOnline As Boolean = False
#End Region

End Class
