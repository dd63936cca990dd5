' Holds the program's configuration in shared fields that start from built-in defaults, exposes
' each one through a shared property, and can refresh them all from per-user registry values.
' There is no instance state, so every part of the process reads and writes the same values
' through these properties. Setters in the Appearance region raise the parameterless
' SettingsChanged event after storing their value, while the other setters only store;
' LoadSettings writes the fields directly and raises the event once at its end. The public
' _suppressNotify flag silences both paths, and clearing it does not raise the event.
Option Explicit On 

Imports System.IO

Public Class AppSettings
	''' <summary>
	''' Handlers take no arguments, so a subscriber learns only that some value changed and must
	''' re-read every property it depends on.
	''' </summary>
	Public Delegate Sub SettingsChangedHandler()

	''' <summary>
	''' A handler added to this shared event stays attached for the life of the process unless
	''' removed with RemoveHandler. It runs synchronously on whatever thread performs the assignment
	''' or calls LoadSettings.
	''' </summary>
	Public Shared Event SettingsChanged As SettingsChangedHandler

	''' <summary>
	''' Shared field initializers run once, in declaration order, when the class is first used;
	''' Personal resolves to the current user's Documents folder.
	''' </summary>
	Private Shared _documentsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
	Private Shared _chunkSize As Integer = 50000
	Private Shared _userName As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name
	Private Shared _isServer As Boolean = False
	''' <summary>
	''' Several defaults come from TextDecoder.DecodeText during type initialization, so an
	''' exception there would surface as a TypeInitializationException on the first use of any
	''' AppSettings member.
	''' </summary>
	Private Shared _connectionString As String = TextDecoder.DecodeText("", 488516295)
	Private Shared _serverName As String = TextDecoder.DecodeText("", 1793530887)
	Private Shared _routerIp As String = ""
	Private Shared _serverPort As Integer = 6000
	Private Shared _clientPort As Integer = 0
	Private Shared _transfersEnabled As Boolean = True
	Private Shared _chatEnabled As Boolean = True
	Private Shared _playSounds As Boolean = True
	Private Shared _headerColor As Color = Color.MediumBlue
	Private Shared _labelColor As Color = Color.White
	Private Shared _captionColor As Color = Color.White
	Private Shared _titleBarStartColor As Color = Color.MediumBlue
	Private Shared _titleBarEndColor As Color = Color.DarkBlue
	Private Shared _textColor As Color = Color.Black
	Private Shared _availableStatusColor As Color = Color.White
	Private Shared _unavailableStatusColor As Color = Color.Red
	Private Shared _backgroundImage As String = TextDecoder.DecodeText("", 1459848567)
	Private Shared _themeName As String = ""
	Private Shared _defaultTemplate As String = ""
	Private Shared _signature As String = ""
	Private Shared _footerText As String = ""
	Private Shared _selectionColor As Color = Color.White
	Private Shared _errorColor As Color = Color.Red
	Private Shared _disabledColor As Color = Color.Gray
	Private Shared _userLoggedOnSound As String = TextDecoder.DecodeText("", 2067086423)
	Private Shared _userLoggedOffSound As String = TextDecoder.DecodeText("", 2057765566)
	Private Shared _newMessageSound As String = TextDecoder.DecodeText("", 304812770)
	Private Shared _exportFormat As String = TextDecoder.DecodeText("", 1714641816)
	Private Shared _alertSound As String = TextDecoder.DecodeText("", 1013573413)
	Private Shared _reminderSound As String = TextDecoder.DecodeText("", 1806047968)
	Private Shared _chatMessageSound As String = TextDecoder.DecodeText("", 1190211256)
	Private Shared _autoSetStatus As Boolean = True
	Private Shared _autoLogonEnabled As Boolean = False
	Private Shared _autoConnect As Boolean = False
	Private Shared _employeeStatusInID As Integer = 1
	Private Shared _employeeStatusOutID As Integer = 2
	Private Shared _signOutComment As String = TextDecoder.DecodeText("", 197739305)
	Private Shared _announceServer As Boolean = True
	Private Shared _serverDescription As String = TextDecoder.DecodeText("", 468226997)
	''' <summary>
	''' Nothing in this class resets this flag, so a caller that sets it must clear it again, or
	''' every later appearance change and LoadSettings call stays silent.
	''' </summary>
	Public Shared _suppressNotify As Boolean = False
	''' <summary>
	''' 15728640 is 15 × 1024 × 1024; the setter below accepts any Long, including zero or negative
	''' values.
	''' </summary>
	Private Shared _maximumAttachmentSize As Long = 15728640
	Public Shared _threadCount As Integer = 4
	''' <summary>
	''' 3145728 is 3 × 1024 × 1024, and like the other sizes it is replaced by any registry value
	''' LoadSettings finds.
	''' </summary>
	Private Shared _minMemoryBytes As Long = 3145728

