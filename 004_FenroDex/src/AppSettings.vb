Option Explicit On 

Imports System.IO

Public Class AppSettings
	Public Delegate Sub SettingsChangedHandler()

	Public Shared Event SettingsChanged As SettingsChangedHandler

	Private Shared _documentsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
	Private Shared _maxCacheSize As Integer = 50000
	Private Shared _userName As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name
	Private Shared _startupEnabled As Boolean = False
	Private Shared _installPath As String = TextDecoder.DecodeText("", 488516295)
	Private Shared _registryRoot As String = TextDecoder.DecodeText("", 1793530887)
	Private Shared _secondaryKey As String = ""
	Private Shared _sessionTimeout As Integer = 6000
	Private Shared _retryCount As Integer = 0
	Private Shared _showHints As Boolean = True
	Private Shared _logEnabled As Boolean = True
	Private Shared _highContrast As Boolean = True
	Private Shared _headerColor As Color = Color.MediumBlue
	Private Shared _labelColor As Color = Color.White
	Private Shared _captionColor As Color = Color.White
	Private Shared _borderColor As Color = Color.MediumBlue
	Private Shared _accentColor As Color = Color.DarkBlue
	Private Shared _textColor As Color = Color.Black
	Private Shared _backColor As Color = Color.White
	Private Shared _highlightColor As Color = Color.Red
	Private Shared _fontName As String = TextDecoder.DecodeText("", 1459848567)
	Private Shared _themeName As String = ""
	Private Shared _defaultTemplate As String = ""
	Private Shared _signature As String = ""
	Private Shared _footerText As String = ""
	Private Shared _selectionColor As Color = Color.White
	Private Shared _errorColor As Color = Color.Red
	Private Shared _disabledColor As Color = Color.Gray
	Private Shared _titleText As String = TextDecoder.DecodeText("", 2067086423)
	Private Shared _subtitleText As String = TextDecoder.DecodeText("", 2057765566)
	Private Shared _reportTitle As String = TextDecoder.DecodeText("", 304812770)
	Private Shared _exportFormat As String = TextDecoder.DecodeText("", 1714641816)
	Private Shared _exportPath As String = TextDecoder.DecodeText("", 1013573413)
	Private Shared _sortOrder As String = TextDecoder.DecodeText("", 1806047968)
	Private Shared _filterExpression As String = TextDecoder.DecodeText("", 1190211256)
	Private Shared _useCompression As Boolean = True
	Private Shared _autoRefresh As Boolean = False
	Private Shared _confirmDelete As Boolean = False
	Private Shared _columnCount As Integer = 1
	Private Shared _lineSpacing As Integer = 2
	Private Shared _dateFormat As String = TextDecoder.DecodeText("", 197739305)
	Private Shared _rememberWindow As Boolean = True
	Private Shared _timeFormat As String = TextDecoder.DecodeText("", 468226997)
	Public Shared _suppressNotify As Boolean = False
	Private Shared _maxMemoryBytes As Long = 15728640
	Public Shared _threadCount As Integer = 4
	Private Shared _minMemoryBytes As Long = 3145728

#Region " Settings "
	Public Shared Property MinMemoryBytes() As Long
		Get
			Return _minMemoryBytes
		End Get
		Set(ByVal Value As Long)
			_minMemoryBytes = Value
		End Set
	End Property

	Public Shared Property HighContrast() As Boolean
		Get
			Return _highContrast
		End Get
		Set(ByVal Value As Boolean)
			_highContrast = Value
		End Set
	End Property

	Public Shared Property MaxMemoryBytes() As Long
		Get
			Return _maxMemoryBytes
		End Get
		Set(ByVal Value As Long)
			_maxMemoryBytes = Value
		End Set
	End Property

	Public Shared Property UseCompression() As Boolean
		Get
			Return _useCompression
		End Get
		Set(ByVal Value As Boolean)
			_useCompression = Value
		End Set
	End Property

	Public Shared Property ColumnCount() As Integer
		Get
			Return _columnCount
		End Get
		Set(ByVal Value As Integer)
			_columnCount = Value
		End Set
	End Property

	Public Shared Property LineSpacing() As Integer
		Get
			Return _lineSpacing
		End Get
		Set(ByVal Value As Integer)
			_lineSpacing = Value
		End Set
	End Property

	Public Shared Property DateFormat() As String
		Get
			Return _dateFormat
		End Get
		Set(ByVal Value As String)
			_dateFormat = Value
		End Set
	End Property

	Public Shared Property RememberWindow() As Boolean
		Get
			Return _rememberWindow
		End Get
		Set(ByVal Value As Boolean)
			_rememberWindow = Value
		End Set
	End Property

	Public Shared Property AutoRefresh() As Boolean
		Get
			Return _autoRefresh
		End Get
		Set(ByVal Value As Boolean)
			_autoRefresh = Value
		End Set
	End Property

	Public Shared Property ConfirmDelete() As Boolean
		Get
			Return _confirmDelete
		End Get
		Set(ByVal Value As Boolean)
			_confirmDelete = Value
		End Set
	End Property

	Public Shared Property TimeFormat() As String
		Get
			Return _timeFormat
		End Get
		Set(ByVal Value As String)
			_timeFormat = Value
		End Set
	End Property

	Public Shared Property TitleText() As String
		Get
			Return _titleText
		End Get
		Set(ByVal Value As String)
			_titleText = Value
		End Set
	End Property

	Public Shared Property SubtitleText() As String
		Get
			Return _subtitleText
		End Get
		Set(ByVal Value As String)
			_subtitleText = Value
		End Set
	End Property

	Public Shared Property ReportTitle() As String
		Get
			Return _reportTitle
		End Get
		Set(ByVal Value As String)
			_reportTitle = Value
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

	Public Shared Property ExportPath() As String
		Get
			Return _exportPath
		End Get
		Set(ByVal Value As String)
			_exportPath = Value
		End Set
	End Property

	Public Shared Property SortOrder() As String
		Get
			Return _sortOrder
		End Get
		Set(ByVal Value As String)
			_sortOrder = Value
		End Set
	End Property

	Public Shared Property FilterExpression() As String
		Get
			Return _filterExpression
		End Get
		Set(ByVal Value As String)
			_filterExpression = Value
		End Set
	End Property
