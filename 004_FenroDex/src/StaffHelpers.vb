' Shared helpers for the staff client: list and combo box upkeep, local attachment files, size
' reports, environment and registration checks, password hashing, and per-type validation
' messages. The combo box helpers match FenroDexObject items by PrimaryKey, so AddOrUpdateItem and
' RemoveItemFromList add, refresh or drop entries by key. Attachment files live in an Attachments
' folder beside the assembly, named by attachment Id with a .dat extension. Saving and loading
' create that folder first, while deleting only removes files that exist. The validation overloads
' return an empty string when nothing is wrong and one CrLf-terminated line per problem otherwise.
Imports System.IO
Imports Messenger
Imports RemotingObjects

Friend Module StaffHelpers

#Region " Variables "

    ''' <summary>
    ''' Equals 1024 × 1024; FormatByteSize divides by it for the MiB range.
    ''' </summary>
    Public Const BytesPerMegabyte As Long = 1048576
    Public Const ApplicationName As String = "FenroDex"
    Public Const KeyColumn As String = "KEY"
    Public Const IdColumn As String = "ID"
    Public Const EmailColumn As String = "EMAIL"

#End Region

#Region " ListView "
    Public Sub AutoSizeColumns(ByVal lvw As ListView)
        For Each ch As System.Windows.Forms.ColumnHeader In lvw.Columns
            ' A width of -2 makes the ListView size each column to its header text instead of a
            ' fixed pixel width.
            ch.Width = -2
        Next
    End Sub
#End Region

#Region " Reports "
    ''' <summary>
    ''' Builds a short text for one filestore from two report queries, allocated bytes and used
    ''' bytes, each shown only when it exceeds AppSettings.MinMemoryBytes. A query counts only when
    ''' it returns exactly one row; a missing row or a DBNull value leaves the figure at 0, which
    ''' never passes the threshold. When neither figure passes, the result is an empty string.
    ''' </summary>
    Public Function GetReportText(ByVal FilestoreID As Integer) As String
        Dim bytesAvailable As Long
        Dim ds As DataSet
        Dim returnString As String = String.Empty
        Dim remObj As ReportService = AppState.EmployeeService

        ds = remObj.GetReportDataSet(ReportService.ReportKind.FilestoreAllocated, "PrimaryKey=" & CStr(FilestoreID))
        If ds.Tables(0).Rows.Count = 1 Then bytesAvailable = CLng(ResourceHelper.DbNullToDefault(ds.Tables(0).Rows(0).Item("allocatedBytes"), 0))

        If bytesAvailable > AppSettings.MinMemoryBytes Then
            returnString = "[" & FormatByteSize(bytesAvailable) & " available, minimum " & FormatByteSize(AppSettings.MinMemoryBytes) & "]"
        End If

        ' Reset so that a missing row in the second query cannot reuse the allocated figure.
        bytesAvailable = 0
        ds = AppState.EmployeeService.GetReportDataSet(ReportService.ReportKind.FilestoreUsed, "PK=" & CStr(FilestoreID))
        With ds.Tables(0).Rows
            If .Count = 1 Then
                bytesAvailable = CLng(ResourceHelper.DbNullToDefault(ds.Tables(0).Rows(0).Item("sumbytes"), 0))
            End If
        End With

        If bytesAvailable > AppSettings.MinMemoryBytes Then
            ' Unlike the first segment, the minimum is shown as a raw byte count here; with a
            ' minimum of 1048576 this gives text such as "[1.50GiB used, minimum 1048576 bytes]".
            returnString = returnString & "[" & FormatByteSize(bytesAvailable) & " used, minimum " & AppSettings.MinMemoryBytes.ToString() & " bytes]"
        End If

        Return returnString
    End Function
#End Region

#Region " Environment "

    ''' <summary>
    ''' Returns True only on the NT platform with major version 5 and minor version 0, 1 or 2. Any
    ''' other minor, major or platform leaves the Select blocks, and the function ends with its
    ''' default value, False.
    ''' </summary>
    Public Function IsWindowsXp() As Boolean
        Select Case System.Environment.OSVersion.Platform
            Case PlatformID.Win32S, PlatformID.Win32Windows
                Return False
            Case PlatformID.Win32NT
                Select Case System.Environment.OSVersion.Version.Major
                    Case 5
                        Select Case System.Environment.OSVersion.Version.Minor
                            Case 0, 1, 2
                                Return True
                            Case Else
                                Exit Select
                        End Select
                    Case Else
                        Return False
                End Select
            Case Else
        End Select
    End Function

    ''' <summary>
    ''' Reads a stored registration name and code from the per-user settings store under the product
    ''' name and reports whether LicenseValidator accepts the code. Both values must be non-empty. A
    ''' rejected code, or an exception whose message goes to the console, reaches End Function and
    ''' returns the default False.
    ''' </summary>
    Public Function ReadStoredFlag() As Boolean
        Dim registrationCode As String
        Dim registrationName As String = String.Empty
        registrationCode = String.Empty
        Try
            registrationName = GetSetting(Application.ProductName, "Registration", "Name", String.Empty)
            registrationCode = GetSetting(Application.ProductName, "Registration", "Code", String.Empty)
            If registrationName <> String.Empty And registrationCode <> String.Empty Then
                Dim validator As New LicenseValidator("LICENSE_KEY_PLACEHOLDER")
                If validator.IsValid(registrationCode) Then
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Function