#Region " Settings "
	''' <summary>
	''' Properties in this region only store the value and raise no event, so changing them at
	''' runtime does not reach SettingsChanged subscribers.
	''' </summary>
	Public Shared Property MinMemoryBytes() As Long
		Get
			Return _minMemoryBytes
		End Get
		Set(ByVal Value As Long)
			_minMemoryBytes = Value
		End Set
	End Property

	Public Shared Property PlaySounds() As Boolean
		Get
			Return _playSounds
		End Get
		Set(ByVal Value As Boolean)
			_playSounds = Value
		End Set
	End Property

	Public Shared Property MaximumAttachmentSize() As Long
		Get
			Return _maximumAttachmentSize
		End Get
		Set(ByVal Value As Long)
			_maximumAttachmentSize = Value
		End Set
	End Property

	Public Shared Property AutoSetStatus() As Boolean
		Get
			Return _autoSetStatus
		End Get
		Set(ByVal Value As Boolean)
			_autoSetStatus = Value
		End Set
	End Property

	Public Shared Property EmployeeStatusInID() As Integer
		Get
			Return _employeeStatusInID
		End Get
		Set(ByVal Value As Integer)
			_employeeStatusInID = Value
		End Set
	End Property

	Public Shared Property EmployeeStatusOutID() As Integer
		Get
			Return _employeeStatusOutID
		End Get
		Set(ByVal Value As Integer)
			_employeeStatusOutID = Value
		End Set
	End Property

	Public Shared Property SignOutComment() As String
		Get
			Return _signOutComment
		End Get
		Set(ByVal Value As String)
			_signOutComment = Value
		End Set
	End Property

	Public Shared Property AnnounceServer() As Boolean
		Get
			Return _announceServer
		End Get
		Set(ByVal Value As Boolean)
			_announceServer = Value
		End Set
	End Property

	Public Shared Property AutoLogonEnabled() As Boolean
		Get
			Return _autoLogonEnabled
		End Get
		Set(ByVal Value As Boolean)
			_autoLogonEnabled = Value
		End Set
	End Property

	Public Shared Property AutoConnect() As Boolean
		Get
			Return _autoConnect
		End Get
		Set(ByVal Value As Boolean)
			_autoConnect = Value
		End Set
	End Property

	Public Shared Property ServerDescription() As String
		Get
			Return _serverDescription
		End Get
		Set(ByVal Value As String)
			_serverDescription = Value
		End Set
	End Property

	Public Shared Property UserLoggedOnSound() As String
		Get
			Return _userLoggedOnSound
		End Get
		Set(ByVal Value As String)
			_userLoggedOnSound = Value
		End Set
	End Property

	Public Shared Property UserLoggedOffSound() As String
		Get
			Return _userLoggedOffSound
		End Get
		Set(ByVal Value As String)
			_userLoggedOffSound = Value
		End Set
	End Property

	Public Shared Property NewMessageSound() As String
		Get
			Return _newMessageSound
		End Get
		Set(ByVal Value As String)
			_newMessageSound = Value
		End Set
	End Property

	Public Shared Property ExportFormat() As String
		Get
			Return _exportFormat
		End Get
		Set(ByVal Value As String)
			_exportFormat = Value
		End Set
	End Property

	Public Shared Property AlertSound() As String
		Get
			Return _alertSound
		End Get
		Set(ByVal Value As String)
			_alertSound = Value
		End Set
	End Property

	Public Shared Property ReminderSound() As String
		Get
			Return _reminderSound
		End Get
		Set(ByVal Value As String)
			_reminderSound = Value
		End Set
	End Property

	Public Shared Property ChatMessageSound() As String
		Get
			Return _chatMessageSound
		End Get
		Set(ByVal Value As String)
			_chatMessageSound = Value
		End Set
	End Property
