' Holds one employee-attachment record for remoting: its key, owner key, file name and file bytes.
' Objects come from a DataRow through FillData or the DataRow constructor. They get their bytes
' from disk with LoadFile or from the Data setter, and go back to disk with SaveFile. The public
' setters mark the object dirty and raise a matching change event, while FillData, CopyFrom,
' LoadFile and ClearData write the fields directly and raise nothing. A single zero byte stands
' for "no data": the constructors and ClearData set it, and HasData tests for it. Serialization
' carries the five fields by name, so GetObjectData and the info constructor must use the same
' keys.
Imports System.IO
Imports System.Runtime.Serialization

<Serializable()> Public Class Attachment2
    Implements System.Runtime.Serialization.ISerializable
    Implements FenroDexObject

    Public Event OwnerKeyChanged As EventHandler
    Public Event PrimaryKeyChanged As EventHandler
    Public Event FileNameChanged As EventHandler
    Public Event DataChanged As EventHandler

    Private _AttachmentID As Integer
    Private _EmployeeID As Integer
    Private _Description As String
    ''' <summary>
    ''' The one-byte array {0} is the empty marker, and HasData reports false for it.
    ''' </summary>
    Private _Attachment() As Byte
    Private _Updated As Boolean

    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return _AttachmentID
        End Get
        Set(ByVal Value As Integer)
            ' Setting an equal key is ignored, with no event and no dirty flag; any other value,
            ' including 0, marks the object dirty first, so PrimaryKeyChanged handlers already see
            ' IsDirty True.
            If _AttachmentID <> Value Then
                IsDirty = True
                _AttachmentID = Value
                RaiseEvent PrimaryKeyChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backed by _EmployeeID, which FillData loads from the EmployeeID column, so the owner key
    ''' read here is that column's value.
    ''' </summary>
    Public Property ParentMessageID() As Integer
        Get
            Return _EmployeeID
        End Get
        Set(ByVal Value As Integer)
            If _EmployeeID <> Value Then
                _EmployeeID = Value
                IsDirty = True
                RaiseEvent OwnerKeyChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property FileName() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            If _Description <> Value Then
                IsDirty = True
                _Description = Value
                RaiseEvent FileNameChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property Data() As Byte()
        Get
            Return _Attachment
        End Get
        Set(ByVal Value() As Byte)

            ' There is no equality test here, so assigning even the same array marks the object
            ' dirty and raises DataChanged.
            IsDirty = True
            _Attachment = Value
            RaiseEvent DataChanged(Me, New EventArgs)
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return _Updated
        End Get
        Set(ByVal value As Boolean)
            If value <> _Updated Then
                _Updated = value
            End If
        End Set
    End Property

    Public ReadOnly Property Length() As Long
        Get
            Return _Attachment.Length
        End Get
    End Property

    Public Sub ClearData()
        _Attachment = New Byte() {0}
    End Sub

    Public Function HasData() As Boolean
        ' The test is Length > 1 rather than > 0 because the empty marker is one byte long, so a
        ' genuine one-byte file also reads as no data.
        Return Length > 1
    End Function

#Region " LoadFile and SaveFile "

    Public Sub LoadFile(ByVal FileName As String)
        Dim fs1 As FileStream
        Dim BytesInFile As Integer
        Dim File() As Byte

        If System.IO.File.Exists(FileName) Then
            fs1 = New FileStream(FileName, FileMode.Open, FileAccess.Read)
            ' ReDim takes the upper bound, hence the minus one: a 10-byte file gives bound 9 and a
            ' 10-element array, while an empty file gives bound -1 and a zero-length array.
            BytesInFile = CType(fs1.Length - 1, Integer)
            ReDim File(BytesInFile)
            fs1.Read(File, 0, File.Length)
            fs1.Close()
            ' This is a direct field write, so loading leaves IsDirty and DataChanged untouched,
            ' and a missing path leaves the current bytes in place.
            _Attachment = File
        End If
    End Sub

    Public Sub SaveFile(ByVal FileName As String)
        Dim fs1 As FileStream
        ' FileMode.Create truncates an existing file, so its whole content is replaced; a cleared
        ' attachment writes one zero byte.
        fs1 = New FileStream(FileName, FileMode.Create, FileAccess.Write)

        fs1.Write(_Attachment, 0, _Attachment.Length)
        fs1.Close()
    End Sub

#End Region

    Public Sub CopyFrom(ByVal ClassObject As Attachment2)
        _AttachmentID = ClassObject.PrimaryKey
        _EmployeeID = ClassObject.ParentMessageID
        _Description = ClassObject.FileName
        ' Copies the array reference, so both objects then share the same byte buffer; no events
        ' are raised and the dirty flag is taken from the source.
        _Attachment = ClassObject.Data
        _Updated = ClassObject.IsDirty
    End Sub

    Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
        ' The constructors start the key at 0, so only a key filled from the database or assigned
        ' later counts as stored.
        Return (PrimaryKey > 0)
    End Function

    Public Overrides Function ToString() As String
        Return (FileName)
    End Function

    Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData
        _AttachmentID = CInt(drRecord("EmployeeAttachmentID"))
        _EmployeeID = CInt(drRecord("EmployeeID"))
        ' The Description column may be DBNull, so it is passed through DataHelper.ReplaceDbNull
        ' with an empty-string fallback before CStr.
        _Description = CStr(DataHelper.ReplaceDbNull(drRecord("Description"), ""))
        ' _Attachment is not read from the row, so objects loaded this way keep whatever bytes
        ' they already held.
        _Updated = False
    End Sub

    Public Sub New()
        _AttachmentID = 0
        _EmployeeID = 0
        _Description = String.Empty
        ReDim _Attachment(0)
        _Attachment(0) = 0
        _Updated = False
        ' This runs after _Updated = False, so a freshly built object starts dirty, unlike one
        ' built from a row.
        IsDirty = True
    End Sub

    Public Sub New(ByVal drRecord As DataRow)
        ReDim _Attachment(0)
        _Attachment(0) = 0
        _AttachmentID = 0
        _EmployeeID = 0
        _Description = String.Empty
        _Updated = False
        ' The fields are reset first so the bytes hold the empty marker; FillData then sets key,
        ' owner and name and leaves the object clean.
        FillData(drRecord)
    End Sub

#Region "ISerializable implementation"

    ''' <summary>
    ''' Only these five values are written, so event subscribers are not carried over to the
    ''' deserialized copy.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("AttachmentID", _AttachmentID)
        info.AddValue("EmployeeID", _EmployeeID)
        info.AddValue("Description", _Description)
        info.AddValue("Attachment", _Attachment)
        info.AddValue("Updated", _Updated)
    End Sub

    ''' <summary>
    ''' The keys must match GetObjectData exactly, because GetValue throws when a key is missing.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        _AttachmentID = CInt(info.GetValue("AttachmentID", GetType(Integer)))
        _EmployeeID = CInt(info.GetValue("EmployeeID", GetType(Integer)))
        _Description = CStr(info.GetValue("Description", GetType(String)))
        _Attachment = CType(info.GetValue("Attachment", GetType(Byte())), Byte())
        _Updated = CBool(info.GetValue("Updated", GetType(Boolean)))
    End Sub

