' Shows one reminder as a list view row, with the sender's full name as the item text and the
' subject, importance, category, body and read state as subitems in that column order.
Imports System.Windows.Forms
Imports RemotingObjects

Public Class ReminderListItem
    Inherits ListViewItem
    Public Sub New(ByVal Reminder As RemotingObjects.Reminder)
        MyBase.New()
        _Reminder = Reminder
        FillSubItems()
        ImageIndex = 0
    End Sub
    Friend Sub FillSubItems()
        ' Clearing first makes a refill from the Reminder setter replace the columns instead of
        ' appending a second set.
        SubItems.Clear()
        With _Reminder
            Me.Text = .SentBy.FullName
            SubItems.Add(.Subject)
            SubItems.Add(StaffHelpers.FormatBooleanText(.IsImportant))
            SubItems.Add(.Category)
            SubItems.Add(.Body)
            SubItems.Add(StaffHelpers.FormatBooleanText(.IsRead))
        End With
    End Sub
    Private _Reminder As RemotingObjects.Reminder
    Public Property Reminder() As RemotingObjects.Reminder
        Get
            Return _Reminder
        End Get
        Set(ByVal Value As RemotingObjects.Reminder)
            _Reminder = Value
            ' Refilling here keeps the row's text in step with the newly assigned reminder.
            FillSubItems()
        End Set
    End Property
End Class
