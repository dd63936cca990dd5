' A chat window that shows incoming messages, sends the user's text to the employees checked in
' the user list, and reports when the local user starts and stops typing. On load it registers
' itself in the shared AppState.ChatForms table under its own Guid, and on closing it removes
' itself, both under a lock on that table. Calls that may come from other threads use ShowMessage
' and InvokeUpdateTypingStatus, which queue the work onto the form's thread with BeginInvoke. The
' chosen recipient ids are kept in _CheckedEmployeeIds, which the ItemCheck handler keeps in step
' with the list and RefreshUserList uses to re-check entries after a rebuild.
Partial Class ChatForm

    ''' <summary>
    ''' Recipient ids that outlive a rebuild of UserList; ReceiveMessage also adds each sender here,
    ''' taking a lock while it does.
    ''' </summary>
    Private _CheckedEmployeeIds As ArrayList
    ''' <summary>
    ''' A new Guid per window, so that the Remove on closing drops only this form's entry.
    ''' </summary>
    Private _Key As System.Guid
    ''' <summary>
    ''' True from the typing notice sent by UserIsTyping until UserNoLongerTyping or a send resets
    ''' it; it decides whether a keypress sends a notice or only restarts the timer.
    ''' </summary>
    Private m_bUserTyping As Boolean
    Private m_UserTable As Hashtable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Created here so that the property, ItemCheck and RefreshUserList can use it before any
        ' caller sets it.
        _CheckedEmployeeIds = New ArrayList
        _Key = System.Guid.NewGuid()
    End Sub

#Region " Public Properties "

    Public Property CheckedEmployeeIds() As ArrayList
        Get
            Return _CheckedEmployeeIds
        End Get
        Set(ByVal Value As ArrayList)
            _CheckedEmployeeIds = Value
        End Set
    End Property

#End Region

#Region " Private Procedures "


#Region " Invokation Foundations "

    Private Delegate Sub MessageHandler(ByVal EmployeeID As Integer, ByVal UserName As String, ByVal Message As String)

    Private Delegate Sub TypingHandler(ByVal FromEmployeeID As Integer, ByVal IsTyping As Boolean)

    ''' <summary>
    ''' Appends "Name: " as plain text, inserts the RTF message at the caret, then ends the line.
    ''' Focus moves to the incoming box for ScrollToCaret and then goes back to the control that was
    ''' active, so the user's typing is not taken away.
    ''' </summary>
    Private Sub AddTextCallbackMethod(ByVal EmployeeID As Integer, ByVal UserName As String, ByVal Message As String)
        Dim wehaveFocus As Control = Me.ActiveControl

        ' The label holds one name only, so any message clears it whoever sent it.
        UpdateTypingStatus(EmployeeID, False)

        Me.IncomingTextBox.AppendText(UserName & ": ")
        ' AppendText leaves the caret at the end, so setting SelectedRtf inserts the message right
        ' after the name.
        IncomingTextBox.SelectedRtf = Message
        Me.IncomingTextBox.AppendText(vbCrLf)
        ' Collapses the selection at the end, so the next append and scroll start from there.
        IncomingTextBox.SelectionStart = IncomingTextBox.TextLength
        IncomingTextBox.SelectionLength = 0

        IncomingTextBox.Focus()
        IncomingTextBox.ScrollToCaret()
        If Not wehaveFocus Is Nothing Then
            wehaveFocus.Focus()
        End If

        ' The window flashes, and the sound plays if enabled, only while the form is not active.
        If Not IsActiveForm Then
            StartFlash()
            If AppSettings.PlaySounds Then
                Dialogs.PlaySound(AppSettings.ChatMessageSound, False)
            End If
        End If

    End Sub

    'shows or clears who is typing in this chat
    Private Sub UpdateTypingStatus(ByVal FromEmployeeID As Integer, ByVal IsTyping As Boolean)
        If IsTyping Then
            ' If the id is not in UserList, GetEmployeeName returns "", and the label then reads "
            ' is typing...".
            TypingLabel.Text = GetEmployeeName(FromEmployeeID) & " is typing..."
        Else
            TypingLabel.Text = String.Empty
        End If
    End Sub

    Public Sub InvokeUpdateTypingStatus(ByVal FromEmployeeID As Integer, ByVal IsTyping As Boolean)
        ' Returns at once; the label is changed later on the form's thread, whatever thread called
        ' this.
        Me.BeginInvoke(New TypingHandler(AddressOf UpdateTypingStatus), New Object() {FromEmployeeID, IsTyping})
    End Sub

    Public Sub ShowMessage(ByVal EmployeeID As Integer, ByVal UserName As String, ByVal Message As String)
        'This Function Talks To The RTB To Set The Text.
        Dim AddtextSafely As New MessageHandler(AddressOf AddTextCallbackMethod)
        Me.BeginInvoke(AddtextSafely, New Object() {EmployeeID, UserName, Message})

    End Sub


