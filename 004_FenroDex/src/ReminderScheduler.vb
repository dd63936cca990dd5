' Polls the reminder list once a second on a background thread, raising ReminderDue for each
' active reminder whose date has passed and then removing it. Start launches the loop, and Stop
' sets a flag the loop checks before each item and each pass.
Imports RemotingObjects
Imports Microsoft.VisualBasic.DateAndTime

Public Class ReminderScheduler
	Public Delegate Sub ReminderDueHandler(ByVal who As Reminder)

	Private reminder_list As ReminderList

	Private stop_variable As Boolean

	Private main_thread As Threading.Thread

	Public Event ReminderDue As ReminderDueHandler

	Public Sub Start()
		stop_variable = False
		' a scan still running goes on: a second one would raise each reminder twice
		If Not main_thread Is Nothing AndAlso main_thread.IsAlive Then Return
		main_thread = New Threading.Thread(AddressOf CheckReminders)
		main_thread.IsBackground = True
		main_thread.Start()
	End Sub

	Public Sub [Stop]()
		stop_variable = True
	End Sub

	Public Property Reminders() As ReminderList
		Get
			Return reminder_list
		End Get
		Set(ByVal Value As ReminderList)
			SyncLock Me
				reminder_list = Value
			End SyncLock
		End Set
	End Property

	Public Sub New(ByVal Reminders As ReminderList)
		reminder_list = Reminders
	End Sub

	Public Sub CheckReminders()

		Dim reminder As Object
		Dim remind_ As Reminder
		Dim removes As New ReminderList

		While Not stop_variable
			For Each reminder In reminder_list
				remind_ = CType(reminder, Reminder)
				If stop_variable Then Exit For
				If remind_.IsActive Then
					' A positive count of whole seconds means the date has passed, so a reminder
					' set for 10:00:00 gives 1 at 10:00:01 and is raised.
					If DateDiff(DateInterval.Second, CDate(remind_.ReminderDate), Now) > 0 Then
						RaiseEvent ReminderDue(remind_)
						removes.Add(remind_)
					End If
				End If
			Next
			' Due reminders are removed only after the scan, so the list is not changed while it
			' is being enumerated.
			For Each reminder In removes
				reminder_list.Remove(CType(reminder, Reminder))
			Next
			removes = New ReminderList
			System.Threading.Thread.Sleep(1000)
		End While
	End Sub
End Class
