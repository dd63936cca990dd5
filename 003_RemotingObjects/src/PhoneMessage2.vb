' PhoneMessage2 is a record for a phone message that can be loaded from a DataRow, serialized and
' deserialized by name, and edited with change tracking. Most of the base property setters raise
' their own Changed event and flip IsDirty only when the value differs. The first change on a
' clean object makes IsDirty snapshot the current state into m_Backup, which RestoreBackup copies
' back. FillData, CopyFrom and the constructors write the backing fields directly, so they raise
' no events. The caller-detail properties at the end are plain auto-properties and take no part in
' dirty tracking.
Imports System
Imports System.Data
Imports System.Runtime.Serialization

<Serializable()> _
Public Class PhoneMessage2
	Implements ISerializable, FenroDexObject

	Public Event CodeChanged As EventHandler
	Public Event PublishedChanged As EventHandler
	Public Event DateChanged As EventHandler
	Public Event ReferenceChanged As EventHandler
	Public Event HiddenChanged As EventHandler
	Public Event QuantityChanged As EventHandler
	Public Event DescriptionChanged As EventHandler
	Public Event SortOrderChanged As EventHandler
	Public Event DeletedChanged As EventHandler
	Public Event LockedChanged As EventHandler
	Public Event PrimaryKeyChanged As EventHandler
	Public Event EnabledChanged As EventHandler
	Public Event ActiveChanged As EventHandler
	Public Event TitleChanged As EventHandler
	Public Event CommentChanged As EventHandler

	''' <summary>
	''' String fields start empty, but FillData can leave them as Nothing, because CStr(Nothing)
	''' returns Nothing.
	''' </summary>
	Private _Code As String = String.Empty
	Private _Active As Boolean = False
	Private _Description As String = String.Empty
	Private _Title As String = String.Empty
	Private _Date As String = String.Empty
	Private _Reference As String = String.Empty
	Private _Quantity As Integer = 0
	Private _Comment As String = String.Empty
	Private _Enabled As Boolean = True
	Private _PrimaryKey As Integer = 0
	Private _Locked As Boolean = False
	Private _SortOrder As Integer = 0
	Private _Deleted As Boolean = False
	Private _Hidden As Boolean = False
	Private _Published As Boolean = False
	Private _Notes As String = String.Empty
	''' <summary>
	''' m_Backup holds a copy of the state taken when the object went from clean to dirty. m_IsDirty
	''' is cleared by FillData and set by the default constructor.
	''' </summary>
	Private m_Backup As FenroDexObject
	Private m_IsDirty As Boolean = False