#End Region


    Private Sub ChatForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'our chat forms are a resource we need to listen to
        SyncLock AppState.ChatForms
            ' The table is shared across threads, so every Add and Remove on it takes this lock.
            AppState.ChatForms.Add(_Key, Me)
        End SyncLock
        ' Passing Nothing makes RefreshUserList fetch the list from the service.
        RefreshUserList(Nothing)
    End Sub

    ''' <summary>
    ''' Clears the list and refills it from objEmps, or from the service when objEmps is Nothing;
    ''' each entry whose id is in CheckedEmployeeIds comes back checked.
    ''' </summary>
    Public Sub RefreshUserList(Optional ByVal objEmps As RemotingObjects.EmployeeCollection = Nothing)
        AppState.EnsureConnection()

        'If there are no online users get them
        If objEmps Is Nothing Then
            objEmps = AppState.EmployeeService.GetChatEnabledEmployees(AppState.CurrentEmployee.EmployeeID)
        End If

        With UserList.Items
            .Clear()

            'add the info to the control, if they are already on the list
            ' we are broadcasting to, check them
            For Each objEmp As RemotingObjects.Employee2 In objEmps
                .Add(objEmp, CheckedEmployeeIds.Contains(objEmp.EmployeeID))
            Next
        End With
    End Sub

    Private Sub OkBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkBtn.Click
        Try
            AppState.EnsureConnection()

            'send the text
            Console.WriteLine("Sent")
            ' Selects everything so that SelectedRtfContent holds the whole message, both for the
            ' send and for the local echo below.
            OutgoingTextBox.SelectAllText()
            AppState.EmployeeService.SendChatMesage(Me._CheckedEmployeeIds, GetCurrentBroadcastList(), Me.OutgoingTextBox.SelectedRtfContent)
            ' Typing state is reset here without calling UserNoLongerTyping, so no separate stop
            ' notice is sent.
            TypingTimer.Enabled = False
            m_bUserTyping = False
            Console.WriteLine("")
            AddTextCallbackMethod(AppState.CurrentEmployee.EmployeeID, AppState.CurrentEmployee.FullName, OutgoingTextBox.SelectedRtfContent)
            ' Cleared last, so the echo above still reads the sent text; if the send throws, the
            ' text stays in the box.
            Me.OutgoingTextBox.Text = ""

        Catch ex As Exception
            IncomingTextBox.Text &= vbCrLf & "An Error Occured: " & ex.Message & vbCrLf
        End Try
    End Sub

    ''' <summary>
    ''' The checked ids with the current employee added last; for example, checked 4 and 7 with self
    ''' 2 gives {4, 7, 2}, so the list is never empty.
    ''' </summary>
    Private Function GetCurrentBroadcastList() As ArrayList
        Dim list As New ArrayList
        For Each emp As RemotingObjects.Employee2 In UserList.CheckedItems
            list.Add(emp.EmployeeID)
        Next
        list.Add(AppState.CurrentEmployee.EmployeeID)
        Return list
    End Function

    ''' <summary>
    ''' Like GetCurrentBroadcastList but without the current employee; typing notices go only to the
    ''' checked employees.
    ''' </summary>
    Private Function GetSelectedRecipients() As ArrayList
        Dim list As New ArrayList
        For Each emp As RemotingObjects.Employee2 In UserList.CheckedItems
            list.Add(emp.EmployeeID)
        Next
        Return list
    End Function

    Private Sub ReceiveMessage(ByVal EmployeeID As Integer, ByVal UserName As String, ByVal Message As String)
        ShowMessage(EmployeeID, UserName, Message)
        SyncLock _CheckedEmployeeIds
            ' A sender is added once, so the list never holds the same id twice.
            If Not _CheckedEmployeeIds.Contains(EmployeeID) Then _CheckedEmployeeIds.Add(EmployeeID)
        End SyncLock
    End Sub

    Private Function GetEmployeeName(ByVal EmployeeID As Integer) As String
        For Each emp As RemotingObjects.Employee2 In UserList.Items
            If emp.EmployeeID = EmployeeID Then Return emp.FullName
        Next
        Return ""
    End Function

    Private Function IsEmployeeChecked(ByVal EmployeeID As Integer) As Boolean
        For Each emp As RemotingObjects.Employee2 In UserList.CheckedItems
            If emp.EmployeeID = EmployeeID Then Return True
        Next
        Return False
    End Function

    Private Sub ChatForm_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closing
        If m_bUserTyping Then UserNoLongerTyping()
        'theyre closing, we no longer need to listen
        SyncLock AppState.ChatForms
            AppState.ChatForms.Remove(_Key)
        End SyncLock
    End Sub

    Private Sub UserList_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles UserList.ItemCheck
        'Keep track of broadcast list
        With UserList.Items
            ' ItemCheck fires before the state changes, so e.NewValue, not the item's current
            ' check state, tells which way it goes.
            Dim emp As RemotingObjects.Employee2 = CType(.Item(e.Index), RemotingObjects.Employee2)
            If e.NewValue = CheckState.Checked Then
                'add them to the list
                If Not CheckedEmployeeIds.Contains(emp.EmployeeID) Then CheckedEmployeeIds.Add(emp.EmployeeID)
            Else
                ' ArrayList.Remove does nothing when the id is absent.
                CheckedEmployeeIds.Remove(emp.EmployeeID)
            End If
        End With
    End Sub


    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The first keypress sends a typing notice; later ones Stop and Start the timer, so the stop
    ''' notice comes only after a pause of one full interval.
    ''' </summary>
    Private Sub OutgoingTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OutgoingTextBox.KeyPressed
        If Not m_bUserTyping Then
            UserIsTyping()
        Else
            TypingTimer.Stop()
            TypingTimer.Start()
        End If

    End Sub

    Private Sub TypingTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypingTimer.Tick
        UserNoLongerTyping()
    End Sub

    Private Sub UserIsTyping()
        m_bUserTyping = True

        AppState.EnsureConnection()
        Console.WriteLine("Typing")
        AppState.EmployeeService.TypingActivity(GetSelectedRecipients(), m_bUserTyping)
        Console.WriteLine("tmrTyping.Enabled = True")

        TypingTimer.Enabled = True
    End Sub

    Private Sub UserNoLongerTyping()
        ' The timer is stopped first so that it cannot tick again while the notice is sent.
        TypingTimer.Enabled = False
        m_bUserTyping = False
        AppState.EnsureConnection()
        Console.WriteLine("Stopped Typing")
        AppState.EmployeeService.TypingActivity(GetSelectedRecipients(), m_bUserTyping)
        Console.WriteLine("")
    End Sub

    Private Sub IncomingTextBox_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)
        ' Any failure to parse or open the link is ignored.
        Try
            Dim target As Uri = GetLinkTarget(e.LinkText)
            If Not target Is Nothing Then
                System.Diagnostics.Process.Start(target.AbsoluteUri)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function GetLinkTarget(ByVal linkText As String) As Uri
        Dim target As Uri = Nothing
        If Not Uri.TryCreate(linkText, UriKind.Absolute, target) Then
            If Not Uri.TryCreate(Uri.UriSchemeHttp & Uri.SchemeDelimiter & linkText, UriKind.Absolute, target) Then Return Nothing
        End If
        Select Case target.Scheme
            Case Uri.UriSchemeHttp, Uri.UriSchemeHttps, Uri.UriSchemeFtp, Uri.UriSchemeMailto
                Return target
        End Select
        Return Nothing
    End Function

    Private Sub AdjustIncomingHeight(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the outgoing box reaches below the form's bottom edge, the incoming box gets half
        ' of the height under its top; for example, Height 400 and Top 40 give (400 - 40) \ 2 =
        ' 180.
        If OutgoingTextBox.Top > Me.Height - OutgoingTextBox.Height Then
            IncomingTextBox.Height = (Me.Height - IncomingTextBox.Top) \ 2
        End If
    End Sub


#End Region

End Class