#End Region

#Region " Appearance "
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

	Public Shared Property BorderColor() As Color
		Get
			Return _borderColor
		End Get
		Set(ByVal Value As Color)
			_borderColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property AccentColor() As Color
		Get
			Return _accentColor
		End Get
		Set(ByVal Value As Color)
			_accentColor = Value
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

	Public Shared Property BackColor() As Color
		Get
			Return _backColor
		End Get
		Set(ByVal Value As Color)
			_backColor = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property

	Public Shared Property HighlightColor() As Color
		Get
			Return _highlightColor
		End Get
		Set(ByVal Value As Color)
			_highlightColor = Value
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

	Public Shared Property FontName() As String
		Get
			Return _fontName
		End Get
		Set(ByVal Value As String)
			_fontName = Value
			If Not _suppressNotify Then RaiseEvent SettingsChanged()
		End Set
	End Property
#End Region

#Region " Environment "
	Public Shared Property DocumentsFolder() As String
		Get
			Return _documentsFolder
		End Get
		Set(ByVal Value As String)
			_documentsFolder = Value
		End Set
	End Property

	Public Shared Property MaxCacheSize() As Integer
		Get
			Return _maxCacheSize
		End Get
		Set(ByVal Value As Integer)
			If Value > 0 Then _maxCacheSize = Value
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

	Public Shared Property StartupEnabled() As Boolean
		Get
			Return _startupEnabled
		End Get
		Set(ByVal Value As Boolean)
			_startupEnabled = Value
		End Set
	End Property

	Public Shared Property InstallPath() As String
		Get
			Return Replace(_installPath, TextDecoder.DecodeText("", 1707233220), GetAssemblyDirectory())
		End Get
		Set(ByVal Value As String)
			_installPath = Value
		End Set
	End Property

	Public Shared Function GetAssemblyDirectory() As String
		Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
	End Function

	Public Shared Property RegistryRoot() As String
		Get
			Return _registryRoot
		End Get
		Set(ByVal Value As String)
			_registryRoot = Value
		End Set
	End Property

	Public Shared Property SecondaryKey() As String
		Get
			Return _secondaryKey
		End Get
		Set(ByVal Value As String)
			_secondaryKey = Value
		End Set
	End Property

	Public Shared Property SessionTimeout() As Integer
		Get
			Return _sessionTimeout
		End Get
		Set(ByVal Value As Integer)
			_sessionTimeout = Value
		End Set
	End Property

	Public Shared Property RetryCount() As Integer
		Get
			Return _retryCount
		End Get
		Set(ByVal Value As Integer)
			_retryCount = Value
		End Set
	End Property

	Public Shared Property ShowHints() As Boolean
		Get
			Return _showHints
		End Get
		Set(ByVal Value As Boolean)
			_showHints = Value
		End Set
	End Property

	Public Shared Property LogEnabled() As Boolean
		Get
			Return _logEnabled
		End Get
		Set(ByVal Value As Boolean)
			_logEnabled = Value
		End Set
	End Property
#End Region

	Private Shared Function OLEColor2String(ByVal color As System.Drawing.Color) As String
		Return System.Drawing.ColorTranslator.ToOle(color).ToString
	End Function

	Private Shared Function String2OLEColor(ByVal value As String) As System.Drawing.Color
		Return System.Drawing.ColorTranslator.FromOle(CInt(Val(value)))
	End Function

