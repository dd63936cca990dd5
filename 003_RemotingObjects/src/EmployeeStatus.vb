' Holds one employee status record in memory, loaded from a DataRow, copied from another instance,
' or rebuilt from serialized data when it is sent between processes. The public setters change a
' field only when the value differs; they then mark the object dirty and raise the matching change
' event. FillData, CopyFrom and the serialization constructor write the fields directly, so they
' raise no events. FillData ends by clearing the dirty flag while the parameterless constructor
' sets it, so a record read from a row starts clean and a new one starts unsaved. The
' FenroDexObject members hand off to these routines so that generic code can create, fill and
' merge records.
Option Strict On
Imports System
Imports System.Data
Imports System.Runtime.Serialization

#Region " EmployeeStatus "

<Serializable()> _
Public Class EmployeeStatus
    Implements ISerializable, FenroDexObject


#Region " Events "

    Public Event DescriptionChanged As EventHandler
    Public Event LockedChanged As EventHandler
    Public Event VisibleChanged As EventHandler
    Public Event DefaultChanged As EventHandler
    Public Event ActiveChanged As EventHandler
    Public Event PrimaryKeyChanged As EventHandler
#End Region

#Region " Class Member Declarations "
    ''' <summary>
    ''' Fields behind the change-tracked properties; the colour and flag values further down are
    ''' auto-implemented properties whose hidden backing fields (_ForeColor and so on) are written
    ''' directly by CopyFrom, FillData and the serialization constructor.
    ''' </summary>
    Private _IsActive As Boolean = False, _Description As String = String.Empty, _
        _PrimaryKey As Integer = 0, _IsDefault As Boolean = False, _IsVisible As Boolean = False, _
        _IsLocked As Boolean = False, _IsDirty As Boolean = False
#End Region

#Region " Properties "

    ''' <summary>
    ''' Assigning the current value leaves IsDirty and the event untouched, as in every setter here;
    ''' EmployeeStatusID routes through this setter too.
    ''' </summary>
    Public Property PrimaryKey() As Integer Implements FenroDexObject.PrimaryKey
        Get
            Return _PrimaryKey
        End Get
        Set(ByVal value As Integer)
            If _PrimaryKey <> value Then
                _PrimaryKey = value
                IsDirty = True
                RaiseEvent PrimaryKeyChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return _IsActive
        End Get
        Set(ByVal Value As Boolean)
            If _IsActive <> Value Then
                _IsActive = Value
                IsDirty = True
                RaiseEvent ActiveChanged(Me, New EventArgs)
            End If
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and an empty string as equal, so changing
            ' Description from Nothing to String.Empty neither marks the object dirty nor raises
            ' DescriptionChanged.
            If _Description <> value Then
                _Description = value
                IsDirty = True
                RaiseEvent DescriptionChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsDefault() As Boolean
        Get
            Return _IsDefault
        End Get
        Set(ByVal Value As Boolean)
            If Value <> _IsDefault Then
                _IsDefault = Value
                IsDirty = True
                RaiseEvent DefaultChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property IsVisible() As Boolean
        Get
            Return _IsVisible
        End Get
        Set(ByVal Value As Boolean)
            ' Compares through the getter rather than the field; both return the same value, so
            ' the effect matches the other setters.
            If Value = IsVisible Then
                Exit Property
            End If
            _IsVisible = Value
            IsDirty = True
            RaiseEvent VisibleChanged(Me, New EventArgs)
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal Value As Boolean)
            If Value <> IsLocked Then
                _IsLocked = Value
                IsDirty = True
                RaiseEvent LockedChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain flag with no event; the setters above only ever set it True, FillData is the only
    ''' place in this class that sets it back to False, and CopyFrom and deserialization carry it
    ''' over unchanged.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return _IsDirty
        End Get
        Set(ByVal Value As Boolean)
            _IsDirty = Value
        End Set
    End Property
#End Region

#Region " CopyFrom "
    ''' <summary>
    ''' Copies every field straight from theFrom without going through the setters, so no change
    ''' events fire and the dirty flag takes the source's value rather than becoming True; passing
    ''' Nothing throws a NullReferenceException at the first member access.
    ''' </summary>
    Public Sub CopyFrom(ByVal theFrom As EmployeeStatus)

        With theFrom

            _IsActive = .IsActive
            _Description = .Description
            _PrimaryKey = .PrimaryKey
            _IsDefault = .IsDefault
            _IsVisible = .IsVisible
            _IsLocked = .IsLocked
            _IsDirty = .IsDirty
            _ForeColor = .ForeColor
            _BackColor = .BackColor
            _IsAvailable = .IsAvailable
            _RequiresDueBack = .RequiresDueBack
            _Required = .Required
            _IsCurrent = .IsCurrent

        End With
    End Sub