#End Region

#Region " File Procedures "

    ''' <summary>
    ''' Writes to the data folder as Id plus ".dat"; LoadItemFile builds the same name, so a saved
    ''' file is read back only by an attachment with the same Id.
    ''' </summary>
    Public Sub SaveItemFile(ByRef attachment As Attachment2)
        Dim fileName As String
        Dim folder As String = EnsureDataFolder()
        fileName = folder & attachment.Id.ToString() & ".dat"
        attachment.SaveFile(fileName)
    End Sub

    Public Sub LoadItemFile(ByRef attachment As Attachment2)
        Dim fileName As String
        Dim folder As String = EnsureDataFolder()
        fileName = folder & attachment.Id.ToString() & ".dat"
        attachment.LoadFile(fileName)
    End Sub

    ''' <summary>
    ''' Returns the Attachments folder path with a trailing backslash, creating the folder on first
    ''' use; callers append the file name directly.
    ''' </summary>
    Public Function EnsureDataFolder() As String
        Dim folder As String = AppSettings.GetAssemblyDirectory() & "Attachments\"
        If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Builds the same path as EnsureDataFolder but does not create the folder; attachments with no
    ''' file on disk are skipped.
    ''' </summary>
    Public Sub DeleteItemFiles(ByVal message As Message2)
        Dim attachment As Attachment2
        Dim fileName As String
        Dim folder As String = AppSettings.GetAssemblyDirectory() & "Attachments\"
        For Each attachment In message.Attachments
            fileName = folder & attachment.Id.ToString() & ".dat"
            If File.Exists(fileName) Then
                File.Delete(fileName)
            End If
        Next
    End Sub
#End Region