#Region "Properties"
	''' <summary>
	''' Notes is copied, loaded and serialized like the other fields, but its setter neither marks
	''' the object dirty nor raises an event.
	''' </summary>
	Public Property Notes() As String
		Get
			Return _Notes
		End Get
		Set(ByVal value As String)
			_Notes = value
		End Set
	End Property

	Public Property Code() As String
		Get
			Return _Code
		End Get
		Set(ByVal value As String)
			' VB string comparison treats Nothing and "" as equal, so setting "" on a field loaded
			' as Nothing changes nothing and raises no event.
			If _Code <> value Then
				' IsDirty is set before the field, so any backup it creates holds the old value.
				' On a clean object with Code "A", setting "B" leaves "A" in the backup.
				IsDirty = True
				_Code = value
				RaiseEvent CodeChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Active() As Boolean
		Get
			Return _Active
		End Get
		Set(ByVal value As Boolean)
			If _Active <> value Then
				IsDirty = True
				_Active = value
				RaiseEvent ActiveChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal value As String)
			If _Description <> value Then
				IsDirty = True
				_Description = value
				RaiseEvent DescriptionChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Title() As String
		Get
			Return _Title
		End Get
		Set(ByVal value As String)
			If _Title <> value Then
				IsDirty = True
				_Title = value
				RaiseEvent TitleChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	''' <summary>
	''' The value is stored as free text in _Date and is never parsed here. Changes raise
	''' DateChanged rather than an event named after DueDate.
	''' </summary>
	Public Property DueDate() As String
		Get
			Return _Date
		End Get
		Set(ByVal value As String)
			If _Date <> value Then
				IsDirty = True
				_Date = value
				RaiseEvent DateChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Reference() As String
		Get
			Return _Reference
		End Get
		Set(ByVal value As String)
			If _Reference <> value Then
				IsDirty = True
				_Reference = value
				RaiseEvent ReferenceChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Quantity() As Integer
		Get
			Return _Quantity
		End Get
		Set(ByVal value As Integer)
			If _Quantity <> value Then
				IsDirty = True
				_Quantity = value
				RaiseEvent QuantityChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Comment() As String
		Get
			Return _Comment
		End Get
		Set(ByVal value As String)
			If _Comment <> value Then
				IsDirty = True
				_Comment = value
				RaiseEvent CommentChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Enabled() As Boolean
		Get
			Return _Enabled
		End Get
		Set(ByVal value As Boolean)
			If _Enabled <> value Then
				IsDirty = True
				_Enabled = value
				RaiseEvent EnabledChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	''' <summary>
	''' PrimaryKey is also written through PhoneMessageID, so both paths mark the object dirty and
	''' raise PrimaryKeyChanged.
	''' </summary>
	Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
		Get
			Return _PrimaryKey
		End Get
		Set(ByVal value As Integer)
			If _PrimaryKey <> value Then
				IsDirty = True
				_PrimaryKey = value
				RaiseEvent PrimaryKeyChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Locked() As Boolean
		Get
			Return _Locked
		End Get
		Set(ByVal value As Boolean)
			If _Locked <> value Then
				IsDirty = True
				_Locked = value
				RaiseEvent LockedChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property SortOrder() As Integer
		Get
			Return _SortOrder
		End Get
		Set(ByVal value As Integer)
			If _SortOrder <> value Then
				IsDirty = True
				_SortOrder = value
				RaiseEvent SortOrderChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Deleted() As Boolean
		Get
			Return _Deleted
		End Get
		Set(ByVal value As Boolean)
			If _Deleted <> value Then
				IsDirty = True
				_Deleted = value
				RaiseEvent DeletedChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Hidden() As Boolean
		Get
			Return _Hidden
		End Get
		Set(ByVal value As Boolean)
			If _Hidden <> value Then
				IsDirty = True
				_Hidden = value
				RaiseEvent HiddenChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	Public Property Published() As Boolean
		Get
			Return _Published
		End Get
		Set(ByVal value As Boolean)
			If _Published <> value Then
				IsDirty = True
				_Published = value
				RaiseEvent PublishedChanged(Me, New EventArgs())
			End If
		End Set
	End Property

	''' <summary>
	''' The setter acts only on a real transition. Going to True snapshots the state, and going back
	''' to False drops the snapshot. Setting True on an already dirty object keeps the older
	''' snapshot.
	''' </summary>
	Public Property IsDirty() As Boolean
		Get
			Return m_IsDirty
		End Get
		Set(ByVal value As Boolean)
			If value <> m_IsDirty Then
				If value Then
					CreateBackup()
				Else
					m_Backup = Nothing
				End If
				' The flag is updated after CreateBackup, so the snapshot copies the clean flag,
				' False, into the backup.
				m_IsDirty = value
			End If
		End Set
	End Property
#End Region ' Properties

#Region "Methods"
	''' <summary>
	''' Relies on VB IsDate, which returns False for an empty string, for Nothing, or for text that
	''' cannot convert to a date in the current culture.
	''' </summary>
	Public Function HasDueDate() As Boolean
		Return IsDate(_Date)
	End Function 'HasValidDate

	Private Sub CreateBackup()
		' The new instance starts dirty from its constructor, but CopyFrom then overwrites that
		' flag with this object's flag, which is still False at this point.
		m_Backup = New PhoneMessage2()
		With DirectCast(m_Backup, PhoneMessage2)
			.CopyFrom(Me)
		End With
	End Sub 'CreateBackup

	''' <summary>
	''' Does nothing when no snapshot exists, for example on an object built with the default
	''' constructor, since it starts dirty and its setters never trigger a backup. After a restore
	''' the flag is False, because it comes from the backup, while m_Backup still points to the same
	''' snapshot.
	''' </summary>
	Public Sub RestoreBackup()
		If Not m_Backup Is Nothing Then
			CopyFrom(DirectCast(m_Backup, PhoneMessage2))
		End If
	End Sub 'RestoreBackup

	''' <summary>
	''' Writes fields directly, so it raises no events, does not create or clear m_Backup, and
	''' copies the source's dirty flag as it is. A Nothing source throws on the first read.
	''' </summary>
	Public Sub CopyFrom(ByVal Source As PhoneMessage2)
		_Code = Source.Code
		_Active = Source.Active
		_Description = Source.Description
		_Title = Source.Title
		_Date = Source.DueDate
		_Reference = Source.Reference
		_Quantity = Source.Quantity
		_Comment = Source.Comment
		_Enabled = Source.Enabled
		_PrimaryKey = Source.PrimaryKey
		_Locked = Source.Locked
		_SortOrder = Source.SortOrder
		_Deleted = Source.Deleted
		_Hidden = Source.Hidden
		_Published = Source.Published
		_Notes = Source.Notes
		m_IsDirty = Source.IsDirty
		' These targets are the compiler-generated backing fields of the auto-properties declared
		' at the end of the class.
		_CallerName = Source.CallerName
		_Company = Source.Company
		_Phone = Source.Phone
		_MobileNumber = Source.MobileNumber
		_FaxNumber = Source.FaxNumber
		_CallerEMail = Source.CallerEMail
		_Extension = Source.Extension
		_Message = Source.Message
		_Timestamp = Source.Timestamp
		_DateRead = Source.DateRead
		_SenderName = Source.SenderName
		_SenderID = Source.SenderID
		_RecipientID = Source.RecipientID
		_CallBack = Source.CallBack
		_Telephoned = Source.Telephoned
		_ReturnedCall = Source.ReturnedCall
		_Urgent = Source.Urgent
		_WantsToSeeYou = Source.WantsToSeeYou
		_WillCallBack = Source.WillCallBack
	End Sub 'CopyFrom

	''' <summary>
	''' A key of 0, the default for new objects, or any negative key counts as not yet stored.
	''' </summary>
	Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
		Return PrimaryKey > 0
	End Function 'ExistsInDB

	''' <summary>
	''' Description can be Nothing after FillData, so this can return Nothing.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Description
	End Function 'ToString

	''' <summary>
	''' Column names must exist in the row, or the indexer throws. Fields are written directly, so
	''' no Changed events fire while loading.
	''' </summary>
	Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData
		' Text columns go through DataHelper.ReplaceDbNull with a fallback of Nothing before CStr.
		_Code = CStr(DataHelper.ReplaceDbNull(drRecord("Code"), Nothing))
		' Active, Quantity, Enabled, PrimaryKey, Locked, SortOrder, Deleted, Hidden and Published
		' are converted with no fallback. A DBNull in any of them makes CBool or CInt throw
		' InvalidCastException.
		_Active = CBool(drRecord("Active"))
		_Description = CStr(DataHelper.ReplaceDbNull(drRecord("Description"), Nothing))
		_Title = CStr(DataHelper.ReplaceDbNull(drRecord("Title"), Nothing))
		_Date = CStr(DataHelper.ReplaceDbNull(drRecord("Date"), Nothing))
		_Reference = CStr(DataHelper.ReplaceDbNull(drRecord("Reference"), Nothing))
		_Quantity = CInt(drRecord("Quantity"))
		_Comment = CStr(DataHelper.ReplaceDbNull(drRecord("Comment"), Nothing))
		_Enabled = CBool(drRecord("Enabled"))
		_PrimaryKey = CInt(drRecord("PrimaryKey"))
		_Locked = CBool(drRecord("Locked"))
		_SortOrder = CInt(drRecord("SortOrder"))
		_Deleted = CBool(drRecord("Deleted"))
		_Hidden = CBool(drRecord("Hidden"))
		_Published = CBool(drRecord("Published"))
		_Notes = CStr(DataHelper.ReplaceDbNull(drRecord("Notes"), Nothing))
		_CallerName = CStr(DataHelper.ReplaceDbNull(drRecord("CallerName"), Nothing))
		_Company = CStr(DataHelper.ReplaceDbNull(drRecord("Company"), Nothing))
		_Phone = CStr(DataHelper.ReplaceDbNull(drRecord("Phone"), Nothing))
		_MobileNumber = CStr(DataHelper.ReplaceDbNull(drRecord("MobileNumber"), Nothing))
		_FaxNumber = CStr(DataHelper.ReplaceDbNull(drRecord("FaxNumber"), Nothing))
		_CallerEMail = CStr(DataHelper.ReplaceDbNull(drRecord("CallerEMail"), Nothing))
		_Extension = CStr(DataHelper.ReplaceDbNull(drRecord("Extension"), Nothing))
		_Message = CStr(DataHelper.ReplaceDbNull(drRecord("Message"), Nothing))
		_Timestamp = CStr(DataHelper.ReplaceDbNull(drRecord("Timestamp"), Nothing))
		_DateRead = CStr(DataHelper.ReplaceDbNull(drRecord("DateRead"), Nothing))
		_SenderName = CStr(DataHelper.ReplaceDbNull(drRecord("SenderName"), Nothing))
		' The ID and flag columns for the caller details fall back to 0 or False instead.
		_SenderID = CInt(DataHelper.ReplaceDbNull(drRecord("SenderID"), 0))
		_RecipientID = CInt(DataHelper.ReplaceDbNull(drRecord("RecipientID"), 0))
		_CallBack = CBool(DataHelper.ReplaceDbNull(drRecord("CallBack"), False))
		_Telephoned = CBool(DataHelper.ReplaceDbNull(drRecord("Telephoned"), False))
		_ReturnedCall = CBool(DataHelper.ReplaceDbNull(drRecord("ReturnedCall"), False))
		_Urgent = CBool(DataHelper.ReplaceDbNull(drRecord("Urgent"), False))
		_WantsToSeeYou = CBool(DataHelper.ReplaceDbNull(drRecord("WantsToSeeYou"), False))
		_WillCallBack = CBool(DataHelper.ReplaceDbNull(drRecord("WillCallBack"), False))
		' Clears the dirty flag and drops any snapshot when reloading an edited or new object. It
		' has no effect on an object that was already clean.
		IsDirty = False
	End Sub 'FillData