#End Region

#Region " Appearance "
	''' <summary>
	''' Each setter here stores first and then raises SettingsChanged, so a handler that reads the
	''' property sees the new value; assigning the same value again still raises the event, since no
	''' comparison is made.
	''' </summary>
	Public Shared Property HeaderColor() As Color
		Get
			Return _headerColor
		End Get
		Set(ByVal Value As Color)
			_headerColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property LabelColor() As Color
		Get
			Return _labelColor
		End Get
		Set(ByVal Value As Color)
			_labelColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property CaptionColor() As Color
		Get
			Return _captionColor
		End Get
		Set(ByVal Value As Color)
			_captionColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property TitleBarStartColor() As Color
		Get
			Return _titleBarStartColor
		End Get
		Set(ByVal Value As Color)
			_titleBarStartColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property TitleBarEndColor() As Color
		Get
			Return _titleBarEndColor
		End Get
		Set(ByVal Value As Color)
			_titleBarEndColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property TextColor() As Color
		Get
			Return _textColor
		End Get
		Set(ByVal Value As Color)
			_textColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property AvailableStatusColor() As Color
		Get
			Return _availableStatusColor
		End Get
		Set(ByVal Value As Color)
			_availableStatusColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property UnavailableStatusColor() As Color
		Get
			Return _unavailableStatusColor
		End Get
		Set(ByVal Value As Color)
			_unavailableStatusColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property ThemeName() As String
		Get
			Return _themeName
		End Get
		Set(ByVal Value As String)
			_themeName = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property DefaultTemplate() As String
		Get
			Return _defaultTemplate
		End Get
		Set(ByVal Value As String)
			_defaultTemplate = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property Signature() As String
		Get
			Return _signature
		End Get
		Set(ByVal Value As String)
			_signature = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property FooterText() As String
		Get
			Return _footerText
		End Get
		Set(ByVal Value As String)
			_footerText = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property SelectionColor() As Color
		Get
			Return _selectionColor
		End Get
		Set(ByVal Value As Color)
			_selectionColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property ErrorColor() As Color
		Get
			Return _errorColor
		End Get
		Set(ByVal Value As Color)
			_errorColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property DisabledColor() As Color
		Get
			Return _disabledColor
		End Get
		Set(ByVal Value As Color)
			_disabledColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property BackgroundImage() As String
		Get
			Return _backgroundImage
		End Get
		Set(ByVal Value As String)
			_backgroundImage = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property
#End Region

#Region " Environment "
	''' <summary>
	''' Like the Settings region, these setters raise no event; only ChunkSize checks its input.
	''' </summary>
	Public Shared Property DocumentsFolder() As String
		Get
			Return _documentsFolder
		End Get
		Set(ByVal Value As String)
			_documentsFolder = Value
		End Set
	End Property

	Public Shared Property ChunkSize() As Integer
		Get
			Return _chunkSize
		End Get
		Set(ByVal Value As Integer)
			' Zero or negative values are ignored and the previous size kept: assigning 0 leaves
			' 50000 in place, while 1000 replaces it. LoadSettings assigns _chunkSize directly, so
			' a registry value does not pass through this check.
			If Value > 0 Then _chunkSize = Value
		End Set
	End Property

	Public Shared Property UserName() As String
		Get
			Return _userName
		End Get
		Set(ByVal Value As String)
			_userName = Value
		End Set
	End Property

	Public Shared Property IsServer() As Boolean
		Get
			Return _isServer
		End Get
		Set(ByVal Value As Boolean)
			_isServer = Value
		End Set
	End Property

	Public Shared Property ConnectionString() As String
		Get
			' The stored text is returned with every case-sensitive occurrence of a decoded
			' placeholder replaced by the folder that holds the executing assembly, computed anew
			' on each read. The setter stores raw text, so reading back after an assignment
			' returns the substituted form, not necessarily the assigned string.
			Return Replace(_connectionString, TextDecoder.DecodeText("", 1707233220), GetAssemblyDirectory())
		End Get
		Set(ByVal Value As String)
			_connectionString = Value
		End Set
	End Property

	Public Shared Function GetAssemblyDirectory() As String
		' Location is the full path of the assembly that contains AppSettings, and
		' GetDirectoryName drops the file name, so C:\Apps\Prog.exe gives C:\Apps with no trailing
		' separator.
		Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
	End Function

	Public Shared Property ServerName() As String
		Get
			Return _serverName
		End Get
		Set(ByVal Value As String)
			_serverName = Value
		End Set
	End Property

	Public Shared Property RouterIp() As String
		Get
			Return _routerIp
		End Get
		Set(ByVal Value As String)
			_routerIp = Value
		End Set
	End Property

	Public Shared Property ServerPort() As Integer
		Get
			Return _serverPort
		End Get
		Set(ByVal Value As Integer)
			_serverPort = Value
		End Set
	End Property

	Public Shared Property ClientPort() As Integer
		Get
			Return _clientPort
		End Get
		Set(ByVal Value As Integer)
			_clientPort = Value
		End Set
	End Property

	Public Shared Property TransfersEnabled() As Boolean
		Get
			Return _transfersEnabled
		End Get
		Set(ByVal Value As Boolean)
			_transfersEnabled = Value
		End Set
	End Property

	Public Shared Property ChatEnabled() As Boolean
		Get
			Return _chatEnabled
		End Get
		Set(ByVal Value As Boolean)
			_chatEnabled = Value
		End Set
	End Property
