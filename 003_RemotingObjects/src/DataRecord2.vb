Imports System.Drawing
Imports System.Data
Imports System.Runtime.Serialization
Imports System.IO

<Serializable()> Public Class DataRecord2

  Implements ISerializable
  Implements IRecord

  Public Event IsActiveChanged As EventHandler
  Public Event CategoryChanged As EventHandler
  Public Event AliasChanged As EventHandler
  Public Event OwnerChanged As EventHandler
  Public Event IsDeletedChanged As EventHandler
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

    Private _ParentId As Integer
    Private _PrimaryKey As Integer
    Private _ChildId As Integer
    Private _Code As String
    Private _Title As String
    Private _Notes As String
    Private _Remarks As String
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

  Private _Parent As Department2
  Private _Child As EmployeeStatus2
  Private _IsModified As Boolean

  Public Function ExistsInDB() As Boolean Implements IRecord.ExistsInDB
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
  Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements IRecord.Initialize

    FillData(DataRow)
  End Sub
  Public Function CreateNew() As IRecord Implements IRecord.CreateNew
    Return New DataRecord2
  End Function
  Public Sub Assimilate(ByVal ClassObject As IRecord) Implements IRecord.Assimilate
    CopyFrom(CType(ClassObject, DataRecord2))
  End Sub

  Public Sub CopyFrom(ByVal record As DataRecord2)

    _ParentId = record.ParentId
    _PrimaryKey = record.PrimaryKey
    _ChildId = record.ChildId
    _Code = record.Code
    _Title = record.Title
    _Notes = record.Notes
    _Remarks = record.Remarks
    _Picture = record.PictureData
    _Reference = record.Reference
    _Owner = record.Owner
    _Alias = record.[Alias]
    _Category = record.Category
    _IsActive = record.IsActive
    _IsDeleted = record.IsDeleted
    _IsVisible = record.IsVisible
    _IsDefault = record.IsDefault
    _IsEnabled = record.IsEnabled
    _IsLocked = record.IsLocked
    Parent = record.Parent
    Child = record.Child
    _IsModified = record.IsModified

  End Sub

#Region " DataTier "
  Public Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal Value As Boolean)
            _IsLocked = Value
        End Set
    End Property

    Public Property PrimaryKey() As Integer
        Get
            Return _PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            If _PrimaryKey <> Value Then
                _PrimaryKey = Value
                IsModified = True
                RaiseEvent PrimaryKeyChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property ParentId() As Integer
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

    Public Property ChildId() As Integer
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

    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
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
            Try
                Dim m As System.IO.MemoryStream = New System.IO.MemoryStream(_Picture)
                Return Drawing.Image.FromStream(m)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As Image)
            If Not Value Is Nothing Then
                IsModified = True
                Dim m As System.IO.MemoryStream = New System.IO.MemoryStream
                Value.Save(m, Value.RawFormat)
                _Picture = m.GetBuffer()
                RaiseEvent PictureChanged(Me, New EventArgs)
            Else
                ReDim _Picture(0)
                _Picture(0) = 0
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

    Public Property [Alias]() As String
        Get
            Return _Alias
        End Get
        Set(ByVal Value As String)
            If _Alias <> Value Then
                IsModified = True
                _Alias = Value
                RaiseEvent AliasChanged(Me, New EventArgs)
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

    Public Property IsDeleted() As Boolean
        Get
            Return _IsDeleted
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _IsDeleted Then
                IsModified = True
                _IsDeleted = Value
                RaiseEvent IsDeletedChanged(Me, New EventArgs)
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

    Public Property PictureData() As Byte()
        Get
            Return _Picture
        End Get
        Set(ByVal Value As Byte())
            _Picture = Value
        End Set
    End Property

    Public Property Parent() As Department2
        Get
            Return _Parent
        End Get
        Set(ByVal Value As Department2)
            _Parent = Value
            ParentId = Value.PrimaryKey
        End Set
    End Property

    Public Property Child() As EmployeeStatus2
        Get
            Return _Child
        End Get
        Set(ByVal Value As EmployeeStatus2)
            _Child = Value
            ChildId = Value.PrimaryKey
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Title & " - " & Notes
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

#Region " Methods "

    Public Overrides Function ToString() As String
        Return Description
    End Function

    Public Sub FillData(ByVal drRecord As DataRow) Implements IRecord.FillData

        _ParentId = CInt(drRecord("c_company"))
        _PrimaryKey = CInt(drRecord("c_ID"))
        _ChildId = CInt(drRecord("c_workgroup"))
        _Code = CStr(DataHelper.ReplaceDbNull(drRecord("c_cUser"), Nothing))
        _Title = CStr(DataHelper.ReplaceDbNull(drRecord("c_password"), Nothing))
        _Notes = CStr(DataHelper.ReplaceDbNull(drRecord("c_description"), Nothing))
        _Remarks = CStr(DataHelper.ReplaceDbNull(drRecord("c_notes"), Nothing))
        _Picture = CType(DataHelper.ReplaceDbNull(drRecord("c_Image"), New Byte() {}), Byte())
        _Reference = CStr(DataHelper.ReplaceDbNull(drRecord("c_language"), Nothing))
        _Owner = CStr(DataHelper.ReplaceDbNull(drRecord("c_values"), Nothing))
        _Alias = CStr(DataHelper.ReplaceDbNull(drRecord("c_email"), Nothing))
        _Category = CStr(DataHelper.ReplaceDbNull(drRecord("c_unlockcode"), Nothing))

        _IsActive = CBool(DataHelper.ReplaceDbNull(drRecord("c_newsletter"), Nothing))
        _IsDeleted = CBool(DataHelper.ReplaceDbNull(drRecord("c_supervisor"), Nothing))
        _IsVisible = CBool(DataHelper.ReplaceDbNull(drRecord("c_candelete"), Nothing))
        _IsDefault = CBool(DataHelper.ReplaceDbNull(drRecord("c_isactive"), Nothing))
        _IsEnabled = CBool(DataHelper.ReplaceDbNull(drRecord("c_creationdatetime"), Nothing))

        IsModified = False

    End Sub

    Public Function TableName() As String Implements IRecord.TableName
        Return "RevolutionUser"
    End Function
#End Region

#End Region

#Region " Constructors: Default, Filled, Serialized"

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
    _Parent = New Department2
    _Child = New EmployeeStatus2
    _IsModified = False
    IsModified = True
  End Sub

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
    _Parent = New Department2
    _Child = New EmployeeStatus2
    _IsModified = False

    FillData(drRecord)

  End Sub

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
    info.AddValue("_IsActive", _IsDefault)
    info.AddValue("_CreationDateTime", _IsEnabled)
    info.AddValue("_EnableKIOSKRemoting", _IsLocked)
    info.AddValue("_DataChanged", _IsModified)

  End Sub
#End Region

End Class
