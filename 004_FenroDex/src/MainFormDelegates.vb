Imports RemotingObjects

' The delegates MainForm hands to BeginInvoke, shaped like their targets.
Public Delegate Sub ChatMessageHandler(ByVal FromUser As String, ByVal Guid As System.Guid, ByVal Data As FileMetadata, ByVal Client As ChatClient)
Public Delegate Sub AlertHandler(ByVal Alert As Alert)
Public Delegate Sub EmployeeStatusHandler(ByVal Message As Message2)
Public Delegate Sub PhoneMessageHandler(ByVal PhoneMessage As PhoneMessage2)
Public Delegate Sub RefreshHandler()
Public Delegate Sub SetChatVisibleHandler(ByVal RecipientID As Integer, ByVal IsTyping As Boolean)
Public Delegate Sub ReminderInvoker(ByVal Reminder As Reminder)
Public Delegate Sub EmployeeInvoker(ByVal Department As Department, ByVal Deleted As Boolean)
Public Delegate Sub StatusInvoker(ByVal Status As EmployeeStatus, ByVal Deleted As Boolean)
