Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports RemotingObjects

Public Class RecordTests

    ' The server hands these to the clients (and back) through remoting's BinaryFormatter.
    <Fact>
    Public Sub RecordsArriveWholeThroughTheRemotingSerializer()
        Dim Sales As New Department With {.DepartmentID = 3, .Description = "Sales"}
        Dim Away As New EmployeeStatus With {.EmployeeStatusID = 2, .Description = "Away", .IsAvailable = True, .RequiresDueBack = True, .ForeColor = 255}
        Dim Ann As New Employee2 With {.EmployeeID = 7, .FirstName = "Ann", .LastName = "Lee", .UserName = "ann", .Password = "pw", .IsAdministrator = True, .CanChat = True, .IsOnline = True}
        Ann.Department = Sales
        Ann.Status = Away

        Dim Employee As Employee2 = Trip(Ann)
        Assert.Equal({"7", "Ann Lee", "ann", "pw", "Sales", "3", "Away", "2"}, {CStr(Employee.EmployeeID), Employee.FullName, Employee.UserName, Employee.Password, Employee.Department.Description, CStr(Employee.DepartmentID), Employee.Status.Description, CStr(Employee.StatusID)})
        Assert.True(Employee.IsAdministrator And Employee.CanChat And Employee.IsOnline And Employee.Status.RequiresDueBack)

        Dim Status As EmployeeStatus = Trip(Away)
        Assert.True(Status.IsAvailable And Status.ForeColor = 255 And Status.EmployeeStatusID = 2)

        Dim File As Attachment2 = Trip(New Attachment2 With {.AttachmentID = 5, .FileName = "a.txt", .FileData = New Byte() {1, 2, 3}, .ParentMessageID = 9})
        Assert.Equal({"5", "a.txt", "3", "9"}, {CStr(File.ID), File.FileName, CStr(File.FileData.Length), CStr(File.ParentMessageID)})

        Dim Call1 As PhoneMessage2 = Trip(New PhoneMessage2 With {.PhoneMessageID = 4, .CallerName = "Bob", .Company = "Acme", .Message = "{\rtf1 call}", .Urgent = True, .ToEmployeeID = 7, .FromEmployeeName = "Ann Lee"})
        Assert.Equal({"4", "Bob", "Acme", "{\rtf1 call}", "7", "Ann Lee"}, {CStr(Call1.PhoneMessageID), Call1.CallerName, Call1.Company, Call1.Message, CStr(Call1.RecipientID), Call1.SenderName})
        Assert.True(Call1.Urgent)
    End Sub

    <Fact>
    Public Sub RecordsLoadFromTheColumnsFillDataReads()
        Dim EmployeeRow As DataRow = Row("c_cUser c_password c_description c_notes c_language c_values c_email c_unlockcode c_firstname c_lastname c_initials c_phone c_extension c_mobilephone c_homephone c_location c_employeenumber c_dueback c_statuscomment c_statusmessage c_enddate c_schedulecode",
                                         "c_company=3 c_ID=7 c_workgroup=2 c_sortorder=1",
                                         "c_newsletter c_supervisor c_candelete c_isactive c_creationdatetime c_canchat c_cansendfiles c_canattachfiles c_isgroupaccount c_allowmultiplesessions")
        EmployeeRow.Table.Columns.Add("c_Image", GetType(Byte()))
        Dim Employee As New Employee2(EmployeeRow)
        Assert.Equal({"7", "3", "2", "c_cUser", "c_password", "c_email", "c_firstname c_lastname"}, {CStr(Employee.EmployeeID), CStr(Employee.DepartmentID), CStr(Employee.StatusID), Employee.UserName, Employee.Password, Employee.EMailAddress, Employee.FullName})
        Assert.True(Employee.IsAdministrator And Employee.CanChat And Employee.AllowMultipleSessions And Not Employee.IsDirty)
        Assert.DoesNotContain("c_password", Employee.ToString())
        ' A null flag and a creation date in its date column load too
        EmployeeRow("c_newsletter") = DBNull.Value
        EmployeeRow.Table.Columns.Remove("c_creationdatetime")
        EmployeeRow.Table.Columns.Add("c_creationdatetime", GetType(Date))
        EmployeeRow("c_creationdatetime") = Now
        Assert.False(New Employee2(EmployeeRow).IsActive)

        Dim Sales As New Department(Row("Description", "DepartmentID=3", ""))
        Assert.Equal("3 Description", Sales.DepartmentID & " " & Sales.Description)

        Dim Status As New EmployeeStatus(Row("Description", "EmployeeStatusID=2 ForeColor=255 BackColor=0", "UseAsDefault InActive CanLogIn CanRestartClient IsAvailable RequiresDueBack Required IsCurrent"))
        Assert.True(Status.EmployeeStatusID = 2 And Status.ForeColor = 255 And Status.IsAvailable And Status.IsCurrent And Not Status.IsDirty)
        Assert.True(Status.IsDefault And Not Status.IsActive)

        Dim File As New Attachment2(Row("Description", "EmployeeAttachmentID=5 EmployeeID=9", ""))
        Assert.Equal("5 9 Description", File.AttachmentID & " " & File.ParentMessageID & " " & File.FileName)

        Dim CallRow As DataRow = Row("Code Description Title Date Reference Comment Notes CallerName Company Phone MobileNumber FaxNumber CallerEMail Extension Message Timestamp DateRead SenderName",
                                           "Quantity=1 PrimaryKey=4 SortOrder=0 SenderID=8 RecipientID=9",
                                           "Active Enabled Locked Deleted Hidden Published CallBack Telephoned ReturnedCall Urgent WantsToSeeYou WillCallBack")
        Dim Call1 As New PhoneMessage2(CallRow)
        Assert.Equal({"4", "8", "9", "CallerName", "Company", "Message"}, {CStr(Call1.PhoneMessageID), CStr(Call1.FromEmployeeID), CStr(Call1.ToEmployeeID), Call1.CallerName, Call1.Company, Call1.Message})
        Assert.True(Call1.Urgent And Call1.WillCallBack)
        CallRow("Notes") = DBNull.Value
        Assert.Equal(4, New PhoneMessage2(CallRow).PhoneMessageID)
    End Sub

    Private Function Trip(Of T)(ByVal Record As T) As T
        Dim Stream As New MemoryStream
        Dim Formatter As New BinaryFormatter
        Formatter.Serialize(Stream, Record)
        Stream.Position = 0
        Return DirectCast(Formatter.Deserialize(Stream), T)
    End Function

    ' One row: each text column holds its own name, "name=n" columns hold n, each flag column True.
    Private Function Row(ByVal Text As String, ByVal Numbers As String, ByVal Flags As String) As DataRow
        Dim Table As New DataTable
        Dim Values As New ArrayList
        For Each Name As String In Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Table.Columns.Add(Name, GetType(String))
            Values.Add(Name)
        Next
        For Each Pair As String In Numbers.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Table.Columns.Add(Pair.Split("="c)(0), GetType(Integer))
            Values.Add(CInt(Pair.Split("="c)(1)))
        Next
        For Each Name As String In Flags.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Table.Columns.Add(Name, GetType(Boolean))
            Values.Add(True)
        Next
        Return Table.Rows.Add(Values.ToArray())
    End Function

End Class