#End Region

	Private Shared Function OLEColor2String(ByVal color As System.Drawing.Color) As String
		' ToOle packs the red, green and blue channels into one integer with red in the lowest
		' byte and drops alpha; Color.Red gives 255 and Color.White 16777215, which are stored as
		' decimal text.
		Return System.Drawing.ColorTranslator.ToOle(color).ToString
	End Function

	Private Shared Function String2OLEColor(ByVal value As String) As System.Drawing.Color
		' Val reads the leading number and yields 0 for text that does not start with one, so a
		' corrupt entry becomes FromOle(0), black, instead of failing, while "255" becomes red.
		' CInt still throws OverflowException when the number exceeds the Integer range.
		Return System.Drawing.ColorTranslator.FromOle(CInt(Val(value)))
	End Function

#Region "Startup"
	'Read settings from the registry
	Public Shared Sub LoadSettings()
		' Each key is read from the current user's VB and VBA Program Settings area under the
		' product name, with the field's current value passed as the default. A missing key
		' therefore leaves the built-in or previously assigned value in place, and a present key
		' overwrites it. Fields are assigned directly, bypassing the setters, so no per-field
		' event fires and no setter validation runs.
		_serverName = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 124578838), TextDecoder.DecodeText("", 1327099582), _serverName)
		_routerIp = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 128587368), TextDecoder.DecodeText("", 1448257932), _routerIp)
		' Numeric entries go through CInt or CLng, which throw InvalidCastException for
		' non-numeric text. Nothing here catches that, so one bad value stops the load partway,
		' with the fields read before it already updated and the rest unchanged.
		_serverPort = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1159434820), TextDecoder.DecodeText("", 1825452587), _serverPort.ToString()))
		_clientPort = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1895365437), TextDecoder.DecodeText("", 1386764765), _clientPort.ToString()))
		' Defaults are written with ToString, giving True or False, which CBool parses back; CBool
		' also accepts numeric text such as 0 or 1, treating nonzero as True, and throws for other
		' text.
		_isServer = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 2080528665), TextDecoder.DecodeText("", 750402297), _isServer.ToString()))
		_transfersEnabled = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1734182034), TextDecoder.DecodeText("", 1919359668), _transfersEnabled.ToString()))
		_playSounds = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1207038565), TextDecoder.DecodeText("", 13089915), _playSounds.ToString()))
		_chatEnabled = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 477007924), TextDecoder.DecodeText("", 1472471424), _chatEnabled.ToString()))
		' A stored zero or negative size is accepted here as is, unlike an assignment through the
		' ChunkSize property.
		_chunkSize = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 387704815), TextDecoder.DecodeText("", 1543224630), _chunkSize.ToString()))
		_documentsFolder = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1958753199), TextDecoder.DecodeText("", 858632510), _documentsFolder)
		_maximumAttachmentSize = CLng(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 944095118), TextDecoder.DecodeText("", 1866991955), _maximumAttachmentSize.ToString()))
		_minMemoryBytes = CLng(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 880644328), TextDecoder.DecodeText("", 713651225), _minMemoryBytes.ToString()))
		_autoSetStatus = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 406019491), TextDecoder.DecodeText("", 678255424), _autoSetStatus.ToString()))
		_employeeStatusInID = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 253995155), TextDecoder.DecodeText("", 378378389), _employeeStatusInID.ToString()))
		_employeeStatusOutID = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 343807007), TextDecoder.DecodeText("", 1737411593), _employeeStatusOutID.ToString()))
		_signOutComment = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 705035524), TextDecoder.DecodeText("", 298347993), _signOutComment)
		_autoLogonEnabled = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1039195056), TextDecoder.DecodeText("", 1532522581), _autoLogonEnabled.ToString()))
		_autoConnect = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 768230619), TextDecoder.DecodeText("", 985381654), _autoConnect.ToString()))
		_announceServer = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1424566375), TextDecoder.DecodeText("", 1113870022), _announceServer.ToString()))
		_serverDescription = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1209338285), TextDecoder.DecodeText("", 181513863), _serverDescription)
		' Colors are kept as OLE integers in text: the current color goes out through
		' OLEColor2String as the default and the result comes back through String2OLEColor. When
		' the key is missing, the color keeps its red, green and blue values and is made fully
		' opaque.
		_headerColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 527081932), TextDecoder.DecodeText("", 1498293553), OLEColor2String(_headerColor)))
		_labelColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 626978405), TextDecoder.DecodeText("", 1064022417), OLEColor2String(_labelColor)))
		_captionColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 935359241), TextDecoder.DecodeText("", 1077701756), OLEColor2String(_captionColor)))
		_titleBarStartColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1875708711), TextDecoder.DecodeText("", 1856860929), OLEColor2String(_titleBarStartColor)))
		_titleBarEndColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 39325272), TextDecoder.DecodeText("", 1498588641), OLEColor2String(_titleBarEndColor)))
		_textColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 383004464), TextDecoder.DecodeText("", 775355917), OLEColor2String(_textColor)))
		_availableStatusColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1492248411), TextDecoder.DecodeText("", 1553145292), OLEColor2String(_availableStatusColor)))
		_unavailableStatusColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1918925456), TextDecoder.DecodeText("", 2070306562), OLEColor2String(_unavailableStatusColor)))
		' String settings are copied exactly as stored, with no check that a path or name points
		' to anything.
		_backgroundImage = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 364182833), TextDecoder.DecodeText("", 809605309), _backgroundImage)
		_themeName = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1217801861), TextDecoder.DecodeText("", 1507622733), _themeName)
		_defaultTemplate = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1444280110), TextDecoder.DecodeText("", 1634837911), _defaultTemplate)
		_signature = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1732265977), TextDecoder.DecodeText("", 1752473003), _signature)
		_footerText = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 187058122), TextDecoder.DecodeText("", 1181375408), _footerText)
		_selectionColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 985942905), TextDecoder.DecodeText("", 1414785000), OLEColor2String(_selectionColor)))
		_errorColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 540348597), TextDecoder.DecodeText("", 1206289124), OLEColor2String(_errorColor)))
		_disabledColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 2043919051), TextDecoder.DecodeText("", 1483605382), OLEColor2String(_disabledColor)))
		_userLoggedOnSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1835962747), TextDecoder.DecodeText("", 1413429975), _userLoggedOnSound)
		_userLoggedOnSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1777673642), TextDecoder.DecodeText("", 229448064), _userLoggedOnSound)
		_userLoggedOffSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1042438257), TextDecoder.DecodeText("", 396303696), _userLoggedOffSound)
		_newMessageSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 2003351580), TextDecoder.DecodeText("", 1968204158), _newMessageSound)
		_exportFormat = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 567177651), TextDecoder.DecodeText("", 1264124432), _exportFormat)
		_alertSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1301027082), TextDecoder.DecodeText("", 1158206574), _alertSound)
		_reminderSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1790763557), TextDecoder.DecodeText("", 997678683), _reminderSound)
		_chatMessageSound = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 713606718), TextDecoder.DecodeText("", 1830002670), _chatMessageSound)
		' The one notification at the end means subscribers see all loaded values together. When
		' _suppressNotify is set, the new values are in place but no handler is told.
		If _suppressNotify Then
			Exit Sub
		End If
		RaiseEvent SettingsChanged()
	End Sub
#End Region

End Class