#Region " User Interface Procedures "

    ''' <summary>
    ''' Selects the first item whose PrimaryKey equals pkid; if none matches, the selection is left
    ''' unchanged. Every item must be a FenroDexObject, because the For Each casts each one.
    ''' </summary>
    Public Sub SelectItemByKey(ByVal cbo As System.Windows.Forms.ComboBox, ByVal pkid As Integer)
        For Each obj As FenroDexObject In cbo.Items
            If (obj.PrimaryKey = pkid) Then
                cbo.SelectedItem = obj
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the selected item's PrimaryKey, or 0 when nothing is selected, since Nothing
    ''' converts to 0 for an Integer; a key of 0 and an empty selection give the same result.
    ''' </summary>
    Public Function GetSelectedKey(ByVal cbo As System.Windows.Forms.ComboBox) As Integer
        If Not cbo.SelectedItem Is Nothing Then
            Dim obj As FenroDexObject = CType(cbo.SelectedItem, FenroDexObject)
            Return obj.PrimaryKey
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Removes the first item with the same PrimaryKey as swo and skips items of other types. If
    ''' the removed item was selected, the selection moves to the first remaining item, or stays
    ''' empty when the list is now empty.
    ''' </summary>
    Public Sub RemoveItemFromList(ByVal cbo As System.Windows.Forms.ComboBox, ByVal swo As FenroDexObject)
        Dim swoLast As FenroDexObject
        Dim intLast As Integer
        Dim toReselect As Boolean = False
        For intLast = 0 To cbo.Items.Count - 1
            If TypeOf (cbo.Items(intLast)) Is FenroDexObject Then
                swoLast = CType(cbo.Items(intLast), FenroDexObject)
                If swoLast.PrimaryKey = swo.PrimaryKey Then
                    ' Checked before RemoveAt, because afterwards the item is gone and the
                    ' comparison is no longer possible.
                    If cbo.SelectedItem Is cbo.Items.Item(intLast) Then
                        toReselect = True
                    End If
                    cbo.Items.RemoveAt(intLast)
                    ' Leaving at once also avoids indexing past the end, since the loop bound was
                    ' fixed before the removal shrank the list.
                    Exit For
                End If
            End If
        Next
        If toReselect = True Then
            If cbo.Items.Count > 0 Then
                cbo.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the item with the same PrimaryKey in place, or appends swo when none exists. The
    ''' existing instance is kept and takes swo's values through Assimilate, so other references to
    ''' it stay current; swo itself is added only when it is new.
    ''' </summary>
    Public Sub AddOrUpdateItem(ByVal cbo As System.Windows.Forms.ComboBox, ByVal swo As FenroDexObject)

        Dim swoLast As FenroDexObject
        Dim intLast As Integer
        Dim booExisted As Boolean
        Dim booSelectedExisting As Boolean = False

        For intLast = 0 To cbo.Items.Count - 1
            If TypeOf (cbo.Items(intLast)) Is FenroDexObject Then
                swoLast = CType(cbo.Items.Item(intLast), FenroDexObject)
                If swoLast.PrimaryKey = swo.PrimaryKey Then

                    booExisted = True

                    If swoLast Is cbo.SelectedItem Then booSelectedExisting = True

                    swoLast.Assimilate(swo)
                    ' Removing and reinserting at the same index makes the combo box redraw the
                    ' entry with its updated text. Removing a selected item clears the selection,
                    ' which is why the next lines restore it.
                    cbo.Items.Remove(swoLast)
                    cbo.Items.Insert(intLast, swoLast)
                    If booSelectedExisting Then cbo.SelectedItem = swoLast
                    Exit For
                End If
            End If
        Next

        If Not booExisted Then
            cbo.Items.Add(swo)
        End If

    End Sub