#Region "Startup"
	'Read settings from the registry
	Public Shared Sub LoadSettings()
		_registryRoot = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 124578838), TextDecoder.DecodeText("", 1327099582), _registryRoot)
		_secondaryKey = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 128587368), TextDecoder.DecodeText("", 1448257932), _secondaryKey)
		_sessionTimeout = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1159434820), TextDecoder.DecodeText("", 1825452587), _sessionTimeout.ToString()))
		_retryCount = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1895365437), TextDecoder.DecodeText("", 1386764765), _retryCount.ToString()))
		_startupEnabled = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 2080528665), TextDecoder.DecodeText("", 750402297), _startupEnabled.ToString()))
		_showHints = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1734182034), TextDecoder.DecodeText("", 1919359668), _showHints.ToString()))
		_highContrast = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1207038565), TextDecoder.DecodeText("", 13089915), _highContrast.ToString()))
		_logEnabled = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 477007924), TextDecoder.DecodeText("", 1472471424), _logEnabled.ToString()))
		_maxCacheSize = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 387704815), TextDecoder.DecodeText("", 1543224630), _maxCacheSize.ToString()))
		_documentsFolder = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1958753199), TextDecoder.DecodeText("", 858632510), _documentsFolder)
		_maxMemoryBytes = CLng(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 944095118), TextDecoder.DecodeText("", 1866991955), _maxMemoryBytes.ToString()))
		_minMemoryBytes = CLng(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 880644328), TextDecoder.DecodeText("", 713651225), _minMemoryBytes.ToString()))
		_useCompression = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 406019491), TextDecoder.DecodeText("", 678255424), _useCompression.ToString()))
		_columnCount = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 253995155), TextDecoder.DecodeText("", 378378389), _columnCount.ToString()))
		_lineSpacing = CInt(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 343807007), TextDecoder.DecodeText("", 1737411593), _lineSpacing.ToString()))
		_dateFormat = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 705035524), TextDecoder.DecodeText("", 298347993), _dateFormat)
		_autoRefresh = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1039195056), TextDecoder.DecodeText("", 1532522581), _autoRefresh.ToString()))
		_confirmDelete = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 768230619), TextDecoder.DecodeText("", 985381654), _confirmDelete.ToString()))
		_rememberWindow = CBool(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1424566375), TextDecoder.DecodeText("", 1113870022), _rememberWindow.ToString()))
		_timeFormat = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1209338285), TextDecoder.DecodeText("", 181513863), _timeFormat)
		_headerColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 527081932), TextDecoder.DecodeText("", 1498293553), OLEColor2String(_headerColor)))
		_labelColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 626978405), TextDecoder.DecodeText("", 1064022417), OLEColor2String(_labelColor)))
		_captionColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 935359241), TextDecoder.DecodeText("", 1077701756), OLEColor2String(_captionColor)))
		_borderColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1875708711), TextDecoder.DecodeText("", 1856860929), OLEColor2String(_borderColor)))
		_accentColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 39325272), TextDecoder.DecodeText("", 1498588641), OLEColor2String(_accentColor)))
		_textColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 383004464), TextDecoder.DecodeText("", 775355917), OLEColor2String(_textColor)))
		_backColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1492248411), TextDecoder.DecodeText("", 1553145292), OLEColor2String(_backColor)))
		_highlightColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1918925456), TextDecoder.DecodeText("", 2070306562), OLEColor2String(_highlightColor)))
		_fontName = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 364182833), TextDecoder.DecodeText("", 809605309), _fontName)
		_themeName = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1217801861), TextDecoder.DecodeText("", 1507622733), _themeName)
		_defaultTemplate = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1444280110), TextDecoder.DecodeText("", 1634837911), _defaultTemplate)
		_signature = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1732265977), TextDecoder.DecodeText("", 1752473003), _signature)
		_footerText = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 187058122), TextDecoder.DecodeText("", 1181375408), _footerText)
		_selectionColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 985942905), TextDecoder.DecodeText("", 1414785000), OLEColor2String(_selectionColor)))
		_errorColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 540348597), TextDecoder.DecodeText("", 1206289124), OLEColor2String(_errorColor)))
		_disabledColor = String2OLEColor(GetSetting(Application.ProductName, TextDecoder.DecodeText("", 2043919051), TextDecoder.DecodeText("", 1483605382), OLEColor2String(_disabledColor)))
		_titleText = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1835962747), TextDecoder.DecodeText("", 1413429975), _titleText)
		_titleText = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1777673642), TextDecoder.DecodeText("", 229448064), _titleText)
		_subtitleText = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1042438257), TextDecoder.DecodeText("", 396303696), _subtitleText)
		_reportTitle = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 2003351580), TextDecoder.DecodeText("", 1968204158), _reportTitle)
		_exportFormat = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 567177651), TextDecoder.DecodeText("", 1264124432), _exportFormat)
		_exportPath = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1301027082), TextDecoder.DecodeText("", 1158206574), _exportPath)
		_sortOrder = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 1790763557), TextDecoder.DecodeText("", 997678683), _sortOrder)
		_filterExpression = GetSetting(Application.ProductName, TextDecoder.DecodeText("", 713606718), TextDecoder.DecodeText("", 1830002670), _filterExpression)
		If _suppressNotify Then
			Exit Sub
		End If
		RaiseEvent SettingsChanged()
	End Sub
#End Region

End Class