#End Region ' Methods

#Region "Constructors"
	' Default constructor
	Public Sub New()
		MyBase.New()
		' Sets the field directly, so a new object is dirty without having a backup.
		m_IsDirty = True
	End Sub 'New

	' Constructor from DataRow
	Public Sub New(ByVal drRecord As DataRow)
		MyBase.New()
		' m_IsDirty starts as False here, so the object comes out clean.
		FillData(drRecord)
	End Sub 'New
#End Region ' Constructors

#Region "Serialization/Deserialization"
	' Class deserialization
	Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
		' Field initializers run after MyBase.New, so any field not reached below keeps its
		' declared default.
		MyBase.New()
		' The reads run in sequence. If one name is missing or cannot be converted, the exception
		' is discarded and every later field keeps its default.
		Try
			_Code = CStr(info.GetValue("Code", GetType(String)))
			_Active = CBool(info.GetValue("Active", GetType(Boolean)))
			_Description = CStr(info.GetValue("Description", GetType(String)))
			_Title = CStr(info.GetValue("Title", GetType(String)))
			_Date = CStr(info.GetValue("Date", GetType(String)))
			_Reference = CStr(info.GetValue("Reference", GetType(String)))
			_Quantity = CInt(info.GetValue("Quantity", GetType(Integer)))
			_Comment = CStr(info.GetValue("Comment", GetType(String)))
			' The key "bEnabled" must match the name written in GetObjectData. The lookup goes by
			' name, not by position.
			_Enabled = CBool(info.GetValue("bEnabled", GetType(Boolean)))
			_PrimaryKey = CInt(info.GetValue("PrimaryKey", GetType(Integer)))
			_Locked = CBool(info.GetValue("Locked", GetType(Boolean)))
			_SortOrder = CInt(info.GetValue("SortOrder", GetType(Integer)))
			_Deleted = CBool(info.GetValue("Deleted", GetType(Boolean)))
			_Hidden = CBool(info.GetValue("Hidden", GetType(Boolean)))
			_Published = CBool(info.GetValue("Published", GetType(Boolean)))
			_Notes = CStr(info.GetValue("Notes", GetType(String)))
			' The snapshot travels as a nested object, so a dirty object keeps its restore point
			' after deserialization.
			m_Backup = DirectCast(info.GetValue("Backup", GetType(FenroDexObject)), FenroDexObject)
			' The flag is read from the stream and not derived from whether Backup is present.
			m_IsDirty = CBool(info.GetValue("IsDirty", GetType(Boolean)))
			_CallerName = CStr(info.GetValue("CallerName", GetType(String)))
			_Company = CStr(info.GetValue("Company", GetType(String)))
			_Phone = CStr(info.GetValue("Phone", GetType(String)))
			_MobileNumber = CStr(info.GetValue("MobileNumber", GetType(String)))
			_FaxNumber = CStr(info.GetValue("FaxNumber", GetType(String)))
			_CallerEMail = CStr(info.GetValue("CallerEMail", GetType(String)))
			_Extension = CStr(info.GetValue("Extension", GetType(String)))
			_Message = CStr(info.GetValue("Message", GetType(String)))
			_Timestamp = CStr(info.GetValue("Timestamp", GetType(String)))
			_DateRead = CStr(info.GetValue("DateRead", GetType(String)))
			_SenderName = CStr(info.GetValue("SenderName", GetType(String)))
			_SenderID = CInt(info.GetValue("SenderID", GetType(Integer)))
			_RecipientID = CInt(info.GetValue("RecipientID", GetType(Integer)))
			_CallBack = CBool(info.GetValue("CallBack", GetType(Boolean)))
			_Telephoned = CBool(info.GetValue("Telephoned", GetType(Boolean)))
			_ReturnedCall = CBool(info.GetValue("ReturnedCall", GetType(Boolean)))
			_Urgent = CBool(info.GetValue("Urgent", GetType(Boolean)))
			_WantsToSeeYou = CBool(info.GetValue("WantsToSeeYou", GetType(Boolean)))
			_WillCallBack = CBool(info.GetValue("WillCallBack", GetType(Boolean)))
		Catch ex As Exception
		End Try
	End Sub 'New

	' Class serialization
	Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
		' Event subscribers are not added, so deserialized copies carry no handlers. Every name
		' written here must match a name read in the deserialization constructor.
		info.AddValue("Code", _Code)
		info.AddValue("Active", _Active)
		info.AddValue("Description", _Description)
		info.AddValue("Title", _Title)
		info.AddValue("Date", _Date)
		info.AddValue("Reference", _Reference)
		info.AddValue("Quantity", _Quantity)
		info.AddValue("Comment", _Comment)
		info.AddValue("bEnabled", _Enabled)
		info.AddValue("PrimaryKey", _PrimaryKey)
		info.AddValue("Locked", _Locked)
		info.AddValue("SortOrder", _SortOrder)
		info.AddValue("Deleted", _Deleted)
		info.AddValue("Hidden", _Hidden)
		info.AddValue("Published", _Published)
		info.AddValue("Notes", _Notes)
		info.AddValue("Backup", m_Backup)
		info.AddValue("IsDirty", m_IsDirty)
		info.AddValue("CallerName", _CallerName)
		info.AddValue("Company", _Company)
		info.AddValue("Phone", _Phone)
		info.AddValue("MobileNumber", _MobileNumber)
		info.AddValue("FaxNumber", _FaxNumber)
		info.AddValue("CallerEMail", _CallerEMail)
		info.AddValue("Extension", _Extension)
		info.AddValue("Message", _Message)
		info.AddValue("Timestamp", _Timestamp)
		info.AddValue("DateRead", _DateRead)
		info.AddValue("SenderName", _SenderName)
		info.AddValue("SenderID", _SenderID)
		info.AddValue("RecipientID", _RecipientID)
		info.AddValue("CallBack", _CallBack)
		info.AddValue("Telephoned", _Telephoned)
		info.AddValue("ReturnedCall", _ReturnedCall)
		info.AddValue("Urgent", _Urgent)
		info.AddValue("WantsToSeeYou", _WantsToSeeYou)
		info.AddValue("WillCallBack", _WillCallBack)
	End Sub 'GetObjectData