#End Region

#Region "FenroDexObject implementation"

    Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
        Return New Attachment2
    End Function

    Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
        ' CType throws InvalidCastException when the argument is not an Attachment2.
        CopyFrom(CType(ClassObject, Attachment2))
    End Sub

    ''' <summary>
    ''' An alias of FileName, so it shares the _Description field, its dirty flag and the
    ''' FileNameChanged event.
    ''' </summary>
    Public Property Description() As String
        Get
            Return FileName
        End Get
        Set(ByVal Value As String)
            FileName = Value
        End Set
    End Property

    Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize
        FillData(DataRow)
    End Sub

    Public Function TableName() As String Implements FenroDexObject.TableName
        Return "EmployeeAttachments"
    End Function

#End Region

#Region " Attachment Properties "
    ''' <summary>
    ''' Each alias in this region routes through PrimaryKey or Data, so dirty tracking and change
    ''' events still apply.
    ''' </summary>
    Public Property AttachmentID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
    Public Property FileData() As Byte()
        Get
            Return Data
        End Get
        Set(ByVal Value As Byte())
            Data = Value
        End Set
    End Property
    Public Property Content() As Byte()
        Get
            Return Data
        End Get
        Set(ByVal Value As Byte())
            Data = Value
        End Set
    End Property
#End Region

End Class