#End Region

    ''' <summary>
    ''' A key above zero marks a saved row: a new instance keeps the default 0 and returns False,
    ''' and a negative key also returns False.
    ''' </summary>
    Public Function ExistsInDB() As Boolean Implements FenroDexObject.ExistsInDB
        Return PrimaryKey > 0
    End Function

#Region " ToString "
    Public Overrides Function ToString() As String
        Return Description
    End Function
#End Region

#Region " FillData "
    ''' <summary>
    ''' Maps database columns onto properties, some under different names: IsActive is the negation
    ''' of InActive, IsVisible comes from CanLogIn and IsLocked from CanRestartClient. InActive,
    ''' EmployeeStatusID, UseAsDefault, CanLogIn and CanRestartClient are cast directly, so a DBNull
    ''' in any of them raises an InvalidCastException.
    ''' </summary>
    Public Sub FillData(ByVal drRecord As DataRow) Implements FenroDexObject.FillData

        With drRecord

            _IsActive = Not CType(.Item("InActive"), Boolean)
            _Description = CType(DataHelper.ReplaceDbNull(.Item("Description"), Nothing), String)
            _PrimaryKey = CType(.Item("EmployeeStatusID"), Integer)
            _IsDefault = CType(.Item("UseAsDefault"), Boolean)
            _IsVisible = CType(.Item("CanLogIn"), Boolean)
            _IsLocked = CType(.Item("CanRestartClient"), Boolean)
            _ForeColor = CInt(DataHelper.ReplaceDbNull(drRecord("ForeColor"), 0))
            _BackColor = CInt(DataHelper.ReplaceDbNull(drRecord("BackColor"), 0))
            _IsAvailable = CBool(DataHelper.ReplaceDbNull(drRecord("IsAvailable"), False))
            _RequiresDueBack = CBool(DataHelper.ReplaceDbNull(drRecord("RequiresDueBack"), False))
            _Required = CBool(DataHelper.ReplaceDbNull(drRecord("Required"), False))
            _IsCurrent = CBool(DataHelper.ReplaceDbNull(drRecord("IsCurrent"), False))

            ' Set last so that a freshly loaded record reads as unchanged; the direct field writes
            ' above never touch the flag.
            IsDirty = False

        End With

    End Sub
#End Region

#Region " Constructors "
    Public Sub New()

        ' A record built without a row has nothing persisted yet, so it starts dirty; its key
        ' stays 0 and ExistsInDB returns False.
        IsDirty = True

    End Sub

    Public Sub New(ByVal drRecord As DataRow)

        FillData(drRecord)

    End Sub

#End Region

