' Holds one department record, a key and a description, for remoting. It is filled from a DataRow
' with DepartmentID and Description columns, or built empty and marked dirty. The two public
' setters mark the object dirty and raise a change event only when the value actually changes,
' while FillData and CopyFrom write the fields directly. Serialization stores the three fields
' under fixed names that the info constructor reads back.
Imports System.Runtime.Serialization

<Serializable()> Public Class Department
    Implements System.Runtime.Serialization.ISerializable
    Implements FenroDexObject

    Private _DepartmentID As Integer = 0
    Private _Description As String = String.Empty
    Private _Updated As Boolean = False 

    Public Event PrimaryKeyChanged As EventHandler
    Public Event DescriptionChanged As EventHandler

    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return _DepartmentID
        End Get
        Set(ByVal Value As Integer)
            If _DepartmentID <> Value Then
                ' The event fires before _Updated is set, so a PrimaryKeyChanged handler still
                ' sees the old dirty state; the Description setter uses the reverse order. Both
                ' events pass Nothing as their EventArgs.
                _DepartmentID = Value
                RaiseEvent PrimaryKeyChanged(Me, Nothing)
                _Updated = True
            End If
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            If _Description <> Value Then
                _Description = Value
                _Updated = True
                RaiseEvent DescriptionChanged(Me, Nothing)
            End If
        End Set
    End Property

    Public Property IsDirty() As Boolean
        Get
            Return _Updated
        End Get
        Set(ByVal Value As Boolean)
            ' A plain assignment that accepts either value and raises no event.
            _Updated = Value
        End Set
    End Property

    Public Sub CopyFrom(ByVal ClassObject As Department)
        _DepartmentID = ClassObject.PrimaryKey
        _Description = ClassObject.Description
        ' No events are raised, and the dirty flag is taken from the source.
        _Updated = ClassObject.IsDirty
    End Sub

    Public Overrides Function ToString() As String
        Return (Description)
    End Function

    Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData
        _DepartmentID = CInt(drRecord("DepartmentID"))
        ' CStr is applied with no DBNull substitute, so the row's Description must hold a non-null
        ' value.
        _Description = CStr(drRecord("Description"))
        _Updated = False
    End Sub

    Public Sub New()
        ' The field initializers have already set key 0 and an empty description, so only the
        ' dirty flag changes.
        IsDirty = True
    End Sub

    Public Sub New(ByVal drRecord As DataRow)
        ' No dirty flag is set here, because FillData ends with _Updated False, so row-loaded
        ' departments start clean.
        FillData(drRecord)
    End Sub

#Region "ISerializable implementation"

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("DepartmentID", _DepartmentID)
        info.AddValue("Description", _Description)
        info.AddValue("Updated", _Updated)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        _DepartmentID = CInt(info.GetValue("DepartmentID", GetType(Integer)))
        _Description = CStr(info.GetValue("Description", GetType(String)))
        _Updated = CBool(info.GetValue("Updated", GetType(Boolean)))
    End Sub

#End Region

#Region "FenroDexObject implementation"

    Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
        ' CType throws InvalidCastException for an argument that is not a Department.
        CopyFrom(CType(ClassObject, Department))
    End Sub

    Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
        Return New Department
    End Function


    Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
        ' Key 0 from the default constructor means the department is not yet stored.
        Return (_DepartmentID > 0)
    End Function

    Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize
        FillData(DataRow)
    End Sub

    Public Function TableName() As String Implements FenroDexObject.TableName
        Return "Departments"
    End Function

#End Region

#Region " Department Properties "
    Public Property DepartmentID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property
#End Region

End Class