#End Region ' Serialization/Deserialization

#Region "FenroDexObject methods"
	Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
		' The returned instance is dirty and has no backup.
		Return New PhoneMessage2()
	End Function 'CreateNew

	Public Function TableName() As String Implements FenroDexObject.TableName
		' The same fixed name is returned for every instance.
		Return "Projects"
	End Function 'TableName

	Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
		' DirectCast throws InvalidCastException if the object is another FenroDexObject type. The
		' copy takes over the source's dirty flag but keeps this object's own backup.
		CopyFrom(DirectCast(ClassObject, PhoneMessage2))
	End Sub 'Assimilate

	Public Sub Initialize(ByVal DataRow As DataRow) Implements FenroDexObject.Initialize
		' Same load as FillData, including clearing the dirty state.
		FillData(DataRow)
	End Sub 'Initialize
#End Region	'FenroDexObject methods

#Region " Phone Message Properties "
	''' <summary>
	''' The aliases below read and write through other properties. Only this one reaches a tracking
	''' setter.
	''' </summary>
	Public Property PhoneMessageID() As Integer
		Get
			Return PrimaryKey
		End Get
		Set(ByVal Value As Integer)
			PrimaryKey = Value
		End Set
	End Property
	''' <summary>
	''' DateSent, FromEmployeeID, FromEmployeeName and ToEmployeeID forward to auto-properties, so
	''' assigning them marks nothing dirty and raises no event.
	''' </summary>
	Public Property DateSent() As String
		Get
			Return Timestamp
		End Get
		Set(ByVal Value As String)
			Timestamp = Value
		End Set
	End Property
	Public Property FromEmployeeID() As Integer
		Get
			Return SenderID
		End Get
		Set(ByVal Value As Integer)
			SenderID = Value
		End Set
	End Property
	Public Property FromEmployeeName() As String
		Get
			Return SenderName
		End Get
		Set(ByVal Value As String)
			SenderName = Value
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

	''' <summary>
	''' These auto-properties are copied, loaded and serialized with the rest. Editing them leaves
	''' IsDirty and m_Backup unchanged, so RestoreBackup can revert them only if a tracked property
	''' was changed first.
	''' </summary>
	Public Property CallerName As String = String.Empty
	Public Property Company As String = String.Empty
	Public Property Phone As String = String.Empty
	Public Property MobileNumber As String = String.Empty
	Public Property FaxNumber As String = String.Empty
	Public Property CallerEMail As String = String.Empty
	Public Property Extension As String = String.Empty
	Public Property Message As String = String.Empty
	Public Property Timestamp As String = String.Empty
	Public Property DateRead As String = String.Empty
	Public Property SenderName As String = String.Empty
	Public Property SenderID As Integer = 0
	Public Property RecipientID As Integer = 0
	Public Property CallBack As Boolean = False
	Public Property Telephoned As Boolean = False
	Public Property ReturnedCall As Boolean = False
	Public Property Urgent As Boolean = False
	Public Property WantsToSeeYou As Boolean = False
	Public Property WillCallBack As Boolean = False
#End Region

End Class 'PhoneMessage2