#Region " Serialization "
    ''' <summary>
    ''' Reads each value under the key GetObjectData wrote it with, and several keys differ from
    ''' their field names (UseAsDefault holds _IsActive, InActive holds _IsDefault), so renaming a
    ''' key or a field means changing both methods together.
    ''' </summary>
    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)

        MyBase.New()

        Try

            _IsActive = CType(info.GetValue("UseAsDefault", GetType(Boolean)), Boolean)
            _Description = CType(info.GetValue("Description", GetType(String)), String)
            _PrimaryKey = CType(info.GetValue("EmployeeStatusID", GetType(Integer)), Integer)
            _IsDefault = CType(info.GetValue("InActive", GetType(Boolean)), Boolean)
            _IsVisible = CType(info.GetValue("CanLogIn", GetType(Boolean)), Boolean)
            _IsLocked = CType(info.GetValue("CanRestartClient", GetType(Boolean)), Boolean)
            ' The dirty flag travels with the object under the key Revised, so the rebuilt copy
            ' keeps its unsaved state.
            _IsDirty = CType(info.GetValue("Revised", GetType(Boolean)), Boolean)
            _ForeColor = CInt(info.GetValue("ForeColor", GetType(Integer)))
            _BackColor = CInt(info.GetValue("BackColor", GetType(Integer)))
            _IsAvailable = CBool(info.GetValue("IsAvailable", GetType(Boolean)))
            _RequiresDueBack = CBool(info.GetValue("RequiresDueBack", GetType(Boolean)))
            _Required = CBool(info.GetValue("Required", GetType(Boolean)))
            _IsCurrent = CBool(info.GetValue("IsCurrent", GetType(Boolean)))

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes the thirteen values the serialization constructor reads back; the two lists must stay
    ''' in step.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData

        info.AddValue("UseAsDefault", _IsActive)
        info.AddValue("Description", _Description)
        info.AddValue("EmployeeStatusID", _PrimaryKey)
        info.AddValue("InActive", _IsDefault)
        info.AddValue("CanLogIn", _IsVisible)
        info.AddValue("CanRestartClient", _IsLocked)
        info.AddValue("Revised", _IsDirty)
        info.AddValue("ForeColor", _ForeColor)
        info.AddValue("BackColor", _BackColor)
        info.AddValue("IsAvailable", _IsAvailable)
        info.AddValue("RequiresDueBack", _RequiresDueBack)
        info.AddValue("Required", _Required)
        info.AddValue("IsCurrent", _IsCurrent)

    End Sub

    ''' <summary>
    ''' Interface entry point for filling from a row; same effect as FillData, including clearing
    ''' the dirty flag.
    ''' </summary>
    Public Sub Initialize(ByVal DataRow As System.Data.DataRow) Implements FenroDexObject.Initialize
        FillData(DataRow)
    End Sub

    ''' <summary>
    ''' Returns a blank instance through the parameterless constructor, so it starts dirty with key
    ''' 0.
    ''' </summary>
    Public Function CreateNew() As FenroDexObject Implements FenroDexObject.CreateNew
        Return New EmployeeStatus
    End Function

    Public Sub Assimilate(ByVal ClassObject As FenroDexObject) Implements FenroDexObject.Assimilate
        ' The cast throws an InvalidCastException if ClassObject is a FenroDexObject of another
        ' type.
        CopyFrom(CType(ClassObject, EmployeeStatus))
    End Sub

    Public Function TableName() As String Implements FenroDexObject.TableName
        Return "EmployeeStatus"
    End Function

#End Region

#Region " Employee Status Properties "
    ''' <summary>
    ''' Alias for PrimaryKey under the column's name, with the same change detection and
    ''' PrimaryKeyChanged event.
    ''' </summary>
    Public Property EmployeeStatusID() As Integer
        Get
            Return PrimaryKey
        End Get
        Set(ByVal Value As Integer)
            PrimaryKey = Value
        End Set
    End Property

    ''' <summary>
    ''' These auto-implemented properties raise no change events and leave IsDirty alone when set.
    ''' </summary>
    Public Property ForeColor As Integer = 0
    Public Property BackColor As Integer = 0
    Public Property IsAvailable As Boolean = False
    Public Property RequiresDueBack As Boolean = False
    Public Property Required As Boolean = False
    Public Property IsCurrent As Boolean = False
#End Region

End Class
#End Region