#End Region

    Public Function GetDefaultCount() As Integer
        Return 3
    End Function

    ''' <summary>
    ''' Chooses the unit by the number of characters in the decimal string, not by powers of 1024.
    ''' For example, 1000 has 4 digits and becomes "0.98KiB", 999999 becomes "976.56KiB", 1048576
    ''' has 7 digits and becomes "1.00MiB", and 999 stays "999 bytes". A minus sign counts as a
    ''' character, and values of 13 or more characters fall to showBusted, where the function
    ''' returns Nothing.
    ''' </summary>
    Public Function FormatByteSize(ByVal bytes As Long) As String

        Select Case bytes.ToString.Length
            Case 10, 11, 12 'GiB
                GoTo showGiB
            Case 7, 8, 9 'MiB
                GoTo showMiB
            Case 4, 5, 6 'KiB
                GoTo showKiB
            Case 1, 2, 3 'bytes
                GoTo showBytes
            Case Else
                GoTo showBusted
        End Select

showGiB:
        Return FormatNumber(bytes / 1073741824, 2) + "GiB"

showMiB:
        Return FormatNumber(bytes / BytesPerMegabyte, 2) + "MiB"

showKiB:
        Return FormatNumber(bytes / 1024, 2) + "KiB"

showBytes:
        Return bytes.ToString + " bytes"

showBusted:

    End Function

#Region " Text Helpers "

    ''' <summary>
    ''' HashPassword and VerifyPassword pass the same fixed "FenroDex" argument to StringHelper, so
    ''' a hash is checked with matching input; keep the two in step.
    ''' </summary>
    Public Function HashPassword(ByVal Password As String) As String
        Return StringHelper.HashText(Password, "FenroDex", Nothing)
    End Function

    Public Function VerifyPassword(ByVal Password As String, ByVal StoredPassword As String) As Boolean
        Return StringHelper.VerifyHash(Password, "FenroDex", StoredPassword)
    End Function

    Public Function FormatBooleanText(ByVal booBoolean As Boolean) As String
        If booBoolean Then
            Return "Yes"
        Else
            Return "No"
        End If
    End Function

#End Region

#Region " Validation Messages "

    ''' <summary>
    ''' Dispatches on the runtime type to the matching overload; the CType on each call makes
    ''' overload resolution pick the typed version instead of calling this one again. The checks run
    ''' in order and the first match wins; any other type yields an empty string.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As FenroDexObject) As String
        If TypeOf (e) Is Employee2 Then
            Return GetValidationErrors(CType(e, Employee2))
        End If

        If TypeOf (e) Is Alert Then Return GetValidationErrors(CType(e, Alert))
        If TypeOf (e) Is Department Then Return GetValidationErrors(CType(e, Department))
        If TypeOf (e) Is Message2 Then Return GetValidationErrors(CType(e, Message2))
        If TypeOf (e) Is PhoneMessage2 Then Return GetValidationErrors(CType(e, PhoneMessage2))
        If TypeOf (e) Is Position Then Return GetValidationErrors(CType(e, Position))
        If TypeOf (e) Is ToDoItem Then Return GetValidationErrors(CType(e, ToDoItem))

        Return String.Empty

    End Function

    ''' <summary>
    ''' Collects one line per failed rule, so an empty result means the employee passed. The
    ''' department and organization need IDs above 0, and the name and password fields must hold
    ''' more than whitespace.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As Employee2) As String
        Dim _message As String = String.Empty

        With e
            If .DepartmentID <= 0 Then
                _message += "Must select a department." & vbCrLf
            End If

            If .OrganizationID <= 0 Then
                _message += "Must select an organization." & vbCrLf
            End If

            If .FirstName.Trim.Length = 0 Then
                _message += "Must enter a first name." & vbCrLf
            End If

            If .LastName.Trim.Length = 0 Then
                _message += "Must enter a last name." & vbCrLf
            End If

            If .UserName.Trim.Length = 0 Then
                _message += "Must enter a name." & vbCrLf
            End If

            If .Password.Trim.Length = 0 Then
                _message += "Must enter the security password." & vbCrLf
            End If
        End With

        Return _message
    End Function

    ''' <summary>
    ''' Besides checking the days and the text, it fills a missing creator (an ID of 0 or less) with
    ''' the current employee, so calling it changes the alert.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As Alert) As String
        Dim _message As String = String.Empty

        With e
            If .Days <= 0 Then
                _message += "Must enter a positive number of days." & vbCrLf
            End If

            If .CreatedByID <= 0 Then
                .CreatedByID = AppState.CurrentEmployee.EmployeeID
            End If

            If .AlertText.Trim.Length = 0 Then
                _message += "Must enter a valid alert message." & vbCrLf
            End If
        End With

        Return _message
    End Function

    ''' <summary>
    ''' A description made only of whitespace fails; the Position overload applies the same rule.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As Department) As String
        Dim _message As String = String.Empty

        With e
            If .Description.Trim.Length <= 0 Then
                _message += "Must enter a description." & vbCrLf
            End If
        End With

        Return _message
    End Function

    Public Function GetValidationErrors(ByVal e As Position) As String
        Dim _message As String = String.Empty

        With e
            If .Description.Trim.Length <= 0 Then
                _message += "Must enter a description." & vbCrLf
            End If
        End With

        Return _message
    End Function

    ''' <summary>
    ''' Fails only when both the subject and the body are blank after trimming; either one alone is
    ''' enough.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As Message2) As String
        Dim _message As String = String.Empty

        With e
            If .Subject.Trim.Length = 0 And .Body.Trim.Length = 0 Then
                _message += "Must enter a subject or a message." & vbCrLf
            End If
        End With

        Return _message
    End Function

    ''' <summary>
    ''' Fails only when all four fields are blank; any one of caller name, company, phone or message
    ''' is enough to pass.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As PhoneMessage2) As String
        Dim _message As String = String.Empty

        With e
            If .CallerName.Trim.Length = 0 And .Company.Trim.Length = 0 And .Phone.Trim.Length = 0 And .Message.Trim.Length = 0 Then
                _message += "Must enter the caller's details or a message." & vbCrLf
            End If
        End With

        Return _message
    End Function

    ''' <summary>
    ''' Like the alert overload, it writes to the item: an unassigned item (an ID of 0 or less) goes
    ''' to the current employee. The due date must pass IsDate, and a subject or a body is required.
    ''' </summary>
    Public Function GetValidationErrors(ByVal e As ToDoItem) As String
        Dim _message As String = String.Empty

        With e
            If .AssignedToID <= 0 Then
                .AssignedToID = AppState.CurrentEmployee.EmployeeID
            End If

            If Not IsDate(.DueDate) Then
                _message += "Must enter a valid due date." & vbCrLf
            End If

            If .Subject.Trim.Length = 0 And .Body.Trim.Length = 0 Then
                _message += "Must enter a subject or a description." & vbCrLf
            End If
        End With

        Return _message
    End Function

#End Region

End Module
