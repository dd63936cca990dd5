Imports System.Reflection
Public Class ReorderableListView
    Inherits System.Windows.Forms.ListView

    Public Sub New()
        ' no default 'Details mode'
        View = View.Details
        AllowColumnReorder = True
    End Sub

    Private Sub SaveColumnWidths()
        'Grab the container and add the tag to it
        Dim sMyKey As String = CType(GetContainerControl(), Control).Name & "." & Me.Name & Me.Tag
        Dim v As AssemblyTitleAttribute = Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly, GetType(AssemblyTitleAttribute))
        Dim clm As System.Windows.Forms.ColumnHeader
        For Each clm In Me.Columns
            SaveSetting(v.Title, sMyKey & clm.Index, "Width", clm.Width)
        Next
    End Sub
    ''' <summary>
    ''' Loads each column's saved width
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadColumnWidths()
        'Grab the container and add the tag to it
        Dim sMyKey As String = CType(GetContainerControl(), Control).Name & "." & Me.Name & Me.Tag
        Dim v As AssemblyTitleAttribute = Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly, GetType(AssemblyTitleAttribute))
        Dim clm As System.Windows.Forms.ColumnHeader
        For Each clm In Me.Columns
            clm.Width = GetSetting(v.Title, sMyKey & clm.Index, "Width", clm.Width)
        Next
    End Sub
    Public Sub SaveColumnOrder()
        ' stock this string the text of the column order
        Dim sOrder As String = ""
        ' we'll get an array of integers from the list showing column order
        Dim aOrder() As Integer = ColumnOrderNative.GetColumnOrder(Me)

        ' for each entry
        For i As Integer = aOrder.GetLowerBound(0) To aOrder.GetUpperBound(0)
            ' if we aren't at the start, add a comma
            If sOrder.Length > 0 Then sOrder += ","
            ' add the column index out of the depths of the list
            sOrder += aOrder(i).ToString
        Next
        ' Create the registry key
        Dim v As AssemblyTitleAttribute = Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly, GetType(AssemblyTitleAttribute))
        Dim sMyKey As String = CType(GetContainerControl(), Control).Name & "." & Me.Name
        sMyKey &= Me.Tag
        SaveSetting(v.Title, sMyKey, "Order", sOrder)
        SaveColumnWidths()
    End Sub
    Public Sub LoadColumnOrder()
        ' grab the assembly for the AppTitle
        Dim v As AssemblyTitleAttribute = Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly, GetType(AssemblyTitleAttribute))

        ' create the appsetting key
        Dim sMyKey As String = CType(GetContainerControl(), Control).Name & "." & Me.Name
        sMyKey &= Me.Tag

        ' now, get the order settings
        Dim sOrder As String = GetSetting(v.Title, sMyKey, "Order", "")
        ' if there were no earlier settings, then set me and exit
        If sOrder <= "" Then
            LoadColumnWidths()
            Exit Sub
        End If

        ' parse the ordering by comma
        Dim sOrderArray() As String = Split(sOrder, ",", -1, CompareMethod.Binary)
        Dim ord(sOrderArray.GetUpperBound(0)) As Integer
        ' stock the integer array with the setting value per column
        For i As Integer = sOrderArray.GetLowerBound(0) To sOrderArray.GetUpperBound(0)
            ord(i) = Val(sOrderArray(i))
        Next
        ColumnOrderNative.ApplyColumnOrder(Me, ord)
        LoadColumnWidths()
    End Sub
    Public Sub ResetColumnWidths()
        For Each oColumn As System.Windows.Forms.ColumnHeader In Columns
            oColumn.Width = -2
        Next
    End Sub
    Public Class ColumnOrderNative
        ' Mono has no user32 list-view messages: the header's DisplayIndex holds the order
        Public Shared Function GetColumnOrder(ByVal lv As System.Windows.Forms.ListView) As Integer()
            Dim aOrder(lv.Columns.Count - 1) As Integer
            For Each clm As System.Windows.Forms.ColumnHeader In lv.Columns
                aOrder(clm.DisplayIndex) = clm.Index
            Next
            Return aOrder
        End Function

        <System.Runtime.InteropServices.DllImport("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, EntryPoint:="SendMessageA", ExactSpelling:=True, SetLastError:=True)> _
        Private Shared Function ListViewColumnOrder(ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer

        End Function

        Public Shared Sub ApplyColumnOrder(ByVal lv As System.Windows.Forms.ListView, ByVal aOrder() As Integer)
            If aOrder.Length < 1 Then Exit Sub
            If aOrder.Length > lv.Columns.Count Then Exit Sub
            ' All right then, here we go...
            Dim retValue As Integer
            Dim LVM_SETCOLUMNORDERARRAY As Integer = &H1000 + 58

            Try
                retValue = ListViewColumnOrder(lv.Handle.ToInt32, LVM_SETCOLUMNORDERARRAY, aOrder.Length, aOrder(0))
            Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            End Try

            If retValue.Equals(0) Then
                ' Error in proc call (Mono has no user32 list view): set each column's DisplayIndex instead
                For i As Integer = 0 To aOrder.Length - 1
                    lv.Columns(aOrder(i)).DisplayIndex = i
                Next
            Else
                lv.Refresh()
            End If
        End Sub
    End Class

End Class
