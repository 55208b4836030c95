' Program-wide state and shared routines of a scanner ID tracker: settings read from and written
' to an INI file, per-system channel, lockout and unit ID lists, the active channel, and text
' conversions for IDs, frequencies and squelch codes. Track connects the radio and runs a tracking
' session; during it SetID takes a reported ID and decides whether to drop it, lock it out,
' continue the current channel or start a new one, and ResetID ends the active channel, stopping
' its recording and logging it through LogID. LogID copies udtActiveChannel back into its system
' and updates the ID list window and the log file. Lockout and unit ID lists are kept sorted by ID
' because their binary searches depend on it, and ConvertID, SquelchToCode and the index parsers
' read back the text that FormatID, CodeToSquelch and the index formatters produce.
Imports System.IO

Module modIDTracker

  ''' <summary>
  ''' Module name passed to the error and debug displays so their reports show where an error was
  ''' raised.
  ''' </summary>
  Private Const strModule As String = "modIDTracker"

  '=========================================================================
  'Program constants
  Public strAppTitle As String = ""          'Application name
  Public strVersion As String = ""           'Application version
  Public strAppCaption As String = ""        'Application sub-title
  Public strAppPath As String = ""           'Application home directory
  Public strAppDataPath As String = ""       'Application data path
  Public strUserDataPath As String = ""      'User data path
  ''' <summary>
  ''' Set by LoadSettings to the user data path plus "Audio\"; CheckAudioDate looks up existing
  ''' audio file dates in this folder.
  ''' </summary>
  Public strAudioPath As String = ""         'Audio log path
  Public strImportPath As String = ""        'Data import file path
  Public strConfigPath As String = ""        'User configuration file path
  Public strPlayBackPath As String = ""      'User playback file path

  ''' <summary>
  ''' When set, LogID and SyncIDList also write each grid row's system index key into the LIST_DEBUG
  ''' column.
  ''' </summary>
  Public blnDebugMode As Boolean = False     'Debug mode enable
  Public blnTraceMode As Boolean = False     'Trace mode enable

  'Program modes
  Public blnStartupLoaded As Boolean = False 'Program finished loading.

  'Radio types
  Public Structure RADIO_TYPE
    ''' <summary>
    ''' intType holds one of the type constants below and intClass one of UNIDEN_IV, GRE or
    ''' UNIDEN_III; GetRadioClass and GetRadioDescription find entries by intType, GetRadioType by
    ''' strDescription.
    ''' </summary>
    Public intType As Integer
    Public intClass As Integer
    Public strDescription As String
    Public Sub New(ByVal TypeCode As Integer, ByVal ClassCode As Integer, ByVal Description As String)
      intType = TypeCode
      intClass = ClassCode
      strDescription = Description
    End Sub
  End Structure
  ''' <summary>
  ''' Class codes reuse the values 1 to 3 that the first type codes also have, so a value alone does
  ''' not say whether it is a class or a type; the code keeps them apart in intRadioClass and
  ''' intRadioType.
  ''' </summary>
  Public Const UNIDEN_IV As Integer = 1             'Uniden IV radio class
  Public Const GRE As Integer = 2                   'GRE radio class
  Public Const UNIDEN_III As Integer = 3            'Uniden III radio class
  ''' <summary>
  ''' Type codes run 1 to 16 without gaps; the lookup functions loop indexes 0 to BCD996XT (15),
  ''' which covers all 16 entries of udtRadioTypes.
  ''' </summary>
  Public Const BCT8 As Integer = 1                  'BCT8 Type
  Public Const BC250D As Integer = 2                'BC250D Type
  Public Const BC296D As Integer = 3                'BC296D Type
  Public Const BC780XLT As Integer = 4              'BC780XLT Type
  Public Const BC785D As Integer = 5                'BC785D Type
  Public Const BC796D As Integer = 6                'BC796D Type
  Public Const BC898T As Integer = 7                'BC898T Type
  Public Const BCT15 As Integer = 8                 'BCT15 Type
  Public Const BCT15X As Integer = 9                'BCT15X Type
  Public Const BR330T As Integer = 10               'BR330T Type
  Public Const BC346XT As Integer = 11              'BC346XT Type
  Public Const BCD396T As Integer = 12              'BCD396T Type
  Public Const BCD396XT As Integer = 13             'BCD396XT Type
  Public Const BCD996T As Integer = 14              'BCD996T Type
  Public Const BCD996XT As Integer = 15             'BCD996XT Type
  Public Const PSR500 As Integer = 16               'PSR500  Type

  ''' <summary>
  ''' LoadSettings reads strRadioType from the INI and derives intRadioType and intRadioClass from
  ''' it; an unknown name leaves both at 0, and Track refuses to start with either at 0.
  ''' </summary>
  Public strRadioType As String                     'Radio name
  Public intRadioType As Integer                    'Radio type
  Public intRadioEmul As Integer                    'Radio emulator

  'Scanner modes - BC250D/BC296D models
  Public intRadioMode As Integer
  ''' <summary>
  ''' Track compares intRadioMode with the radio type constants (set by ConnectScanner's detection,
  ''' or forced to PSR500 for GRE radios), not with these MODE_ values.
  ''' </summary>
  Public Const MODE_AM As Integer = 1            'AM receive mode
  Public Const MODE_NFM As Integer = 2           'NFM receive mode
  Public Const MODE_FMB As Integer = 3           'Motorola Type 2 Trunking mode
  Public Const MODE_WFM As Integer = 4           'WFM receive mode
  Public Const MODE_DATA As Integer = 5          'SRCH/Tag/Close Call mode
  Public Const MODE_LINK As Integer = 6          'Link Station Fast Search mode
  Public Const MODE_P25 As Integer = 7           'Motorola P25 Trunking mode
  Public Const MODE_ENCRYPTED As Integer = 8     'Encryption error display mode


  'List time display formats
  Public intTimeFormats As Integer
  ''' <summary>
  ''' Pairs the label offered to the user with the Format pattern applied to list times;
  ''' LoadSettings copies the chosen pattern into strListTimeFmt.
  ''' </summary>
  Public Structure TIME_FORMAT
    Public strDisplay As String
    Public strFormat As String
  End Structure
  Public udtTimeFormats() As TIME_FORMAT

  'Radio types
  Public Const RADIO_TYPES As Integer = 16
  ''' <summary>
  ''' Entries are grouped by model family, not by type code, so an array index is not a type code;
  ''' every lookup scans the whole table. SaveSettings stores the description text and GetRadioType
  ''' must find the same text on the next load, so the descriptions act as INI values.
  ''' </summary>
  Public udtRadioTypes() As RADIO_TYPE = { _
    New RADIO_TYPE(BCT8, UNIDEN_III, "BCT8"), _
    New RADIO_TYPE(BCT15, UNIDEN_IV, "BCT15"), _
    New RADIO_TYPE(BCT15X, UNIDEN_IV, "BCT15X"), _
    New RADIO_TYPE(BC250D, UNIDEN_III, "BC250D"), _
    New RADIO_TYPE(BC296D, UNIDEN_III, "BC296D"), _
    New RADIO_TYPE(BR330T, UNIDEN_IV, "BR330T"), _
    New RADIO_TYPE(BC346XT, UNIDEN_IV, "BC346XT"), _
    New RADIO_TYPE(BCD396T, UNIDEN_IV, "BCD396T"), _
    New RADIO_TYPE(BCD396XT, UNIDEN_IV, "BCD396XT"), _
    New RADIO_TYPE(BC780XLT, UNIDEN_III, "BC780XLT"), _
    New RADIO_TYPE(BC785D, UNIDEN_III, "BC785D"), _
    New RADIO_TYPE(BC796D, UNIDEN_III, "BC796D"), _
    New RADIO_TYPE(BC898T, UNIDEN_III, "BC898T"), _
    New RADIO_TYPE(BCD996T, UNIDEN_IV, "BCD996T"), _
    New RADIO_TYPE(BCD996XT, UNIDEN_IV, "BCD996XT"), _
    New RADIO_TYPE(PSR500, GRE, "PSR500/600, PRO-106/197")}

  'Display Formats
  Public Const FREQ As String = "0.00000"           'Display without leading zeros
  ''' <summary>
  ''' FormatFrequency divides the Hz value by MHZ and applies one of these: 154250000 gives
  ''' "154.25000" with FREQ and "0154.25000" with FREQZ, the padded form used by GetNewDescription
  ''' and single-file audio comments.
  ''' </summary>
  Public Const FREQZ As String = "0000.00000"       'Display with leading zeros

  'Recording modes
  Public Const RECORD_ON As Integer = 1
  ''' <summary>
  ''' Passed to frmIDTracker.SetRecordIndicator; SetRecordMode and Track show RECORD_OFF while
  ''' recording is enabled but idle, and SetRecordMode passes 0 when recording is disabled.
  ''' </summary>
  Public Const RECORD_OFF As Integer = 2

  'User Messages
  Public Const msgAppError As String = "Application Error!"
  ''' <summary>
  ''' Track's cleanup compares the status text with msgTracking and msgInitializing to decide
  ''' whether to blank the ID labels, so these strings also act as state markers.
  ''' </summary>
  Public Const msgInitializing As String = "Initializing ..."
  Public Const msgInitFailed As String = "Initialization Failed!"
  Public Const msgNoPort As String = "COM Port Not Found!"
  Public Const msgTracking As String = "Tracking ..."
  Public Const msgHelp As String = "F1 = Help   F10 = Quick Reference"
  Public Const msgReady As String = "Ready"
  Public Const msgSelectSystem As String = "Please select a system."
  Public Const msgUnidentified As String = "Unidentified"
  Public Const msgLoadAudio As String = "Loading Audio File List ..."
  Public Const msgFormLoad As String = "Form load error!"
  Public Const msgSystemEdit As String = "System Edit - Waiting ..."

  'INI file header sections
  Public Const iSecComm As String = "Comm"
  Public Const iSecData As String = "Data"
  Public Const iSecForms As String = "Forms"
  Public Const iSecImport As String = "Import"
  Public Const iSecPlayback As String = "Playback"
  ''' <summary>
  ''' KeyMapping holds Key0 to Key99 titles for radios that are not Uniden III; BankMapping holds
  ''' Bank1 to Bank9 and Bank0 for Uniden III radios. LoadSettings and SaveSettings choose one of
  ''' the two by intRadioClass.
  ''' </summary>
  Public Const iSecKeyMap As String = "KeyMapping"
  Public Const iSecBankMap As String = "BankMapping"

  'INI file variable names
  Public Const iVarRadio As String = "Radio"
  Public Const iVarPort As String = "Port"
  Public Const iVarBaud As String = "Baud"
  Public Const iVarFlowControl As String = "FlowControl"
  Public Const iVarSound1 As String = "Sound1"
  Public Const iVarSound2 As String = "Sound2"
  Public Const iVarAutoStart As String = "AutoStart"
  Public Const iVarMuting As String = "Muting"
  Public Const iVarResumeOnLoad As String = "ResumeOnLoad"
  Public Const iVarCloseCallFix As String = "CloseCallFix"
  Public Const iVarDisableCC As String = "DisableControlChannel"
  Public Const iVarIncludeGroups As String = "IncludeGroups"
  Public Const iVarLogOn As String = "LogOn"
  Public Const iVarRecordOn As String = "RecordOn"
  Public Const iVarWavIn As String = "WavInputDevice"
  Public Const iVarWavOut As String = "WavOutputDevice"
  Public Const iVarSampleRate As String = "RecordSampleRate"
  Public Const iVarPlaybackTimer As String = "PlaybackTimer"
  Public Const iVarMaxRecordTime As String = "MaxRecordTime"
  Public Const iVarRecordLevel As String = "RecordLevel"
  Public Const iVarSingleAudio As String = "SingleAudio"
  Public Const iVarAudioRollover As String = "AudioRollover"
  Public Const iVarSetRecordLevel As String = "SetRecordLevel"
  Public Const iVarPreserveList As String = "PreserveList"
  ''' <summary>
  ''' DataPath is the base user data folder; LoadSettings also reads extra folders from DataPath1,
  ''' DataPath2 and so on, stopping at the first empty or missing number.
  ''' </summary>
  Public Const iVarDataPath As String = "DataPath"
  Public Const iVarPlayBackPath As String = "PlayBackPath"
  Public Const iVarImportPath As String = "ImportPath"
  Public Const iVarConfigPath As String = "ConfigPath"
  Public Const iVarShowControls As String = "ShowControls"
  Public Const iVarAlwaysOnTop As String = "AlwaysOnTop"
  Public Const iVarMinimizeControls As String = "MinimizeControls"
  Public Const iVarDispAll As String = "DisplayAll"
  Public Const iVarDispList As String = "DisplayList"
  Public Const iVarSystemControl As String = "SystemControl"
  Public Const iVarListTime As String = "ListTimeFormat"
  Public Const iVarTitleBarStyle As String = "TitleBarStyle"
  Public Const iVarTitleBarHold As String = "TitleBarHold"
  Public Const iVarTitleBarFormat As String = "TitleBarFormat"
  Public Const iVarIDHoldTime As String = "IDHoldTime"
  Public Const iVarEDACSDisplay As String = "EDACSDisplay"
  Public Const iVarIndicatorRows As String = "IndicatorRows"
  Public Const iVarSysControlRows As String = "SysControlRows"
  Public Const iVarIDColumns As String = "ListColumns"
  Public Const iVarIDDisplay As String = "ListDisplay"
  Public Const iVarIDAlignment As String = "ListAlignment"
  Public Const iVarLogColumns As String = "LogColumns"
  Public Const iVarPlaybackColumns As String = "PlaybackColumns"
  Public Const iVarPlaybackDisplay As String = "PlaybackDisplay"
  Public Const iVarSaveDataTime As String = "SaveDataTime"
  Public Const iVarSearchColumns As String = "SearchColumns"
  Public Const iVarForeColor As String = "ForegroundColor"
  Public Const iVarBackColor As String = "BackgroundColor"
  Public Const iVarUnIDColor As String = "UnidentifiedColor"
  Public Const iVarCustomColors As String = "CustomColors"
  Public Const iVarDebugLines As String = "DebugLines"
  Public Const iVarTranslateUIDs As String = "TranslateUIDs"
  Public Const iVarSearchDate As String = "SearchDate"
  Public Const iVarSearchTime As String = "SearchTime"
  Public Const iVarSearchLo As String = "SearchLo"
  Public Const iVarSearchHi As String = "SearchHi"
  Public Const iVarFileList As String = "FileList"
  Public Const iVarSingleSegment As String = "SingleSegment"

  'System Types
  Public Const SYS_CONV As Integer = 0      'Conventional system
  ''' <summary>
  ''' The order of these values is used in comparisons: types up to SYS_CUSTOM are frequency based
  ''' and their IDs are frequencies in Hz, higher types are trunked. ResetID's Close Call check uses
  ''' &gt;= SYS_TYPE1.
  ''' </summary>
  Public Const SYS_SERVICE As Integer = 1   'Service search
  Public Const SYS_CUSTOM As Integer = 2    'Weather/Custom Search system
  Public Const SYS_TYPE1 As Integer = 3     'Motorola Trunking Type 1 system
  Public Const SYS_TYPE2 As Integer = 4     'Motorola Trunking Type 2 system
  Public Const SYS_EDACS As Integer = 5     'EDACS Trunking system
  Public Const SYS_LTR As Integer = 6       'LTR Trunking system
  Public Const SYS_EDC_SCAT As Integer = 7  'EDACS SCAT Trunking system
  Public Const SYS_MP25 As Integer = 8      'Motorola P25 Trunking system
  Public Const SYS_UNKNOWN As Integer = 100 'Unknown

  'Indicator mode codes
  Public Const SYSIND_OFF As Integer = 0
  ''' <summary>
  ''' Indicator status is a bit set: LOADED 1, ENABLED 2, ACTIVE 4. ANDing with MASK_ACTIVE (3)
  ''' keeps LOADED and ENABLED and clears ACTIVE; MASK_ENABLED (5) likewise clears ENABLED.
  ''' </summary>
  Public Const SYSIND_LOADED As Integer = 1
  Public Const SYSIND_ENABLED As Integer = 2
  Public Const SYSIND_ACTIVE As Integer = 4
  Public Const MASK_ACTIVE As Integer = SYSIND_LOADED Or SYSIND_ENABLED
  Public Const MASK_ENABLED As Integer = SYSIND_LOADED Or SYSIND_ACTIVE

  'User Defined Title Bar Types
  Public Const TB_STD As Integer = 0        'Standard Title
  Public Const TB_ID As Integer = 1         'User Defined ID Display
  ''' <summary>
  ''' TBF_ values are the field codes held in intTitleBarFormat, which is read and written as an INI
  ''' value array.
  ''' </summary>
  Public Const TBF_ID As Integer = 1        'Display ID#
  Public Const TBF_FREQ As Integer = 2      'Display Frequency
  Public Const TBF_DESCRIPTION As Integer = 3 'Display Description
  Public Const TBF_SYSTEM As Integer = 4    'Display System Name
  Public Const TBF_TIME As Integer = 5      'Display Elapsed Time

  'Active Channel Types
  Public Const TYPE_CONTROL As Integer = 1  'Control Channel type
  Public Const TYPE_VOICE As Integer = 2    'Voice channel type

  'Log list range
  Public Const LOG_TIME_MIN As Integer = 200      'Minimum log time
  Public Const LOG_TIME_MAX As Integer = 10000    'Maximum log time
  Public Const LOG_TIME_DEFAULT As Integer = 2000 'Default log time

  Public vbQuote As String

  'ID display formatting constants
  Public Const ID_LO As Integer = &HFFF
  ''' <summary>
  ''' Type 1 IDs pack a block in bits 12 to 27 (ID_HI) and a number in bits 0 to 11 (ID_LO), as
  ''' block*ID_MULT + number: "100-12" is 100*4096 + 12 = 409612. ID_HYBRID (bit 28) marks a Type 1
  ''' ID entered as a plain number, and ANDing with ID_MASK keeps bits 0 to 27, dropping the hybrid
  ''' and I_CALL flags.
  ''' </summary>
  Public Const ID_HI As Integer = &HFFFF000
  Public Const ID_MASK As Integer = &HFFFFFFF
  ''' <summary>
  ''' Clears the low four bits and bits 28 up. SetID applies it to Type 2 IDs when the system
  ''' ignores status bits, so 0x1235 and 0x1230 count as one talkgroup; IDType reads those four bits
  ''' as the call kind.
  ''' </summary>
  Public Const ID_STATUS_BITS As Integer = &HFFFFFF0
  Public Const ID_MULT As Integer = &H1000
  Public Const ID_HYBRID As Integer = &H10000000
  Public Const ID_MAX As Integer = &HFFFF

  'EDACS ID Formatting constants
  Public Const EDACS_HI_MULT As Integer = &H80
  Public Const EDACS_MD_MULT As Integer = &H80
  Public Const EDACS_MASK As Integer = &H7F
  Public Const I_CALL As Integer = &H40000000

  'New model constants
  Public Const MHZ As Double = 1000000

  'ID Record flags
  Public Const TYPE_ID As Integer = 1
  Public Const TYPE_FREQ As Integer = 2

  'EDACS Display Types
  Public Const EDACS_AFS As Integer = 0
  Public Const EDACS_HEX As Integer = 1
  Public Const EDACS_DEC As Integer = 2

  'Recording Mode flags
  Public Const RECORD_NONE As Integer = &H0     'Disabled
  Public Const RECORD_UNID As Integer = &H1     'Unidentified channels only
  Public Const RECORD_IDED As Integer = &H2     'Identified channels only
  Public Const RECORD_PRI As Integer = &H4      'Priority channels only
  Public Const RECORD_PRI_UNID As Integer = &H5 'Unidentified and priority channels
  Public Const RECORD_PRI_ID As Integer = &H6   'Identified and priority channels
  Public Const RECORD_ALL As Integer = &H7      'All channels

  'Default recording sample rate
  Public Const DEFAULT_SAMPLE As Integer = 8000

  'ID Skipping
  Public Const SKIP_IDENTIFIED As Integer = &H1
  Public Const TRACK_FREQUENCIES As Integer = &H2
  Public Const TRACK_SERVICES As Integer = &H4
  Public Const ID_LIMITS As Integer = &H8

  'Channel record flag constants
  'Used for audio recording and logging
  Public Const FLAG_UNIDENTIFIED As Integer = &H1
  Public Const FLAG_IDENTIFIED As Integer = &H2
  Public Const FLAG_PRIORITY As Integer = &H4

  'ID Flashing masks
  Public Const MASK_UNIDENTIFIED As Integer = &H7FFFFFFE
  Public Const MASK_IDENTIFIED As Integer = &H7FFFFFFD
  Public Const MASK_PRIORITY As Integer = &H7FFFFFFB
  Public Const MASK_SUBCHANNEL As Integer = &H7FFFFFF7

  'ID LIMIT DEFINITIONS
  Public Const LIMIT_EXCLUDE_ALL As Integer = &H0    'Exclude All tracked
  Public Const LIMIT_INCLUDE_ALL As Integer = &H1    'Include All tracked

  'User Configurables
  Public intPort As Integer                        'COM Port
  Public intBaud As Integer                        'Baud Rate
  Public intRadioClass As Integer                  'Scanner type (Class)
  Public blnFlowControl As Boolean                 'CTS/RTS Flow control enable toggle
  Public intSleep As Integer                       'Sleep interval when idle
  Public Structure LIMIT
    ''' <summary>
    ''' intLo and intHi are inclusive bounds, compared with the ID after the hybrid and I_CALL bits
    ''' are masked off.
    ''' </summary>
    Public strName As String                       'Limits name
    Public intLo As Integer                        'Low limit
    Public intHi As Integer                        'High limit
    Public blnExclude As Boolean                   'Include/exclude range
    Public blnEnabled As Boolean                   'Is range enabled
  End Structure
  Public blnAutoStart As Boolean                   'Automatically start tracking at startup
  Public blnResumeOnLoad As Boolean                'Automatically resume scanning after load
  Public blnCloseCallFix As Boolean                'Voice activation fix
  Public blnDisableCC As Boolean                   'Disable control channel special processing
  Public blnIncludeGroups As Boolean               'Include Talkgroup# in list comparison
  Public blnTranslateUIDs As Boolean               'Translate UIDs in lists
  Public blnDisplayAll As Boolean                  'Expand all channels
  Public blnDisplayList As Boolean                 'Display channels in list
  Public intListTime As Integer                    'List time display format index
  Public blnGlobalLoggingOn As Boolean             'Logging enable
  Public blnGlobalRecordOn As Boolean              'Recording enable
  Public intSampleRate As Integer                  'Audio recording sample rate
  Public intPlaybackTimer As Integer               'Resume from playback timer
  Public intMaxRecordTime As Integer               'Maximum audio file size
  Public intRecordLevel As Integer                 'Audio record level
  Public blnSetRecordLevel As Boolean              'Adjust main mixer
  Public blnSingleAudio As Boolean                 'Maintain a single audio log
  Public blnAudioRollover As Boolean               'Make new audio file each day
  ''' <summary>
  ''' Day of the AllSystems audio file kept by CheckAudioDate; DATE_ZERO means not yet known and
  ''' makes it read the date from the file on disk.
  ''' </summary>
  Public dtmSingleAudioDate As Date                'Date of loaded single Audio log
  ''' <summary>
  ''' Used by ResetID: 0 blanks the ID labels as soon as the channel ends, a positive value is
  ''' passed to MSTimerStart to keep them for that long, and the NOT_SET default (-1) leaves them
  ''' until the next ID.
  ''' </summary>
  Public intIDHoldTime As Integer                  'ID display hold time
  Public intTitleBarStyle As Integer               'Title bar display mode
  Public blnTitleBarHold As Boolean                'Retain last title bar value
  Public strTitleBarHold As String                 'Title display held value
  Public intTitleBarFields As Integer
  ''' <summary>
  ''' Holds intTitleBarFields entries, the count ReadIniValueArray returns on load and SaveSettings
  ''' writes back.
  ''' </summary>
  Public intTitleBarFormat() As Integer            'Title bar display format
  Public intEDACSDisplay As Integer                'EDACS ID display format
  Public intSysControlRows As Integer              'System Controls display rows
  Public intIndicatorRows As Integer               'Indicator display rows

  'Configurables loaded from file - Now user selectable in options form
  Public ActiveColor As Color                      'Active system indicator text color
  Public EnabledColor As Color                     'Enabled system indicator text color
  Public InactiveColor As Color                    'Indicator text color
  Public LoadedColor As Color                      'Loaded system indicator text color
  Public UnidentifiedColor As Color                'Unidentified channel text color
  Public ForegroundColor As Color                  'Default foreground color
  Public BackgroundColor As Color                  'Default background color
  Public GridForegroundColor As Color              'Default grid cell foreground color
  Public GridBackgroundColor As Color              'Default grid cell background color
  Public GridDefaultForeground As Color            'Default grid cell default foreground color
  Public GridDefaultBackground As Color            'Default grid cell default background color
  ''' <summary>
  ''' Sixteen entries; LoadSettings ignores extra INI values and leaves missing ones as they were,
  ''' and SaveSettings writes all 16.
  ''' </summary>
  Public lngCustomColors(15) As Integer            'Custom color pallete
  Public blnShowControls As Boolean                'Show main form controls
  Public blnAlwaysOnTop As Boolean                 'Show main form on top
  Public blnMinimizeControls As Boolean            'Minimze controls along with form

  'Data file auto-save variables
  Public intSaveDataInterval As Integer            'Tracking data auto-save interval
  ''' <summary>
  ''' Starts as the default Date, earlier than any Now, so the first ResetID with a non-zero
  ''' interval saves at once and then schedules the next save.
  ''' </summary>
  Public dtmSaveDataInterval As Date               'Tracking data next auto-save time
  ''' <summary>
  ''' Cleared whenever the ID grid changes; set by the automatic SaveIDList and by SyncIDList, not
  ''' by a user Save As.
  ''' </summary>
  Public blnIDListSaved As Boolean                 'ID List saved flag

  'Other file settings
  Public strIniFile As String                      'INI file
  Public strHelpFile As String                     'Help file
  Public strIDListFile As String                   'Last ID list file

  'Active System Data Paths
  Public intDataPaths As Integer                   'Data paths
  ''' <summary>
  ''' Holds intDataPaths entries: the base user path first, then each distinct extra path from the
  ''' INI.
  ''' </summary>
  Public strDataPaths() As String

  'Configurables from file
  Public strSound1 As String                       'Alert 1 commnd line
  Public strSound2 As String                       'Alert 2 command line

  'Internal program variables
  Public strImportFile As String                   'Last imported file

  'System Data
  Public blnSystemsLoaded As Boolean               'Systems loaded successfully
  Public intScannerSystem As Integer               'Scanner system
  Public intScannerSite As Integer                 'Scanner site
  Public intLastSystem As Integer                  'Last System used
  ''' <summary>
  ''' SetID stores the last positive unit ID reported here.
  ''' </summary>
  Public intUIDs As Integer                        'Scan for Unit IDs
  Public Structure UNIT_ID
    ''' <summary>
    ''' intTGCount is the number of valid entries in intTalkGroups; CopyUnitID and AddUnitID keep
    ''' the array exactly that long, and CopyUnitID sets it to Nothing for a count of 0.
    ''' </summary>
    Public intID As UInteger                       'Unit ID
    Public strDescription As String                'ID Name
    Public intTGCount As Integer                   'Total Talkgroups
    Public intTalkGroups() As Integer              'Talkgroups list
  End Structure
  Public udtUIDs() As UNIT_ID

  'Active Channel Data
  Public intMaxSystemKey As Integer                'Maximum Key Number
  Public intActiveSite As Integer                  'Active Site
  Public intActiveSystem As Integer                'Active System
  ''' <summary>
  ''' Index of the active channel in udtSystems(intActiveSystem).udtChannels, or NOT_SET for an ID
  ''' not yet stored; intActiveSystem is NOT_SET when no channel is active.
  ''' </summary>
  Public intActiveIndex As Integer                 'Active Channel index
  Public intActiveFrequency As Integer             'Actively tracked/playback frequency
  ''' <summary>
  ''' Working copy of the channel being heard. SetID fills it from the system list or a fresh record
  ''' and LogID copies it back; an intID of 0 means no active channel.
  ''' </summary>
  Public udtActiveChannel As CHANNEL               'Active channel data

  'Misc system variables
  Public intLastSetSystem As Integer = -1          'Set Frequency System
  Public intLastSetFrequency As Integer = 0        'Set Frequency

  'Key Mapping Variables
  Public Const SOURCE_CURRENT As Integer = 1
  Public Const SOURCE_ID_LIST As Integer = 2
  Public Const SOURCE_PLAYBACK As Integer = 3
  Public Structure KEY_SYSTEM
    Public intSystem As Integer
    Public intSite As Integer
  End Structure
  Public Structure KEY_MAP
    ''' <summary>
    ''' Each of the 100 key map entries lists the system/site pairs it stands for. intStatus holds
    ''' SYSIND_ bits and intPrevStatus the value last sent to SetIndicatorMode, so DisplaySystems
    ''' redraws only changed indicators.
    ''' </summary>
    Public intSystems As Integer
    Public udtSystems() As KEY_SYSTEM
    Public blnUserDefined As Boolean
    Public strTitle As String
    Public intStatus As Integer
    Public intPrevStatus As Integer
  End Structure
  Public udtKeyMap(99) As KEY_MAP
  Public intAppStartTime As Integer

  'COMM Variables
  Public intPortID As Integer                      'Returned COMM Port number
  Public intCommTimeout As Integer                 'COMM Timeout
  ''' <summary>
  ''' Queue of pending scanner commands: two-character entries (command and parameter as character
  ''' codes) joined by ";". AddCmdCode and ReplaceCmdCode add, GetCmdCode removes from the front,
  ''' and Track empties it when a session starts.
  ''' </summary>
  Public strCmdCodes As String

  'Scanner Timing variables
  Public intTxTimer As Integer                     'Tx Timer Count
  Public intRxTimer As Integer                     'Rx Timer Count
  ''' <summary>
  ''' intTOTimer runs the per-system ID timeout that SetID starts on an ID's first pass;
  ''' intHoldTimer runs the display hold in ResetID.
  ''' </summary>
  Public intTOTimer As Integer                     'Timeout Timer
  Public intCmdTimer As Integer                    'Send Command timer
  Public intHoldTimer As Integer                   'Scanner Hold Timer
  Public intRespTimer As Integer                   'Response Timer
  Public intDispTimer As Integer                   'Display updating timer
  Public intTestTimer As Integer                   'Test Timer

  'Misc Variables
  Public intPrevMode As Integer                    'Previous scanner mode
  ''' <summary>
  ''' Set by SetID when an ID is accepted and shown; ResetID clears it and blanks the labels
  ''' according to intIDHoldTime.
  ''' </summary>
  Public blnIDHolding As Boolean                   'Set to hold display
  Public blnSpectrumView As Boolean                'Set to enable spectrum view mode
  Public blnSystemControl As Boolean
  Public blnScannerHolding As Boolean              'Scanner in Hold Mode
  Public blnIDActive As Boolean                    'ID Active Mode
  Public blnExiting As Boolean                     'Exiting program
  ''' <summary>
  ''' blnTracking is True during a Track session; setting blnTrackStop asks the session to finish,
  ''' after which Track's cleanup runs, which is how Shutdown stops a running session.
  ''' </summary>
  Public blnTracking As Boolean                    'Tracking mode active
  Public blnTrackStop As Boolean                   'Force tracking to end
  Public intDispBank As Integer                    'Current displayed bank
  Public intDispBanks As Integer                   'Current displayed bank modulo
  Public intLastBankSet As Integer                 'Last program switch state
  ''' <summary>
  ''' A system edit queued by SetSystemEdit while tracking; TrackSystemEdit runs it and resets these
  ''' fields to NOT_SET, 0 and -1.
  ''' </summary>
  Public intSysEditIndex As Integer                'System editing current system
  Public intSysEditID As UInteger                  'Current ID to edit
  Public intSysEditSquelch As Integer              'Current Squelch to edit
  ''' <summary>
  ''' Counts SetID calls since the last ResetID that got past the lockout check; the alert sounds
  ''' only while it is 1.
  ''' </summary>
  Public intPassCount As Integer                   'Unique ID Pass counter
  Public strLastID As String                       'Last System-ID
  Public strIDNotice As String                     'ID's sent to possibly BC250D

  'Record Mode Combo Functions
  Public Structure RECORD_MODE
    Public intMode As Integer
    Public strMode As String
  End Structure
  Public udtRecordModes(6) As RECORD_MODE

  'BC250D Unit ID Code
  Public Const NAC As Integer = &H1000
  Public Const NAC_MASK As Integer = &HFFF

  'Squelch Code Tables
  Public strSignalCodes(4) As String               'Weak Signal warning table
  Public strSQLCodes1(255) As String               'BCT15 squelch codes
  Public strSQLCodes2(255) As String               'BC250D/BC296D squelch codes

  'Audio playback variables
  Public intLoadedID As Integer
  Public intLoadedSystem As Integer
  Public blnWAVLoaded As Boolean
  Public blnTimeStamped As Integer
  Public sngTitleBar As Single
  Public blnListLocked As Boolean

  'ID Columns
  Public Const LIST_SYSTEM As Integer = 0          'System name column
  Public Const LIST_ID As Integer = 1              'ID column
  Public Const LIST_SQUELCH As Integer = 2         'Squelch code column
  Public Const LIST_DESC As Integer = 3            'Description column
  Public Const LIST_TIME As Integer = 4            'Time column
  Public Const LIST_HITS As Integer = 5            'Hits column
  Public Const LIST_SIGNAL As Integer = 6          'Signal strength column
  Public Const LIST_DEBUG As Integer = 7           'Debug key data column
  Public Const ID_COLUMNS As Integer = 7           'Number of columns
  Public intIDColumns(ID_COLUMNS - 1) As Integer   'Column width
  Public intIDDisplay(ID_COLUMNS - 1) As Integer   'Column display flags
  Public intIDAlignment(ID_COLUMNS - 1) As Integer 'Column display flags

  '===========================================================================
  'ID Log View
  Public Const LV_COLUMNS As Integer = 10
  Public intLVColumns(LV_COLUMNS - 1) As Integer

  '===========================================================================
  'ID Playback
  Public Const PB_COLUMNS As Integer = 7
  Public intPBColumns(PB_COLUMNS - 1) As Integer
  Public intPBDisplay(PB_COLUMNS - 1) As Integer

  '===========================================================================
  'ID Search
  Public Const PS_COLUMNS As Integer = 5
  Public intPSColumns(PS_COLUMNS - 1) As Integer

  'Debug
  Public Const NOT_SET As Integer = -1
  Public Const DATE_ZERO As Date = #12:00:00 AM#
  Public Const DEBUG_LINES As Integer = 500
  Public blnDebug As Boolean          'Debug Mode
  Public blnComDebug As Boolean       'COMM Debug mode
  Public blnRecDebug As Boolean       'Record Debug mode enable
  Public blnSkipDebug As Boolean      'Skip Debug mode
  Public intDebugLines As Integer     'Maximum debug lines

  Public intIdleCount1 As Integer
  Public intIdleCount2 As Integer

  ''' <summary>
  ''' Copies field by field and allocates a fresh talkgroup array, so the destination does not share
  ''' the source's array as a plain structure assignment would. A zero count sets the array to
  ''' Nothing; otherwise the source array must hold at least intTGCount entries.
  ''' </summary>
  Public Sub CopyUnitID(ByVal udtSrc As UNIT_ID, ByRef udtDst As UNIT_ID)
    Dim intTG As Integer
    udtDst.intID = udtSrc.intID
    udtDst.strDescription = udtSrc.strDescription
    udtDst.intTGCount = udtSrc.intTGCount
    If udtDst.intTGCount = 0 Then
      udtDst.intTalkGroups = Nothing
    Else
      ReDim udtDst.intTalkGroups(udtDst.intTGCount - 1)
      For intTG = 0 To (udtDst.intTGCount - 1)
        udtDst.intTalkGroups(intTG) = udtSrc.intTalkGroups(intTG)
      Next intTG
    End If
  End Sub

  ''' <summary>
  ''' The request is ignored for indexes at or above intSystems. While tracking it is queued for
  ''' the tracking loop; otherwise the system editor opens at once.
  ''' </summary>
  Public Sub SetSystemEdit(ByVal intSystem As Integer, ByVal intID As UInteger, ByVal intSquelchCode As Integer)
    ' A queued request is picked up by TrackSystemEdit, which clears these fields again once the
    ' editor returns.
    If (intSystem < intSystems) And Not blnTracking Then
      SystemEdit(intSystem, intID, intSquelchCode)
    ElseIf (intSystem < intSystems) Then
      intSysEditIndex = intSystem
      intSysEditID = intID
      intSysEditSquelch = intSquelchCode
      DisplayStatus(msgSystemEdit)
    End If
  End Sub

  ''' <summary>
  ''' Existence is checked first so a missing file gets a plain message; Process.Start then opens
  ''' the file with the program associated with its type.
  ''' </summary>
  Public Sub ViewFile(ByVal strFile As String)
    If Not FileExists(strFile) Then
      MsgBox("File not found!" & vbNewLine & vbNewLine & strFile, 0, strAppTitle)
      Exit Sub
    End If
    Try
      Process.Start(strFile)
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error opening file." & vbNewLine & strFile, ex, strModule, "ViewFile", Nothing)
    End Try
  End Sub

  ''' <summary>
  ''' The folder is wrapped in double quotes (Chr(34)) so a path with spaces reaches Explorer as a
  ''' single argument.
  ''' </summary>
  Public Sub ViewFolder(ByVal strFolder As String)
    If Not FolderExists(strFolder) Then
      MsgBox("Folder not found!" & vbNewLine & vbNewLine & strFolder, 0, strAppTitle)
      Exit Sub
    End If
    Try
      Shell("explorer " & Chr(34) & strFolder & Chr(34), AppWinStyle.NormalFocus)
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error starting Explorer." & vbNewLine & strFolder, ex, strModule, "ViewFolder", Nothing)
    End Try
  End Sub

  ''' <summary>
  ''' Array.Sort orders the whole array with ChannelCompare (ID, then squelch code); intEntries only
  ''' decides whether sorting is needed, so the array should hold just the used entries, as LogID's
  ''' ReDim Preserve keeps it.
  ''' </summary>
  Public Sub SortChannels(ByRef intEntries As Integer, ByRef udtChannels() As CHANNEL)
    Dim Compare As New ChannelCompare
    If intEntries <= 1 Then Exit Sub
    Array.Sort(Of CHANNEL)(udtChannels, Compare)
  End Sub

  'Shell sort of unit ID list.
  Public Function SortUIDs(ByRef intEntries As Integer, ByRef udtUIDs() As UNIT_ID) As Boolean
    ' Shell sort by intID with gaps 1, 4, 13, 40 and so on: the first loop grows the gap past
    ' intEntries, the second divides it by 3 down to 1, doing a gapped insertion sort at each
    ' size. With 20 entries the gaps used are 13, 4 and 1. Only the first intEntries slots are
    ' sorted, and entries move through CopyUnitID so each slot keeps its own talkgroup array.
    Dim intGap As Integer
    Dim intIndex As Integer
    Dim intPos As Integer
    Dim blnResult As Boolean
    Dim udtTemp As UNIT_ID
    If intEntries >= 2 Then
      Try
        Do
          intGap = intGap * 3 + 1
        Loop While intGap <= intEntries
        Do
          intGap = intGap \ 3
          For intIndex = intGap To (intEntries - 1)
            CopyUnitID(udtUIDs(intIndex), udtTemp)
            intPos = intIndex
            ' intPos starts at intIndex, which is at least intGap, so the first look-back is in
            ' range; the Exit Do stops before the index would drop below 0.
            Do While udtUIDs(intPos - intGap).intID > udtTemp.intID
              CopyUnitID(udtUIDs(intPos - intGap), udtUIDs(intPos))
              intPos = intPos - intGap
              If (intPos - intGap) < 0 Then Exit Do
            Loop
            CopyUnitID(udtTemp, udtUIDs(intPos))
          Next intIndex
        Loop While intGap <> 1
      Catch ex As Exception
        frmError.Display(strAppTitle, msgAppError, ex, strModule, "SortUIDs", Nothing)
      End Try
    End If
    Return blnResult
  End Function

  ''' <summary>
  ''' Keeps lockouts in ascending ID order, which SearchLockouts' binary search needs; SoftLockout
  ''' calls this after each append.
  ''' </summary>
  Public Sub SortLockouts(ByRef intEntries As Integer, ByRef udtLockouts() As LOCKOUT_ID)
    Dim Compare As New LockoutCompare
    If intEntries <= 1 Then Exit Sub
    Array.Sort(Of LOCKOUT_ID)(udtLockouts, Compare)
  End Sub

  ''' <summary>
  ''' Sorts the whole array by frequency; as in SortChannels, intEntries only decides whether
  ''' sorting happens at all.
  ''' </summary>
  Public Sub SortFrequencies(ByRef intEntries As Integer, ByRef udtFrequencies() As FREQUENCY)
    Dim Compare As New FreqCompare
    If intEntries <= 1 Then Exit Sub
    Array.Sort(Of FREQUENCY)(udtFrequencies, Compare)
  End Sub

  'Returns scanner type index
  Public Function GetRadioType(ByRef strType As String) As Integer
    ' Case-insensitive match of the name against each description; returns 0 when nothing matches,
    ' which Track reports as radio type not set.
    Dim intType As Integer = 0
    Dim i As Integer
    For i = 0 To BCD996XT
      If (StrComp(strType, udtRadioTypes(i).strDescription, CompareMethod.Text) = 0) Then
        intType = udtRadioTypes(i).intType
        Exit For
      End If
    Next i
    Return intType
  End Function

  'Returns scanner class
  Public Function GetRadioClass(ByRef intType As Integer) As Integer
    ' Returns 0 for an unknown type, including type 0, so a missing radio name leaves the class at
    ' 0 as well.
    Dim intRadioClass As Integer = 0
    Dim i As Integer
    For i = 0 To BCD996XT
      If (udtRadioTypes(i).intType = intType) Then
        intRadioClass = udtRadioTypes(i).intClass
        Exit For
      End If
    Next i
    Return intRadioClass
  End Function

  'Returns scanner description
  Public Function GetRadioDescription(ByRef intType As Integer) As String
    ' Returns an empty string for an unknown type, which SaveSettings then writes as the Radio
    ' entry.
    Dim strType As String = ""
    Dim i As Integer
    For i = 0 To BCD996XT
      If (udtRadioTypes(i).intType = intType) Then
        strType = udtRadioTypes(i).strDescription
        Exit For
      End If
    Next i
    Return strType
  End Function

  'Shutdown from menu
  Public Sub Shutdown(ByRef blnRestart As Boolean)
    ' While tracking it only sets blnExiting and blnTrackStop and returns; Track's cleanup calls
    ' Shutdown(False) after the session ends, so the port is not closed under a running session.
    ' Otherwise it closes the ID list, the port and the mixer, saves systems and settings, deletes
    ' *.tmp files in the program folder, closes the other forms, optionally starts a new copy, and
    ' End stops the process.
    Dim strFile As String
    blnExiting = True
    If blnTracking Then
      blnTrackStop = True
      Exit Sub
    End If
    If IsFormLoaded("frmIDs") Then frmIDs.Close()
    DisplayStatus("Closing Communications ...")
    CommClose(intPortID)
    DisplayStatus("Closing Audio ...")
    CloseMixer()
    DisplayStatus("Saving Settings ...")
    SaveSystems()
    SaveSettings()
    ' A file that cannot be deleted is passed over so shutdown continues; error trapping is
    ' switched off again after the loop.
    On Error Resume Next
    DisplayStatus("Deleting Temporary Files ...")
    ' Dir with a pattern returns the first match and Dir() with no argument the next one, until it
    ' returns an empty string; the name is appended straight to the normalised folder path.
    strFile = Dir(NormalizePath(My.Application.Info.DirectoryPath) & "*.tmp", FileAttribute.Normal)
    Do While (Not String.IsNullOrEmpty(strFile))
      Kill(NormalizePath(My.Application.Info.DirectoryPath) & strFile)
      strFile = Dir()
    Loop
    On Error GoTo 0
    If (IsFormLoaded("frmSysControl")) Then frmSysControl.Close()
    If (IsFormLoaded("frmSpectrum")) Then frmSpectrum.Close()
    If (IsFormLoaded("frmPlayer")) Then frmPlayer.Close()
    If (IsFormLoaded("frmLogViewer")) Then frmLogViewer.Close()
    If (IsFormLoaded("frmDebug")) Then frmDebug.Close()
    If (IsFormLoaded("frmIDTracker")) Then frmIDTracker.Close()
    ' Restart launches the new process before End terminates this one.
    If (blnRestart) Then Restart()
    End
  End Sub

  'Begin Tracking
  Public Sub Track()
    ' Runs one tracking session: checks that a radio is configured, resets per-session state and
    ' menus, saves systems, connects, then runs the session routine for the detected mode. Once
    ' validation has passed, the err_Exit block runs after a normal return, after a reported
    ' exception and when ConnectScanner fails, so the scanner is disconnected and the menus
    ' re-enabled in each case.
    Dim strStep As String = ""
    Try

      'Catch radio type code error
      If intRadioType = 0 Or intRadioClass = 0 Then
        DisplayStatus("Radio type not set.")
        MsgBox("Radio type is not set.", vbOKOnly, strAppTitle)
        Exit Sub
      End If

      'Initializing
      DisplayStatus(msgInitializing)
      strLastID = ""
      strIDNotice = ""
      strCmdCodes = ""
      blnTracking = True
      blnTrackStop = False
      blnScannerHolding = False
      intLastSystem = NOT_SET
      intSysEditIndex = NOT_SET
      intSysEditID = 0
      intDispBank = NOT_SET
      intDispBanks = NOT_SET
      intLastBankSet = NOT_SET
      intPrevMode = 0
      intActiveFrequency = 0
      strTitleBarHold = ""
      ClearChannel(udtActiveChannel)
      With frmIDTracker
        .mnuTrack.Text = "Stop"
        .mnuSystems.Enabled = False
        .mnuSettings.Enabled = False
        .lblID.Text = ""
        .lblTime.Text = ""
        .lblHits.Text = ""
        .lblFrequency.Text = ""
        .lblDescription.Text = msgHelp
        .lblInfo.Text = ""
      End With
      ' Lets the form repaint the cleared labels before the connection work holds the UI thread.
      DoEvents()

      'GRE Scanner initialize
      If intRadioClass = GRE Then
        strRadioType = "PSR500/600"
        intRadioType = PSR500
        intRadioMode = intRadioType
      End If

      'Setup program variable for tracking
      If intSystems > 0 Then SaveSystems()
      If Not ConnectScanner(True) Then GoTo err_Exit

      'Tracking
      With frmIDTracker
        blnIDActive = True
        .SetActive(False)
        .SetSignal(0)
      End With

      'Start tracking
      strStep = "Start Tracking"
      If blnGlobalRecordOn Then frmIDTracker.SetRecordIndicator(RECORD_OFF)
      ' For Uniden radios intRadioMode is the model ConnectScanner detected; the lines after the
      ' chosen session routine are the stop path.
      If intRadioMode = BCT8 Or intRadioMode = BC250D Or intRadioMode = BC296D Or intRadioMode = BC780XLT Or intRadioMode = BC785D Or intRadioMode = BC796D Or intRadioMode = BC898T Then
        TrunkTrackerIII()
      ElseIf intRadioMode = BCT15 Or intRadioMode = BCT15X Or intRadioMode = BR330T Or intRadioMode = BCD396T Or intRadioMode = BC346XT Or intRadioMode = BCD396XT Or intRadioMode = BCD996T Or intRadioMode = BCD996XT Then
        TrunkTrackerIV()
      ElseIf intRadioMode = PSR500 Then
        TrackGRE()
      End If
      frmIDTracker.SetSignal(0)
      frmIDTracker.Text = strAppCaption

      strStep = "Reset ID"
      ' Ends and logs any channel still active; a frequency of 0 makes sure the Close Call check
      ' in ResetID cannot keep it.
      ResetID(0)

      'Reset scanner display
      If intRadioClass = GRE Then
        frmControlG.txtDisplay.Text = ""
      ElseIf intRadioClass = UNIDEN_III Then
        frmControlIII.txtDisplay.Text = ""
      ElseIf intRadioClass = UNIDEN_IV Then
        frmControlIV.ClearDisplay()
      End If

    Catch ex As Exception
      frmError.Display(strAppTitle, "Application Error!" & vbNewLine & "Step: " & strStep, Err, strModule, "Track", Nothing)
    End Try

    'Close down
err_Exit:
    Try
      ' Also closes the COM port, including when ConnectScanner failed after opening it.
      DisconnectScanner()

      blnTracking = False
      With frmIDTracker
        .mnuTrack.Text = "Track"
        .mnuSystems.Enabled = True
        .mnuSettings.Enabled = True
        .SetActive(False)
        .SetSignal(0)
        .lblInfo.Text = Format(Now, strTimeFmt) & " - Stopped"
        ' Labels are blanked only while the status still reads Tracking or Initializing, so
        ' another message left by the session, such as a scanner error, stays visible.
        If .mnuSystem.Text = msgTracking Or _
           .mnuSystem.Text = msgInitializing Then
          .lblID.Text = ""
          .lblTime.Text = ""
          .lblHits.Text = ""
          .lblFrequency.Text = ""
          .lblDescription.Text = msgHelp
        End If
        .mnuSystem.Text = msgReady
      End With
      ClearIndicators()
      ' Completes a shutdown that was requested while tracking.
      If blnExiting Then Shutdown(False)
    Catch
    End Try
  End Sub 'Track()

  '*************************************************************************
  'Check Named System For Indicator Display
  Public Sub DisplaySystems(ByRef intSystem As Integer, ByRef intSite As Integer)
    ' Recomputes each key map indicator for a system and site: an entry gains SYSIND_ACTIVE if any
    ' of its pairs matches (site NOT_SET matches any site), otherwise it gains LOADED and loses
    ' ACTIVE. Passing NOT_SET as the system clears ACTIVE from every entry whose listed systems
    ' are all 0 or above, which is how ResetID and SetIndicators use it.
    Dim intEntry, intChan As Integer
    Dim blnSysFound As Boolean
    For intEntry = 0 To intMaxSystemKey
      With udtKeyMap(intEntry)
        If (.intSystems = 0) Then
          .intStatus = SYSIND_OFF
        Else
          blnSysFound = False
          For intChan = 0 To (.intSystems - 1)
            If (.udtSystems(intChan).intSystem = intSystem) And ((.udtSystems(intChan).intSite = intSite) Or (intSite = NOT_SET)) Then
              blnSysFound = True
            End If
          Next intChan
          If (blnSysFound) Then
            .intStatus = .intStatus Or SYSIND_ACTIVE
          Else
            ' Example: status 6 (ENABLED and ACTIVE) Or 1 gives 7, And MASK_ACTIVE (3) gives 3,
            ' loaded and enabled but no longer active.
            .intStatus = (.intStatus Or SYSIND_LOADED) And MASK_ACTIVE
          End If
        End If
        ' Only a changed status is passed on, so unchanged indicators are not redrawn on every
        ' call.
        If (.intStatus <> .intPrevStatus) Then
          .intPrevStatus = .intStatus
          SetIndicatorMode(intEntry, .intStatus)
        End If
      End With
    Next

  End Sub

  'Load settings from INI file
  Public Sub LoadSettings()
    ' Reads every setting with a default for a missing key. Order matters: the radio name comes
    ' before the type and class derived from it, strUserDataPath before the paths that default to
    ' it, and intRadioClass before choosing bank or key mapping at the end. Column arrays fall
    ' back to built-in defaults when the stored list is missing, has the wrong count or holds
    ' invalid values.
    Dim blnFound As Boolean
    Dim intIndex As Integer
    Dim intPath As Integer
    Dim intEntry As Integer
    Dim intParams As Integer
    Dim strBuf As String
    Dim strKey As String
    Dim strSegs() As String = Nothing

    'COMM port settings
    strRadioType = ReadIniString(strIniFile, iSecComm, iVarRadio, "", 32)
    intRadioType = GetRadioType(strRadioType)
    intRadioClass = GetRadioClass(intRadioType)
    intPort = ReadIniValue(strIniFile, iSecComm, iVarPort, 1)
    intBaud = ReadIniValue(strIniFile, iSecComm, iVarBaud, 9600)
    blnFlowControl = ReadIniBoolean(strIniFile, iSecComm, iVarFlowControl, True)

    'Base data path
    strUserDataPath = ReadIniString(strIniFile, iSecData, iVarDataPath, strUserDataPath, 260)
    ' An empty data path leaves strAudioPath, strDataPaths, strIDListFile and strImageFile as they
    ' were.
    If (Not String.IsNullOrEmpty(strUserDataPath)) Then
      strUserDataPath = NormalizePath(strUserDataPath)
      strAudioPath = strUserDataPath & "Audio\"
      ' With intDataPaths at 0 this makes a one-slot array holding the base path, and the count of
      ' 1 puts extra paths after it.
      ReDim strDataPaths(intDataPaths)
      strDataPaths(intDataPaths) = strUserDataPath
      intDataPaths = 1
      strIDListFile = (strUserDataPath & "IDList.dat")
      strImageFile = strUserDataPath & "PSR500.bin"
    End If

    'Other data paths
    strPlayBackPath = NormalizePath(ReadIniString(strIniFile, iSecData, iVarPlayBackPath, strAudioPath, 260))
    strImportPath = NormalizePath(ReadIniString(strIniFile, iSecData, iVarImportPath, strUserDataPath, 260))
    strConfigPath = NormalizePath(ReadIniString(strIniFile, iSecData, iVarConfigPath, strUserDataPath, 260))
    intPath = 1
    ' Reads DataPath1, DataPath2 and so on until a key is empty; a path StrIComp matches with one
    ' already listed is skipped, but the key number still advances so later keys are read.
    Do
      strBuf = ReadIniString(strIniFile, iSecData, iVarDataPath _
             & CStr(intPath), "", 255)
      If (Not String.IsNullOrEmpty(strBuf)) Then
        strBuf = NormalizePath(strBuf)
        blnFound = False
        For intIndex = 0 To (intDataPaths - 1)
          If (StrIComp(strBuf, strDataPaths(intIndex))) Then
            blnFound = True
            Exit For
          End If
        Next intIndex
        If (Not blnFound) Then
          ReDim Preserve strDataPaths(intDataPaths)
          strDataPaths(intDataPaths) = strBuf
          intDataPaths = intDataPaths + 1
        End If
        intPath = intPath + 1
      End If
    Loop Until String.IsNullOrEmpty(strBuf)

    ' Appearance settings
    ForegroundColor = IntToColor(ReadIniValue(strIniFile, iSecData, iVarForeColor, Color.Lime.ToArgb))
    BackgroundColor = IntToColor(ReadIniValue(strIniFile, iSecData, iVarBackColor, Color.Black.ToArgb))
    UnidentifiedColor = IntToColor(ReadIniValue(strIniFile, iSecData, iVarUnIDColor, Color.Yellow.ToArgb))
    GridForegroundColor = ForegroundColor
    GridBackgroundColor = BackgroundColor
    ActiveColor = Color.Red
    EnabledColor = Color.Lime
    InactiveColor = Color.Yellow
    LoadedColor = Color.Gray
    blnShowControls = ReadIniBoolean(strIniFile, iSecData, iVarShowControls, False)
    blnAlwaysOnTop = ReadIniBoolean(strIniFile, iSecData, iVarAlwaysOnTop, False)
    blnMinimizeControls = ReadIniBoolean(strIniFile, iSecData, iVarMinimizeControls, True)
    blnDisplayAll = ReadIniBoolean(strIniFile, iSecData, iVarDispAll, False)
    blnDisplayList = ReadIniBoolean(strIniFile, iSecData, iVarDispList, False)
    blnSystemControl = ReadIniBoolean(strIniFile, iSecData, iVarSystemControl, False)

    ' Scanner settings
    intIDHoldTime = ReadIniValue(strIniFile, iSecData, iVarIDHoldTime, NOT_SET)
    intTitleBarStyle = ReadIniValue(strIniFile, iSecData, iVarTitleBarStyle, TB_STD)
    blnTitleBarHold = ReadIniBoolean(strIniFile, iSecData, iVarTitleBarHold, False)
    intTitleBarFields = ReadIniValueArray(strIniFile, iSecData, iVarTitleBarFormat, intTitleBarFormat)
    intEDACSDisplay = ReadIniValue(strIniFile, iSecData, iVarEDACSDisplay, EDACS_AFS)
    intIndicatorRows = ReadIniValue(strIniFile, iSecData, iVarIndicatorRows, 1)
    intSysControlRows = ReadIniValue(strIniFile, iSecData, iVarSysControlRows, 1)

    'Data file autosave
    intSaveDataInterval = ReadIniValue(strIniFile, iSecData, iVarSaveDataTime, 30)

    'alert sound settings
    strSound1 = ReadIniString(strIniFile, iSecData, iVarSound1, strAppDataPath & "Alert.wav", 256)
    strSound2 = ReadIniString(strIniFile, iSecData, iVarSound2, strAppDataPath & "Priority.wav", 256)
    blnAutoStart = ReadIniBoolean(strIniFile, iSecData, iVarAutoStart, False)
    blnResumeOnLoad = ReadIniBoolean(strIniFile, iSecData, iVarResumeOnLoad, False)
    blnCloseCallFix = ReadIniBoolean(strIniFile, iSecData, iVarCloseCallFix, False)
    blnDisableCC = ReadIniBoolean(strIniFile, iSecData, iVarDisableCC, False)
    blnIncludeGroups = ReadIniBoolean(strIniFile, iSecData, iVarIncludeGroups, True)
    blnTranslateUIDs = ReadIniBoolean(strIniFile, iSecData, iVarTranslateUIDs, False)

    'ID logging and recording
    blnGlobalLoggingOn = ReadIniBoolean(strIniFile, iSecData, iVarLogOn, False)
    blnGlobalRecordOn = ReadIniBoolean(strIniFile, iSecData, iVarRecordOn, False)
    intSampleRate = ReadIniValue(strIniFile, iSecData, iVarSampleRate, DEFAULT_SAMPLE)
    intPlaybackTimer = ReadIniValue(strIniFile, iSecData, iVarPlaybackTimer, SYS_UNKNOWN)
    intMaxRecordTime = ReadIniValue(strIniFile, iSecData, iVarMaxRecordTime, 30)
    blnSetRecordLevel = ReadIniBoolean(strIniFile, iSecData, iVarSetRecordLevel, False)
    intRecordLevel = ReadIniValue(strIniFile, iSecData, iVarRecordLevel, 10)
    blnSingleAudio = ReadIniBoolean(strIniFile, iSecData, iVarSingleAudio, False)
    blnAudioRollover = ReadIniBoolean(strIniFile, iSecData, iVarAudioRollover, False)
    intWavIn = ReadIniValue(strIniFile, iSecData, iVarWavIn, 0)
    intWavOut = ReadIniValue(strIniFile, iSecData, iVarWavOut, 0)
    intDebugLines = ReadIniValue(strIniFile, iSecData, iVarDebugLines, DEBUG_LINES)

    intListTime = ReadIniValue(strIniFile, iSecData, iVarListTime, 0)
    ' udtTimeFormats must already be filled; a stored index outside it raises an error here, and
    ' LoadSettings has no handler.
    strListTimeFmt = udtTimeFormats(intListTime).strFormat

    'form color settings
    strBuf = ReadIniString(strIniFile, iSecForms, iVarCustomColors, "", 256)
    strKey = ","
    ' Values past the sixteenth are ignored and missing ones keep their previous values.
    intParams = ParseLine(strBuf, strSegs, strKey)
    For intEntry = 0 To (intParams - 1)
      If (intEntry < 16) Then
        lngCustomColors(intEntry) = CInt(Val(strSegs(intEntry)))
      End If
    Next intEntry

    'ID and ID Log Column sizes
    If Not LoadColumnSettings(iVarIDColumns, ID_COLUMNS, intIDColumns) Then
      For intIndex = 0 To (ID_COLUMNS - 1)
        intIDColumns(intIndex) = Choose(intIndex + 1, 100, 50, 30, 225, 100, 35, 35)
      Next intIndex
    End If

    'ID and ID Log Show/Hide columns
    If Not LoadColumnSettings(iVarIDDisplay, ID_COLUMNS, intIDDisplay) Then
      For intIndex = 0 To (ID_COLUMNS - 1)
        intIDDisplay(intIndex) = Choose(intIndex + 1, 1, 1, 1, 1, 1, 1, 1)
      Next intIndex
    End If
    ' The system and ID columns are forced visible whatever the INI holds.
    intIDDisplay(LIST_SYSTEM) = 1
    intIDDisplay(LIST_ID) = 1

    'ID and ID Log column alignments
    If Not LoadColumnAlignments(iVarIDAlignment, ID_COLUMNS, intIDAlignment) Then
      For intIndex = 0 To (ID_COLUMNS - 1)
        intIDAlignment(intIndex) = Choose(intIndex + 1, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleRight)
      Next intIndex
    End If

    'Load Log Column sizes
    If Not LoadColumnSettings(iVarLogColumns, LV_COLUMNS, intLVColumns) Then
      For intIndex = 0 To (LV_COLUMNS - 1)
        intLVColumns(intIndex) = Choose(intIndex + 1, 90, 70, 40, 160, 65, 110, 50, 30, 30, 100)
      Next intIndex
    End If

    'Load Playback column widths
    If Not LoadColumnSettings(iVarPlaybackColumns, PB_COLUMNS, intPBColumns) Then
      For intIndex = 0 To (PB_COLUMNS - 1)
        intPBColumns(intIndex) = Choose(intIndex + 1, 90, 45, 40, 40, 110, 100, 50)
      Next intIndex
    End If
    If Not LoadColumnSettings(iVarPlaybackDisplay, PB_COLUMNS, intPBDisplay) Then
      For intIndex = 0 To (PB_COLUMNS - 1)
        intPBDisplay(intIndex) = Choose(intIndex + 1, 1, 1, 1, 1, 1, 1, 0)
      Next intIndex
    End If
    ' The first two playback columns are forced on and the last forced off, whatever was stored.
    intPBDisplay(0) = 1
    intPBDisplay(1) = 1
    intPBDisplay(PB_COLUMNS - 1) = 0

    'Load ID Search Column widths
    If Not LoadColumnSettings(iVarSearchColumns, PS_COLUMNS, intPSColumns) Then
      For intIndex = 0 To (PS_COLUMNS - 1)
        intPSColumns(intIndex) = Choose(intIndex + 1, 90, 45, 115, 55, 160)
      Next intIndex
    End If

    'Input bank mapping array
    If (intRadioClass = UNIDEN_III) Then
      ' Ten bank entries keyed Bank1 to Bank9 then Bank0: for index 9, (9 + 1) Mod 10 gives 0.
      For intIndex = 0 To 9
        strKey = "Bank" & (intIndex + 1) Mod 10
        strBuf = ReadIniString(strIniFile, iSecBankMap, strKey, "", 256)
        strKey = ","
        intParams = ParseLine(strBuf, strSegs, strKey)
        With udtBanks(intIndex)
          ' Fields are type, tag, system name and user-defined flag; the type needs at least two
          ' values on the line, the tag three, and the name and flag four, so short lines leave
          ' the remaining fields as they were.
          If intParams > 1 Then .intType = CInt(Val(strSegs(0)))
          If intParams > 2 Then .strTag = strSegs(1)
          If intParams > 3 Then .strSystemName = strSegs(2)
          If intParams > 3 Then .blnUserDefined = CnvBool(strSegs(3))
        End With
      Next intIndex
      'Input key mapping array
    Else
      ' A non-empty KeyN value becomes a user-defined title; an empty one resets the entry to not
      ' user-defined.
      For intIndex = 0 To 99
        strKey = "Key" & intIndex.ToString
        strBuf = ReadIniString(strIniFile, iSecKeyMap, strKey, "", 256)
        With udtKeyMap(intIndex)
          If String.IsNullOrEmpty(strBuf) Then
            .blnUserDefined = False
            .strTitle = ""
          Else
            .blnUserDefined = True
            .strTitle = strBuf
          End If
        End With
      Next intIndex
    End If

  End Sub 'LoadSettings()

  'Save settings into INI file
  Public Sub SaveSettings()
    ' Writes back what LoadSettings reads, under the same sections and keys; Shutdown calls it
    ' after SaveSystems.
    Dim intIndex As Integer
    Dim strKey As String
    Dim strBuf As String

    'COMM port configuration
    WriteIniString(strIniFile, iSecComm, iVarRadio, GetRadioDescription(intRadioType))
    WriteIniValue(strIniFile, iSecComm, iVarPort, intPort)
    WriteIniValue(strIniFile, iSecComm, iVarBaud, intBaud)
    WriteIniBoolean(strIniFile, iSecComm, iVarFlowControl, blnFlowControl)

    'User data paths
    WriteIniString(strIniFile, iSecData, iVarDataPath, strUserDataPath)
    WriteIniString(strIniFile, iSecData, iVarPlayBackPath, strPlayBackPath)
    ' Extra paths are written under DataPath followed by their array index, starting at 0.
    For intIndex = 0 To (intDataPaths - 1)
      WriteIniString(strIniFile, iSecData, iVarDataPath _
                   & CStr(intIndex), strDataPaths(intIndex))
    Next intIndex
    WriteIniString(strIniFile, iSecData, iVarImportPath, strImportPath)
    WriteIniString(strIniFile, iSecData, iVarConfigPath, strConfigPath)

    'UI control settings
    WriteIniBoolean(strIniFile, iSecData, iVarShowControls, blnShowControls)
    WriteIniBoolean(strIniFile, iSecData, iVarAlwaysOnTop, blnAlwaysOnTop)
    WriteIniBoolean(strIniFile, iSecData, iVarMinimizeControls, blnMinimizeControls)
    WriteIniBoolean(strIniFile, iSecData, iVarDispAll, blnDisplayAll)
    WriteIniBoolean(strIniFile, iSecData, iVarDispList, blnDisplayList)
    WriteIniBoolean(strIniFile, iSecData, iVarSystemControl, blnSystemControl)

    'List date format setting
    WriteIniValue(strIniFile, iSecData, iVarListTime, intListTime)

    'Scanner settings
    WriteIniBoolean(strIniFile, iSecData, iVarAutoStart, blnAutoStart)
    WriteIniBoolean(strIniFile, iSecData, iVarResumeOnLoad, blnResumeOnLoad)
    WriteIniBoolean(strIniFile, iSecData, iVarCloseCallFix, blnCloseCallFix)
    WriteIniBoolean(strIniFile, iSecData, iVarDisableCC, blnDisableCC)
    WriteIniBoolean(strIniFile, iSecData, iVarIncludeGroups, blnIncludeGroups)
    WriteIniBoolean(strIniFile, iSecData, iVarTranslateUIDs, blnTranslateUIDs)

    'ID Hold time
    WriteIniValue(strIniFile, iSecData, iVarIDHoldTime, intIDHoldTime)

    'Title Bar Format
    WriteIniValue(strIniFile, iSecData, iVarTitleBarStyle, intTitleBarStyle)
    WriteIniBoolean(strIniFile, iSecData, iVarTitleBarHold, blnTitleBarHold)
    ' Title bar fields are written as a list of intTitleBarFields values.
    WriteIniValueArray(strIniFile, iSecData, iVarTitleBarFormat, intTitleBarFields, intTitleBarFormat)

    'EDACS Display format
    WriteIniValue(strIniFile, iSecData, iVarEDACSDisplay, intEDACSDisplay)

    'Indicator display rows
    WriteIniValue(strIniFile, iSecData, iVarIndicatorRows, intIndicatorRows)

    'System Controls Rows
    WriteIniValue(strIniFile, iSecData, iVarSysControlRows, intSysControlRows)

    'Data file autosave interval
    WriteIniValue(strIniFile, iSecData, iVarSaveDataTime, intSaveDataInterval)

    'Appearance settings
    WriteIniValue(strIniFile, iSecData, iVarForeColor, ColorToInt(ForegroundColor))
    WriteIniValue(strIniFile, iSecData, iVarBackColor, ColorToInt(BackgroundColor))
    WriteIniValue(strIniFile, iSecData, iVarUnIDColor, ColorToInt(UnidentifiedColor))

    'Alert sounds
    WriteIniString(strIniFile, iSecData, iVarSound1, strSound1)
    WriteIniString(strIniFile, iSecData, iVarSound2, strSound2)

    'ID Recording
    WriteIniBoolean(strIniFile, iSecData, iVarLogOn, blnGlobalLoggingOn)
    WriteIniBoolean(strIniFile, iSecData, iVarRecordOn, blnGlobalRecordOn)
    WriteIniValue(strIniFile, iSecData, iVarSampleRate, intSampleRate)
    WriteIniValue(strIniFile, iSecData, iVarPlaybackTimer, intPlaybackTimer)
    WriteIniValue(strIniFile, iSecData, iVarMaxRecordTime, intMaxRecordTime)
    WriteIniBoolean(strIniFile, iSecData, iVarSingleAudio, blnSingleAudio)
    WriteIniBoolean(strIniFile, iSecData, iVarAudioRollover, blnAudioRollover)
    WriteIniBoolean(strIniFile, iSecData, iVarSetRecordLevel, blnSetRecordLevel)
    WriteIniValue(strIniFile, iSecData, iVarRecordLevel, intRecordLevel)

    'Recording Devices
    WriteIniValue(strIniFile, iSecData, iVarWavIn, intWavIn)
    WriteIniValue(strIniFile, iSecData, iVarWavOut, intWavOut)

    'Debug lines
    WriteIniValue(strIniFile, iSecData, iVarDebugLines, intDebugLines)

    'form color settings
    WriteIniValueArray(strIniFile, iSecForms, iVarCustomColors, 16, lngCustomColors)

    'ID and ID Log Column Sizes
    WriteIniValueArray(strIniFile, iSecForms, iVarIDColumns, ID_COLUMNS, intIDColumns)
    WriteIniValueArray(strIniFile, iSecForms, iVarIDDisplay, ID_COLUMNS, intIDDisplay)
    WriteIniValueArray(strIniFile, iSecForms, iVarIDAlignment, ID_COLUMNS, intIDAlignment)
    'Write Log Column Sizes
    WriteIniValueArray(strIniFile, iSecForms, iVarLogColumns, LV_COLUMNS, intLVColumns)
    'ID Playback Column Sizes
    WriteIniValueArray(strIniFile, iSecForms, iVarPlaybackColumns, PB_COLUMNS, intPBColumns)
    WriteIniValueArray(strIniFile, iSecForms, iVarPlaybackDisplay, PB_COLUMNS, intPBDisplay)
    'Write Search Column Sizes
    WriteIniValueArray(strIniFile, iSecForms, iVarSearchColumns, PS_COLUMNS, intPSColumns)
    'Write Bank mapping array
    If (intRadioClass = UNIDEN_III) Then
      For intIndex = 0 To 9
        strKey = "Bank" & (intIndex + 1) Mod 10
        With udtBanks(intIndex)
          strBuf = .intType & "," _
                 & vbQuote & .strTag & vbQuote & "," _
                 & vbQuote & .strSystemName & vbQuote & "," _
                 & IIf(.blnUserDefined, "1", "0")
        End With
        WriteIniString(strIniFile, iSecBankMap, strKey, strBuf)
      Next intIndex
      'Write key mapping array
    Else
      ' Entries that are not user defined are written empty, which LoadSettings reads back as not
      ' user defined.
      For intIndex = 0 To 99
        strKey = "Key" & intIndex.ToString
        With udtKeyMap(intIndex)
          If (.blnUserDefined) Then
            strBuf = .strTitle
          Else
            strBuf = ""
          End If
        End With
        WriteIniString(strIniFile, iSecKeyMap, strKey, strBuf)
      Next intIndex
    End If
  End Sub

  'Process a new ID.
  Public Sub SetID(ByRef intSystem As Integer, ByRef intSite As Integer, ByRef intID As UInteger, ByRef intFrequency As UInteger, ByRef intSquelchCode As Integer, ByRef intUID As Integer, ByRef intSignal As Integer, ByRef strLocation As String, ByRef strServiceDesc As String, ByRef strInfo As String)
    ' Handles one reported ID in stages: treat no system or ID 0 as the channel ending, normalise
    ' squelch and Type 2 status bits, drop locked-out IDs, then either update the channel already
    ' active or end it and start another. A new channel is looked up or created, checked for skip,
    ' auto lockout and ID limits, then shown, recorded and alerted. The parameters are ByRef, so
    ' squelch and ID changes made here reach the caller's variables; strStep names the stage in
    ' error reports.
    Dim strStep As String
    Dim strUIDs As String
    Dim strKey As String
    Dim intIndex As Integer
    Dim intTrueID As Integer
    Dim intType, intEntry As Integer
    Dim blnSkip As Boolean
    Dim blnSkipSet As Boolean = False

    Try
      strStep = "Get True ID"
      ' intTrueID keeps the ID as reported, before status bits are stripped; a new channel stores
      ' it as intTrueID.
      intTrueID = CInt(intID)

      'Catch ID set with no system. (No system defined)
      If intSystem < 0 Then
        ResetID(intFrequency)
        Exit Sub
      End If

      ' Systems that do not track squelch drop the code, so channels are stored and looked up with
      ' 0.
      If Not (udtSystems(intSystem).blnTrackSquelch) Then intSquelchCode = 0

      'Ignore status bits for old Type 2 ID's
      intType = udtSystems(intSystem).intSystemType
      If (intType = SYS_TYPE2) Then
        ' Status variants of one Type 2 talkgroup are folded into one ID unless the system keeps
        ' status bits.
        If Not udtSystems(intSystem).blnStatusBit Then intID = intID And ID_STATUS_BITS
      End If

      'Catch ID Reset Calls
      If intID <= 0 Then
        ResetID(intFrequency)
        Exit Sub
      End If

      'Display purposes (no unit ID, no text)
      strUIDs = If(intUID > 0, intUID.ToString, "")

      'Decode Squelch Code
      strStep = "Validate Squelch Code"
      ' A non-zero code CodeToSquelch cannot translate is reported to the debug window and then
      ' treated as no squelch.
      If intSquelchCode Then
        strKey = CodeToSquelch(intSquelchCode)
        If String.IsNullOrEmpty(strKey) Then
          frmDebug.DisplayError("Error translating squelch code:" & intSquelchCode.ToString, "", Nothing, "", "", False)
          intSquelchCode = 0
        End If
      End If

      'Process ID lockouts
      strStep = "Process Lockouts"
      ' Skipped when the system relies on the scanner's own lockout; otherwise an ID found in the
      ' sorted soft-lockout list makes the scanner resume and the report is dropped.
      If Not udtSystems(intSystem).blnScannerLockout And udtSystems(intSystem).intLockouts > 0 Then
        If SearchLockouts(intID, udtSystems(intSystem).intLockouts, udtSystems(intSystem).udtLockouts) >= 0 Then
          SkipID(True, intSystem, intID, "Locked Out")
          Exit Sub
        End If
      End If

      'Next Pass
      intPassCount = intPassCount + 1

      'Process repeated ID
      strStep = "Process Repeat IDs"
      ' Same system and ID as the active channel means a repeat report of the ongoing call, so
      ' only running totals, elapsed time, unit IDs, squelch changes and the timeout are handled.
      If ((intSystem = intActiveSystem) And (intID = udtActiveChannel.intID)) Then
        blnSkipSet = True
        frmIDTracker.SetActive(True)
        ' The timeout timer was started on the ID's first pass; once TimerCheck reports it and the
        ' scanner is not held, the call is logged and then either locked out (blnTimeLockout) or
        ' skipped with a resume.
        If (udtSystems(intSystem).intTimeout) Then
          If (Not blnScannerHolding) And TimerCheck(intTOTimer) Then
            If (udtSystems(intSystem).blnTimeLockout) Then
              ' The end time is set before LogID so the logged duration and the minimum log time
              ' check use it.
              udtActiveChannel.intEndTime = GetMSTime()
              LogID()
              If (udtSystems(intSystem).blnScannerLockout) Then
                Lockout()
              Else
                SoftLockout(intSystem, intID, "Time Out", True)
              End If
              SkipID(False, intSystem, intID, "Timer Lock Out")
              Exit Sub
            Else
              udtActiveChannel.intEndTime = GetMSTime()
              LogID()
              SkipID(True, intSystem, intID, "ID Timeout")
              Exit Sub
            End If
          End If
        End If
        ' Signal readings are summed here and averaged later as total \ count in FormatListEntry
        ' and FormatLogEntry: readings 3, 4 and 5 give 12 \ 3 = 4.
        udtActiveChannel.intSignalCount = udtActiveChannel.intSignalCount + 1
        udtActiveChannel.intSignalTotal = udtActiveChannel.intSignalTotal + intSignal
        frmIDTracker.lblTime.Text = Format((GetMSTime() - udtActiveChannel.intBegTime) / 1000, "0.00")

        'Save Unit IDs
        strStep = "Save Unit ID"
        ' Unit IDs are kept only for trunked types (above SYS_CUSTOM), as a ";"-separated list; a
        ' new one is appended only when its text is not already in the list. LogID later passes
        ' them to AddUnitID.
        If ((intUID > 0) And (intType > SYS_CUSTOM)) Then
          If String.IsNullOrEmpty(udtActiveChannel.strUIDs) Then
            udtActiveChannel.strUIDs = strUIDs
            frmIDTracker.UpdateDisplay()
          ElseIf (InStr(udtActiveChannel.strUIDs, strUIDs, CompareMethod.Text) = 0) Then
            udtActiveChannel.strUIDs = udtActiveChannel.strUIDs & ";" & strUIDs
            frmIDTracker.UpdateDisplay()
          End If
        End If

        'Save Squelch Code
        strStep = "Save Squelch Code"
        ' A new squelch code on the same ID switches to the channel stored with that code, if any,
        ' and counts a hit; with no such channel blnSkipSet is cleared and the report falls
        ' through to new-ID processing.
        If ((udtSystems(intSystem).blnTrackSquelch) And (intSquelchCode > 0)) Then
          If (intSquelchCode <> udtActiveChannel.intSquelchCode) Then
            intEntry = GetChannelIndex(intSystem, intID, intSquelchCode)
            If (intEntry >= 0) Then
              intActiveIndex = intEntry
              With udtSystems(intSystem).udtChannels(intActiveIndex)
                .dtmTime = Now()
                .intBegTime = GetMSTime()
                .intHits = .intHits + 1
              End With
              udtActiveChannel = udtSystems(intSystem).udtChannels(intActiveIndex)
              udtActiveChannel.strUIDs = ""
              frmIDTracker.UpdateDisplay()
              Exit Sub
            Else
              blnSkipSet = False
            End If
          End If
        End If
        If blnSkipSet Then Exit Sub
      End If

      'Process new ID
      If (CLng(udtActiveChannel.intID) <> 0) Then
        RecordStop(intActiveSystem, CreateAudioComment(intActiveSystem, udtActiveChannel))
        LogID()
      End If

      'First pass ID processing with Timeout ON
      strStep = "ID First Pass"
      ' intTimeout is in seconds and MSTimerStart takes milliseconds, so a timeout of 30 starts a
      ' 30000 timer.
      If udtSystems(intSystem).intTimeout Then
        MSTimerStart(intTOTimer, udtSystems(intSystem).intTimeout * 1000)
      End If

      'New ID start processing
      intActiveIndex = NOT_SET
      intActiveSystem = intSystem
      ' Only Uniden IV radios light key map indicators by system and site here.
      If (intRadioClass = UNIDEN_IV) Then
        DisplaySystems(intSystem, intSite)
      End If
      udtSystems(intSystem).blnModified = True
      intActiveIndex = GetChannelIndex(intSystem, intID, intSquelchCode)

      'New ID record processing
      If (intActiveIndex = NOT_SET) Then
        ' Unknown ID: a fresh record is built; its description is the service text, else the info
        ' text, else GetNewDescription, and a service text starting with "ID:" counts as no
        ' service text.
        strStep = "Process New ID (Not in Current System)"
        ClearChannel(udtActiveChannel)
        udtActiveChannel.intID = intID
        udtActiveChannel.intTrueID = CUInt(intTrueID)
        udtActiveChannel.intFrequency = intFrequency
        udtActiveChannel.dtmTime = Now()
        udtActiveChannel.intBegTime = GetMSTime()
        udtActiveChannel.strUIDs = strUIDs
        udtActiveChannel.intSquelchCode = intSquelchCode
        If String.IsNullOrEmpty(strServiceDesc) Then
          If String.IsNullOrEmpty(strInfo) Then
            udtActiveChannel.strDescription = GetNewDescription(intType, udtActiveChannel.intID, 0)
          Else
            udtActiveChannel.strDescription = strInfo
          End If
        ElseIf Left(strServiceDesc, 3) = "ID:" Then
          udtActiveChannel.strDescription = GetNewDescription(intType, udtActiveChannel.intID, 0)
        Else
          udtActiveChannel.strDescription = strServiceDesc
        End If

        'Existing channel
      Else
        ' Known ID: its time and start are refreshed in the system list, then the record is copied
        ' into udtActiveChannel with an empty unit ID list for this call.
        strStep = "Process Existing ID"
        With udtSystems(intSystem).udtChannels(intActiveIndex)
          .dtmTime = Now()
          .intBegTime = GetMSTime()
        End With
        udtActiveChannel = udtSystems(intSystem).udtChannels(intActiveIndex)
        udtActiveChannel.strUIDs = ""
      End If

      'Check For ID Skipping
      strStep = "Determine Skip State"
      With udtSystems(intSystem)
        blnSkip = False
        ' Skip and auto lockout apply only to channels flagged identified; both drop the ID, and
        ' auto lockout also locks it via SoftLockout or the scanner's lockout.
        If CBool(udtActiveChannel.intFlags And FLAG_IDENTIFIED) Then
          If .blnSkipIdentified Then
            SkipID(True, intSystem, intID, "Skip Identified")
            Exit Sub
          End If
          If .blnAutoLockout Then
            If udtSystems(intSystem).blnScannerLockout Then
              Lockout()
            Else
              SoftLockout(intSystem, udtActiveChannel.intID, "Auto Lockout", True)
            End If
            SkipID(False, intSystem, intID, "Auto Lockout")
            Exit Sub
          End If
        End If

        'Process ID Limits
        If Not blnSkip And .blnIDLimits And intType > SYS_CUSTOM Then
          ' Masked with ID_MASK so hybrid and I_CALL flag bits do not push the ID outside its
          ' range.
          intTrueID = CInt(udtActiveChannel.intID And ID_MASK)
          If .intLimitMode = LIMIT_EXCLUDE_ALL Then
            blnSkip = True
            For intIndex = 0 To (.intIDLimits - 1)
              If Not (.udtIDLimits(intIndex).blnExclude) And _
                 .udtIDLimits(intIndex).blnEnabled Then
                If intTrueID >= .udtIDLimits(intIndex).intLo And _
                   intTrueID <= .udtIDLimits(intIndex).intHi Then
                  blnSkip = False
                  Exit For
                End If
              End If
            Next intIndex
            If Not blnSkip Then
              For intIndex = 0 To (.intIDLimits - 1)
                If (.udtIDLimits(intIndex).blnExclude) And _
                   .udtIDLimits(intIndex).blnEnabled Then
                  If intTrueID >= .udtIDLimits(intIndex).intLo And _
                     intTrueID <= .udtIDLimits(intIndex).intHi Then
                    blnSkip = True
                    Exit For
                  End If
                End If
              Next intIndex
            End If
          Else
            blnSkip = False
            For intIndex = 0 To (.intIDLimits - 1)
              If (.udtIDLimits(intIndex).blnExclude) And _
                 .udtIDLimits(intIndex).blnEnabled Then
                If intTrueID >= .udtIDLimits(intIndex).intLo And _
                   intTrueID <= .udtIDLimits(intIndex).intHi Then
                  blnSkip = True
                  Exit For
                End If
              End If
            Next intIndex
          End If
        End If
      End With
      If blnSkip Then
        SkipID(True, intSystem, intID, "Limit Skip")
        Exit Sub
      End If

      'Process ID
      strStep = "Process ID"
      ' The ID is accepted from here: the display is held, a hit counted and the signal average
      ' restarted from this reading.
      blnIDHolding = True
      frmIDTracker.SetActive((True))
      udtActiveChannel.intHits = udtActiveChannel.intHits + 1
      udtActiveChannel.intFrequency = intFrequency
      udtActiveChannel.intSignalCount = 1
      udtActiveChannel.intSignalTotal = intSignal
      udtActiveChannel.strLocation = strLocation
      If intUID > 0 Then intUIDs = intUID

      'Save Uniden trunking system sites
      If intSite <= 32 Then
        udtActiveChannel.intSites = udtActiveChannel.intSites Or _
                                  CLng(2 ^ (intSite - 1))
      End If

      'Set channel
      If Not String.IsNullOrEmpty(strInfo) Then
        If String.IsNullOrEmpty(udtActiveChannel.strDescription) Then
          udtActiveChannel.strDescription = strInfo
        ElseIf String.IsNullOrEmpty(udtActiveChannel.strComments) Then
          udtActiveChannel.strComments = strInfo
        End If
      End If
      If intRadioClass = GRE Then DisplayScanLists(udtActiveChannel.intScanList)
      frmIDTracker.UpdateDisplay()

      'Record site frequency
      strStep = "Record Site Frequency"
      With udtSystems(intSystem)
        ' Frequency-based systems have no active site; for trunked systems the reported frequency
        ' is added once to the site's list, which is then re-sorted by frequency.
        If (.intSystemType <= SYS_CUSTOM) Then
          intActiveSite = NOT_SET
        Else
          intActiveSite = intSite
        End If
        If ((.intSites > 0) And (intActiveSite >= 0)) Then
          With .udtSites(intActiveSite)
            intEntry = NOT_SET
            For intIndex = 0 To (.intFrequencies - 1)
              If (intFrequency = .udtFrequencies(intIndex).intFrequency) Then
                intEntry = intIndex
                Exit For
              End If
            Next intIndex
            If (intEntry = NOT_SET) Then
              ReDim Preserve .udtFrequencies(.intFrequencies)
              .udtFrequencies(.intFrequencies).intFrequency = intFrequency
              SortFrequencies(.intFrequencies, .udtFrequencies)
              .intFrequencies = .intFrequencies + 1
            End If
          End With
        End If

        'Start recording
        strStep = "Start Recording"
        ' SetRecord tests the global switch and the system's record mode against the channel flags
        ' and does nothing if already recording.
        SetRecord()

        'Play Alert
        strStep = "Play Alert"
        ' The alert sounds only on the first accepted pass after a reset, so repeat reports of a
        ' call do not replay it; unidentified takes Sound1 before priority takes Sound2.
        If intPassCount = 1 Then
          If CInt(.intAlerts And udtActiveChannel.intFlags) Then
            If CInt(udtActiveChannel.intFlags And FLAG_UNIDENTIFIED) Then
              PlayAlert(strSound1)
            ElseIf CInt(udtActiveChannel.intFlags And FLAG_PRIORITY) Then
              PlayAlert(strSound2)
            End If
          End If
        End If
      End With
      ' Remembers the frequency just accepted so ResetID can keep the channel when the same
      ' frequency is reported again on a trunked system.
      If blnCloseCallFix Then
        intLastSetSystem = intActiveSystem
        intLastSetFrequency = CInt(intFrequency)
      End If

    Catch ex As Exception
      frmDebug.DisplayError(msgAppError, "", Err, strModule, "SetID", True)
    End Try

  End Sub

  'Write Log file entry
  Public Sub WriteLog(ByRef intSystem As Integer, ByRef strMessage As String)
    ' Appends one line to the system's log file, writing the column header first when the file did
    ' not exist. A failure turns logging off for that system by zeroing intLogMode, which makes
    ' LogID's mode test false from then on; the handle is closed after the Try in both cases.
    Dim blnNewFile As Boolean
    Dim intHandle As Short
    Dim strStep As String = ""
    Try
      blnNewFile = Not (FileExists(udtSystems(intSystem).strLogFile))
      'Open data file
      strStep = "Open Data File"
      intHandle = FreeFile()
      FileOpen(intHandle, udtSystems(intSystem).strLogFile, OpenMode.Append)

      'Write Data
      strStep = "Write Data"
      If blnNewFile Then _
        PrintLine(intHandle, _
        "System" & vbTab & _
        "ID/Freq" & vbTab & _
        "Squelch" & vbTab & _
        "Time" & vbTab & _
        "Duration" & vbTab & _
        "Description" & vbTab & _
        "Unit ID" & vbTab & "Hits" & vbTab & _
        "Signal" & vbTab & "Location")
      PrintLine(intHandle, strMessage)
    Catch ex As Exception
      'Disable logging on error
      udtSystems(intSystem).intLogMode = 0
      frmDebug.DisplayError("Write Log Error: " & strStep & vbNewLine & _
        "Logging has been disabled for system " & _
        udtSystems(intSystem).strSystemName & vbNewLine & _
        udtSystems(intSystem).strLogFile, "", ex, strModule, "WriteLog", True)
    End Try
    iFileClose(intHandle)
  End Sub

  'Convert ID from display string to numeric
  Public Function ConvertID(ByRef intSysType As Integer, ByRef strID As String) As UInteger
    Dim intID As UInteger
    Dim intTG As Integer
    Dim intTens As Integer
    Dim intSmall As Integer
    Dim intPos As Integer
    Dim strRight As String
    Dim strLeft As String
    Dim strBuf As String
    Try
      strBuf = strID

      'EDACS ID conversion
      If intSysType = SYS_EDACS Then
        ' Individual calls are written "i" plus a number and stored with the I_CALL bit: "i123"
        ' gives 123 + &H40000000.
        If (Strings.Left(strBuf, 1) = "i") Then
          strBuf = Mid(strBuf, 2)
          If (IsNumeric(strBuf)) Then
            intID = CUInt(Val(strBuf) + I_CALL)
          Else
            intID = 0
          End If

        ElseIf Strings.InStr(1, strBuf, "-", CompareMethod.Binary) > 0 Then
          ' AFS text "05-123": the part before the dash is the high part (5), the last digit the
          ' low part (3) and the digits between the middle part (12), giving 5*128 + 12*8 + 3 =
          ' 739.
          intPos = Strings.InStr(1, strBuf, "-", CompareMethod.Binary)
          strRight = Strings.Mid(strBuf, intPos + 1)
          strLeft = Strings.Left(strBuf, intPos - 1)
          intTG = CInt(Val(strLeft))
          intSmall = CInt(Val(Strings.Right(strRight, 1)))
          intTens = CInt(Val(Strings.Left(strRight, strRight.Length - 1)))
          intID = CUInt(intTG * EDACS_HI_MULT + intTens * 8 + intSmall)

        ElseIf Strings.Left(strBuf, 1) = "#" Then
          ' "#" marks the hexadecimal form FormatID prints when intEDACSDisplay is EDACS_HEX.
          If IsHex(Strings.Mid(strBuf, 2)) Then
            intID = CUInt(HexToInteger(Strings.Mid(strBuf, 2)))
          Else
            intID = 0
          End If

        ElseIf IsNumeric(strBuf) Then
          intID = CUInt(Val(strBuf))

        Else
          intID = 0
        End If

        'Motorola Type 1 ID conversion
      ElseIf intSysType = SYS_TYPE1 Then
        If Strings.Left(strBuf, 1) = "i" Then
          strBuf = Mid(strBuf, 2)
          If IsNumeric(strBuf) Then
            intID = CUInt(Val(strBuf) + I_CALL)
          Else
            intID = 0
          End If
        ElseIf Strings.InStr(1, strBuf, "-", CompareMethod.Binary) > 0 Then
          ' Block-number text: "100-12" gives 100*4096 + 12 = 409612.
          intSmall = CInt(Val(Strings.Mid(strBuf, Strings.InStr( _
                      1, strBuf, "-", CompareMethod.Binary) + 1)))
          intTG = CInt(Val(Strings.Left(strBuf, Strings.InStr( _
                      1, strBuf, "-", CompareMethod.Binary) - 1)))
          intID = CUInt(intTG * ID_MULT + intSmall)
        Else
          ' A plain Type 1 number is stored with ID_HYBRID set so FormatID prints it back as a
          ' plain number; 0 stays 0.
          intID = CUInt(Val(strBuf))
          If (intID > 0) Then
            intID = intID Or ID_HYBRID
          Else
            intID = 0
          End If
        End If

        'Motorola Type 2 and P25 ID conversion
      ElseIf intSysType = SYS_TYPE2 Or intSysType = SYS_MP25 Then

        ' Type 2 and P25 IDs are plain decimal numbers.
        intID = CUInt(Val(strBuf))

        'LTR ID conversion
      ElseIf intSysType = SYS_LTR Then
        If (Strings.InStr(1, strBuf, "-", CompareMethod.Binary) > 0) Then
          ' All dashes are removed, so "1-02-123" is read as 102123, the reverse of the grouping
          ' IDType prints.
          Do While (Strings.InStr(1, strBuf, "-", CompareMethod.Binary) > 0)
            strBuf = Strings.Left(strBuf, Strings.InStr(1, strBuf, "-", CompareMethod.Binary) - 1) _
                   & Strings.Mid(strBuf, Strings.InStr(1, strBuf, "-", CompareMethod.Binary) + 1)
          Loop
        End If
        intID = CUInt(Val(strBuf))

        'Conventional frequencies
      Else
        ' Frequency-based systems store Hz: "154.25" gives 154250000.
        intID = CUInt(Val(strBuf) * MHZ)
      End If

    Catch ex As Exception
      intID = 0
      frmDebug.DisplayError("ID Conversion Error (" & CStr(intSysType) & "," & strID & ")", "", ex, strModule, "ConvertID", True)
    End Try
    Return intID
  End Function

  'Display TGID in proper scanner format
  Public Function FormatID(ByRef intSysType As Integer, ByRef intID As UInteger) As String
    ' Prints a trunked ID in the style for its system type; frequency-based types return an empty
    ' string because they are shown through FormatFrequency. EDACS output follows the global
    ' intEDACSDisplay.
    Dim strHex As String
    Dim intRID As UInteger = intID

    If intSysType <= SYS_CUSTOM Then
      Return ""

      'Display regular Type 1 ids in UNIDEN format
    ElseIf intSysType = SYS_TYPE1 Then
      ' Individual calls first, then hybrid plain numbers, then block-number form: 409612 prints
      ' as "100-12" since 409600 / 4096 = 100 and 409612 And &HFFF = 12.
      If CInt(intRID And I_CALL) Then
        Return "i" & Format(intRID And ID_MASK, "00000")
      ElseIf CInt(intRID And ID_HYBRID) Then
        Return (Format(intRID And ID_MASK, "00000"))
      Else
        Return (Format((intRID And ID_HI) / (ID_MULT), "000") & "-" & Format(intRID And ID_LO, "00"))
      End If

      'Display EDACS formats
    ElseIf intSysType = SYS_EDACS Then
      If CInt(intRID And I_CALL) Then
        Return "i" & Format(intRID And ID_MASK, "00000")
      Else
        If intEDACSDisplay = EDACS_AFS Then
          ' AFS form of 739 (&H2E3): (739 And &H780) / 128 = 5, (739 And &H78) / 8 = 12 and 739
          ' And 7 = 3, giving "05-123".
          Return Format((intRID And &H780) / EDACS_HI_MULT, "00") & "-" & Format((intRID And &H78) / 8, "00") & Format((intRID And &H7), "0")
        ElseIf intEDACSDisplay = EDACS_HEX Then
          ' Hex form padded to four digits: 739 gives "#02E3".
          strHex = Hex$(intRID)
          If strHex.Length < 4 Then
            Return "#" & New String("0"c, 4 - strHex.Length) & strHex
          Else
            Return ("#" & strHex)
          End If
        Else
          Return (Format(intRID, "00000"))
        End If
      End If
      'LTR trunking IDS
    ElseIf intSysType = SYS_LTR Then
      Return Format(intRID, "000000")

      'Other IDS (Unknown/69Meg)
    ElseIf intRID > ID_MAX Then
      ' Remaining types, Type 2 and P25 among them, use five digits up to ID_MAX (65535) and six
      ' above it.
      Return (Format(intRID, "000000"))
    Else
      Return (Format(intRID, "00000"))
    End If

  End Function

  'Decodes ID properties to generate display string.
  Public Function IDType(ByRef intBankType As Integer, ByRef intID As UInteger) As String
    ' Returns a short tag describing the ID, with a leading space so it can be appended to other
    ' text, or an empty string. For Type 2 the low four bits choose the call kind, so 0x1232 gives
    ' " Emergency"; EDACS shown as hex or decimal gets its AFS form, and LTR its six digits
    ' grouped as 1-2-3.
    Dim strRes As String
    Dim intTemp, intMG As Integer
    strRes = ""
    intMG = CInt(intID And ID_MASK)

    'Process ID Characteristics
    If CBool(intID And I_CALL) Then
      strRes = "I-Call"
    ElseIf intBankType = SYS_TYPE2 Then
      If intMG > ID_MAX Then
        strRes = "I-Call"
      Else
        Select Case intMG And &HF
          Case 0
            strRes = ""
          Case 1
            strRes = "All Talkgroups"
          Case 2
            strRes = "Emergency"
          Case 3
            strRes = "Talkgroup Patch"
          Case 4
            strRes = "Emergency Patch"
          Case 5
            strRes = "Emergency Mult-Group"
          Case 7
            strRes = "Multi-Select"
          Case 8
            strRes = "DES Encryption."
          Case 9
            strRes = "DES All Talkgroups"
          Case 10
            strRes = "DES Emergency"
          Case 11
            strRes = "DES Talkgroup Patch"
          Case 12
            strRes = "DES Emer. Patch"
          Case 13
            strRes = "DES Emer. Mult-Group"
          Case 15
            strRes = "DES Multi-Select"
          Case 6, 14
            strRes = "Not Assigned"
        End Select
      End If

    ElseIf intBankType = SYS_EDACS And intEDACSDisplay <> EDACS_AFS Then
      ' FormatID reads the global display mode, so it is switched to AFS for this call and
      ' restored straight after.
      intTemp = intEDACSDisplay
      intEDACSDisplay = EDACS_AFS
      strRes = FormatID(SYS_EDACS, intMG)
      intEDACSDisplay = intTemp

    ElseIf intBankType = SYS_LTR Then
      strRes = Format(intMG, "000000")
      strRes = Left(strRes, 1) & "-" & Mid(strRes, 2, 2) & "-" & Right(strRes, 3)
    End If
    If Not String.IsNullOrEmpty(strRes) Then strRes = " " & strRes
    Return strRes

  End Function

  'Record ID information
  Public Sub LogID()
    ' Merges the active channel back into its system's list, records its unit IDs, refreshes its
    ' row in the ID list window and writes the log line. It does nothing when no ID is active or
    ' the call was shorter than the system's minimum log time, so callers set intEndTime first.
    Dim blnNewID As Boolean
    Dim intEntry As Integer
    Dim intIndex As Integer
    Dim intSquelchCode As Integer
    Dim intParams As Integer
    Dim strBuf, strEntry As String
    Dim strParams() As String = Nothing

    If (CLng(udtActiveChannel.intID) = 0) Then Exit Sub
    If udtSystems(intActiveSystem).intMinLogTime Then
      If (udtActiveChannel.intEndTime - udtActiveChannel.intBegTime) < udtSystems(intActiveSystem).intMinLogTime Then Exit Sub
    End If

    With udtSystems(intActiveSystem)

      'Add/Update List/Log
      .blnModified = True
      If .blnTrackSquelch Then
        intSquelchCode = udtActiveChannel.intSquelchCode
      Else
        intSquelchCode = 0
      End If
      intEntry = NOT_SET
      ' The match needs ID and squelch code equal; a new entry is appended and the list re-sorted
      ' by ID and squelch, the order SearchChannels relies on.
      For intIndex = 0 To (.intChannels - 1)
        If (udtActiveChannel.intID = .udtChannels(intIndex).intID) And _
           (udtActiveChannel.intSquelchCode = .udtChannels(intIndex).intSquelchCode) Then
          intEntry = intIndex
          Exit For
        End If
      Next intIndex
      If intEntry = NOT_SET Then
        blnNewID = True
        intEntry = .intChannels
        ReDim Preserve .udtChannels(.intChannels)
        ClearChannel(.udtChannels(.intChannels))
        .intChannels = .intChannels + 1
      Else
        blnNewID = False
      End If
      .udtChannels(intEntry) = udtActiveChannel
      If blnNewID Then SortChannels(.intChannels, .udtChannels)

      'Add any new unit ID
      intParams = ParseLine(udtActiveChannel.strUIDs, strParams, ";")
      For intIndex = 0 To (intParams - 1)
        AddUnitID(intActiveSystem, udtActiveChannel.intID, _
                  CInt(strParams(intIndex)), "")
      Next intIndex

      'Display ID
      If (blnDisplayList) Or _
         (blnGlobalLoggingOn And .intLogMode And udtActiveChannel.intFlags) Then
        ' Reached when list display is on, or logging is on and the system's log mode shares a bit
        ' with the channel flags; Boolean True is -1 in And, so the Integers' bits decide.
        strBuf = FormatSystemIndex(intActiveSystem, udtActiveChannel.intID, udtActiveChannel.intSquelchCode)
        strEntry = FormatListEntry(intActiveSystem, udtActiveChannel)
        If blnDisplayList Then
          With frmIDs.grdIDs
            intIndex = NOT_SET
            For intEntry = 0 To (.Rows.Count - 1)
              ' Rows are matched by their Tag, the FormatSystemIndex key; the old row is removed
              ' and a new one added with the updated text, and ApplySort then moves it into place.
              If (strBuf = .Rows(intEntry).Tag) Then
                intIndex = intEntry
                Exit For
              End If
            Next intEntry
            If (intIndex >= 0) Then
              If (.Rows.Count < 2) Then
                .Rows.Clear()
              Else
                .Rows.RemoveAt(intIndex)
              End If
            End If
            intEntry = GridAddRow(frmIDs.grdIDs, strEntry)
            intIndex = intEntry
            .Rows(intIndex).Cells(LIST_HITS).Value = udtActiveChannel.intHits
            .Rows(intIndex).Tag = strBuf
            .Rows(intIndex).Cells(LIST_DESC).Style.ForeColor =
              IntToColor(udtActiveChannel.intColor)
            If (udtActiveChannel.intFlags And FLAG_UNIDENTIFIED) Then
              .Rows(intIndex).Cells(LIST_ID).Style.ForeColor = UnidentifiedColor
            Else
              .Rows(intIndex).Cells(LIST_ID).Style.ForeColor = ForegroundColor
            End If
            .Rows(intIndex).Tag = FormatSystemIndex( _
              intActiveSystem, udtActiveChannel.intID, _
              udtActiveChannel.intSquelchCode)
            If blnDebugMode Then .Rows(intIndex).Cells(LIST_DEBUG).Value = strBuf
          End With
          ' Marks the list as changed for the next automatic save.
          blnIDListSaved = False
          frmIDs.ApplySort()
        End If

        'Log ID and Frequency changes
        If blnGlobalLoggingOn And _
           (udtActiveChannel.intFlags And .intLogMode) Then
          WriteLog(intActiveSystem, FormatLogEntry(intActiveSystem, udtActiveChannel))
        End If
      End If
    End With

  End Sub 'LogID

  'Clear ID Display list.
  Public Sub ClearList()
    Select Case MsgBox("Are you sure?", vbYesNo, "Clear List?")
      Case vbYes
        blnIDListSaved = False
        frmIDs.grdIDs.Rows.Clear()
    End Select
  End Sub

  'Convert frequency to base ID range.
  Public Function BaseID(ByRef intID As UInteger) As Integer
    ' IDs above ID_MAX are returned unchanged; smaller ones are rounded down to a multiple of 16,
    ' dropping the four status bits: 1235 gives 77*16 = 1232. GetNewDescription shows this base
    ' when it differs from the ID.
    If intID > ID_MAX Then Return CInt(intID)
    Dim dblFreq As Double = intID
    Dim intHi As Integer = CInt(Int(dblFreq / 16))
    Dim intMd As Integer = CInt(Int(dblFreq / 16))
    If (intHi > intMd) Then
      Return (intMd * 16)
    Else
      Return (intHi * 16)
    End If
  End Function

  'Format List line entry.
  Public Function FormatListEntry(ByRef intSystem As Integer, ByRef udtEntry As CHANNEL) As String
    ' Builds one tab-separated grid row in LIST_ column order: system, ID (the frequency for
    ' frequency-based types), squelch mark (only when the system tracks squelch), description with
    ' " - UID:" and the unit IDs appended, time in strListTimeFmt, hits, and average signal left
    ' blank when 0.
    Dim intSignal As Integer
    Dim strStandard As String = ""
    Dim strDescrip As String
    Dim strID As String
    Dim strUIDs As String
    strDescrip = udtEntry.strDescription
    If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
      strID = FormatFrequency(udtEntry.intID, False)
      If udtSystems(intSystem).blnTrackSquelch Then strStandard = CodeToSquelch(udtEntry.intSquelchCode)
    Else
      strID = FormatID(udtSystems(intSystem).intSystemType, udtEntry.intID)
    End If
    If String.IsNullOrEmpty(strDescrip) Then strDescrip = udtEntry.strDescription
    If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
      strUIDs = ""
    Else
      strUIDs = FormatUnitIDs(intSystem, udtEntry.strUIDs, True)
    End If
    If Not String.IsNullOrEmpty(strUIDs) Then strDescrip &= " - UID:" & strUIDs
    If (udtEntry.intSignalCount > 0) Then
      ' Integer average: a total of 35 over 4 readings gives 8.
      intSignal = udtEntry.intSignalTotal \ udtEntry.intSignalCount
    Else
      intSignal = 0
    End If
    Return (udtSystems(intSystem).strSystemName & vbTab _
          & strID & vbTab _
          & strStandard & vbTab _
          & strDescrip & vbTab _
          & Format(udtEntry.dtmTime, strListTimeFmt) & vbTab _
          & CStr(udtEntry.intHits) & vbTab _
          & IIf(intSignal = 0, "", CStr(intSignal)))
  End Function

  'Format log file line entry.
  Public Function FormatLogEntry(ByRef intSystem As Integer, ByRef udtEntry As CHANNEL) As String
    ' Builds a log line in the column order of WriteLog's header, with the duration in seconds and
    ' the signal prefixed "S". ID, squelch, description and unit IDs come from udtEntry; time,
    ' duration, hits, signal and location come from udtActiveChannel, the record LogID passes in.
    ' A duration of 2340 between the two times prints as "2.34".
    Dim intSignal As Integer
    Dim intSquelchCode As Integer
    Dim strID As String
    Dim strStandard As String = ""
    Dim strDesc As String = ""
    Dim strUIDs As String

    'Format ID According to system type
    If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
      strID = FormatFrequency(udtEntry.intID, False)
      intSquelchCode = udtEntry.intSquelchCode
      If intSquelchCode > 0 Then strStandard = CodeToSquelch(intSquelchCode)
    Else
      strID = FormatID(udtSystems(intSystem).intSystemType, udtEntry.intID)
    End If
    If String.IsNullOrEmpty(strDesc) Then
      strDesc = udtEntry.strDescription
    End If
    If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
      strUIDs = ""
    Else
      strUIDs = FormatUnitIDs(intSystem, udtEntry.strUIDs, True)
    End If

    If (udtActiveChannel.intSignalCount > 0) Then
      intSignal = udtActiveChannel.intSignalTotal \ udtActiveChannel.intSignalCount
    Else
      intSignal = 0
    End If

    Return (udtSystems(intSystem).strSystemName & vbTab _
          & strID & vbTab & strStandard & vbTab _
          & Format(udtActiveChannel.dtmTime, strLogTimeFmt) & vbTab _
          & Format((udtActiveChannel.intEndTime - udtActiveChannel.intBegTime) / 1000, "0.00") & vbTab _
          & strDesc & vbTab _
          & strUIDs & vbTab _
          & udtActiveChannel.intHits & vbTab & "S" _
          & intSignal & vbTab _
          & udtActiveChannel.strLocation)
  End Function

  'Perform binary search on channel list.
  Public Function SearchChannels(ByRef intID As UInteger, ByRef intEntries As Integer, ByRef udtChannels() As CHANNEL, ByRef intSquelchCode As Integer) As Integer
    ' Lower-bound binary search on intID over a list sorted ascending by ID: it narrows to the
    ' first entry whose ID is not below the target, then checks for equality. For IDs 10, 20, 20,
    ' 30 and target 20 it ends at index 1; it returns NOT_SET for an empty list or a missing ID.
    Dim intL As Integer = 0
    Dim intR As Integer = intEntries - 1
    Dim intPos As Integer
    Dim intTestID As UInteger

    'Null List List
    SearchChannels = NOT_SET
    If intEntries = 0 Then Exit Function

    'Single ID List
    If intEntries = 1 Then
      If (intID = udtChannels(0).intID) Then
        SearchChannels = 0
        Exit Function
      End If
      Exit Function
    End If

    'Search Larger List
    Do While (intL < intR)
      intPos = intL + (intR - intL) \ 2
      intTestID = udtChannels(intPos).intID
      If (intTestID < intID) Then
        intL = intPos + 1
      Else
        intR = intPos
      End If
    Loop

    If ((intL < intEntries) And (udtChannels(intL).intID = intID)) Then SearchChannels = intL
  End Function

  'Perform binary search on lockout list.
  Public Function SearchLockouts(ByRef intID As UInteger, ByRef intEntries As Integer, ByRef udtLockouts() As LOCKOUT_ID) As Integer
    ' The same lower-bound search over the lockout list, which SoftLockout keeps sorted by ID.
    Dim intL As Integer = 0
    Dim intR As Integer = intEntries - 1
    Dim intPos As Integer
    Dim intTestID As UInteger

    'Null List List
    SearchLockouts = NOT_SET
    If intEntries = 0 Then Exit Function

    'Single ID List
    If intEntries = 1 Then
      If (intID = udtLockouts(0).intID) Then
        SearchLockouts = 0
        Exit Function
      End If
      Exit Function
    End If

    'Search Larger List
    Do While (intL < intR)
      intPos = intL + (intR - intL) \ 2
      intTestID = udtLockouts(intPos).intID
      If (intTestID < intID) Then
        intL = intPos + 1
      Else
        intR = intPos
      End If
    Loop

    If ((intL < intEntries) And (udtLockouts(intL).intID = intID)) Then SearchLockouts = intL
  End Function

  'Save ID information to save file.
  Public Sub SaveIDList(ByRef blnUserSave As Boolean)
    ' Writes each ID grid row as a comma-separated line: quoted system, ID, squelch, quoted
    ' description, time, hits, signal, then the ID and description cell colors as integers. A user
    ' save asks for a file, and a cancel or refused overwrite jumps straight to closing; the
    ' automatic save writes strIDListFile and marks the list saved.
    Dim strBuf As String = ""
    Dim strDirectory As String = ""
    Dim strFile As String = ""
    Dim strStep As String = ""
    Dim strFilter As String
    Dim intHandle As Short
    Dim intFlow As Short
    Dim intResp As Integer
    Dim blnCSV As Boolean
    Dim intTextColor As Integer
    Dim intUnIDColor As Integer
    Dim objRow As DataGridViewRow

    Try
      If (blnUserSave) Then
        strStep = "Get Filename"
        strFilter = "Comma Separated Files (*.csv)|*.csv|Text Files (*.txt)|*.txt|All(*.*)|*.*"
        intResp = GetSaveFilename("Save ID List", strFilter, 0, strFile, strImportPath, ".csv", strBuf)
        If (String.IsNullOrEmpty(strBuf)) Then GoTo CloseFile
        If (FileExists(strBuf)) Then
          intFlow = CShort(MsgBox(strFile & vbNewLine & vbNewLine _
                  & "Overwrite ?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, _
                  "File Already Exists!"))
          If (intFlow <> vbYes) Then GoTo CloseFile
        End If
        SplitPath(strBuf, strImportPath, strFile, strDirectory)
        If (StrComp(Right(strBuf, 4), ".csv", CompareMethod.Text) = 0) Then
          blnCSV = True
        Else
          blnCSV = False
        End If
      Else
        blnCSV = True
        strBuf = strIDListFile
        DisplayStatus("Saving ID List ...")
      End If

      'Open file for writing
      strStep = "Open File"
      intHandle = CShort(FreeFile())
      FileOpen(intHandle, strBuf, OpenMode.Output)

      'Process file
      strStep = "Write File"
      For Each objRow In frmIDs.grdIDs.Rows
        With objRow
          strBuf = vbQuote & .Cells(LIST_SYSTEM).Value & vbQuote & "," & .Cells(LIST_ID).Value & "," & .Cells(LIST_SQUELCH).Value _
                 & "," & vbQuote & .Cells(LIST_DESC).Value & vbQuote & "," & .Cells(LIST_TIME).Value & "," & .Cells(LIST_HITS).Value _
                 & "," & .Cells(LIST_SIGNAL).Value
          intTextColor = ColorToInt(.Cells(LIST_ID).Style.ForeColor)
          intUnIDColor = ColorToInt(.Cells(LIST_DESC).Style.ForeColor)
          strBuf = strBuf & "," & CStr(intTextColor) & "," & CStr(intUnIDColor)
          PrintLine(intHandle, strBuf)
        End With
      Next

      'Clear save flag
      If (Not blnUserSave) Then blnIDListSaved = True

    Catch ex As Exception
      frmError.Display(strAppTitle, "Save List Error - Step: " & strStep, ex, strModule, "SaveIDList", Nothing)
    End Try

    'Close the file
CloseFile:
    iFileClose(intHandle)

  End Sub

  'Format frequency in MHz.
  Public Function FormatFrequency(ByRef intFrequency As UInteger, ByRef blnLeadZero As Boolean) As String
    Dim dblFreq As Double = intFrequency / MHZ
    If (blnLeadZero) Then
      Return (Format(dblFreq, FREQZ))
    Else
      Return (Format(dblFreq, FREQ))
    End If
  End Function

  'Display status message on frmIDTracker title bar.
  Public Sub DisplayStatus(ByRef strMessage As String)
    ' The message is shown in the main form's mnuSystem item; DoEvents lets it paint during long
    ' work and also runs any other queued UI events before returning.
    frmIDTracker.mnuSystem.Text = strMessage
    DoEvents()
  End Sub

  'Creates folder path if it doesn't exist.
  Public Function CreateFolder(ByVal strPath As String) As Boolean
    ' Returns True when the folder exists or was created (CreateDirectory also creates missing
    ' parent folders), False for an empty path or after reporting an error.
    Try
      If String.IsNullOrEmpty(strPath) Then Return False
      If Not FileIO.FileSystem.DirectoryExists(strPath) Then
        FileIO.FileSystem.CreateDirectory(strPath)
      End If
      Return True
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error creating folder: " & strPath, ex, strModule, "CreateFolder", Nothing)
      Return False
    End Try
  End Function

  'Reset the scanner system tracking and prompt for user action.
  Public Sub ScannerError()
    DisplayStatus("Scanner Error - Press F12 to Debug")
    ScanReset()
  End Sub

  'Reset scanner parameters.
  Public Sub ScanReset()
    ' Ends the active channel and forgets the last system, so the next report is treated as a new
    ' one.
    ResetID(0)
    intLastSystem = NOT_SET
    frmIDTracker.SetSignal(0)
  End Sub

  'Set recording state.
  Public Sub SetRecordMode(ByRef blnEnabled As Boolean)
    ' Applies the switch to the active channel at once: a recording starts if one should run, or
    ' the current one stops with its comment.
    blnGlobalRecordOn = blnEnabled
    frmIDTracker.mnuRecording.Checked = blnGlobalRecordOn
    frmIDTracker.SetRecordIndicator(IIf(blnGlobalRecordOn, RECORD_OFF, 0))
    If (intActiveSystem >= 0) And (CLng(udtActiveChannel.intID) <> 0) Then
      If (blnGlobalRecordOn) Then
        If (Not blnRecording) Then SetRecord()
      Else
        If (blnRecording) Then _
          RecordStop(intActiveSystem, CreateAudioComment(intActiveSystem, udtActiveChannel))
      End If
    End If
  End Sub

  'Set logging state.
  Public Sub SetLoggingMode(ByRef blnEnabled As Boolean)
    blnGlobalLoggingOn = blnEnabled
    frmIDTracker.mnuLogging.Checked = blnGlobalLoggingOn
  End Sub

  'Synchronize ID List and system data.
  Public Sub SyncIDList()
    ' Rebuilds each row's Tag key from its visible system, ID and squelch text, using ConvertID
    ' and SquelchToCode to read back what FormatListEntry printed; rows whose system name
    ' SysToIndex cannot resolve keep their old Tag.
    If Not IsFormLoaded("frmIDs") Then Exit Sub
    Dim intRow As Integer
    Dim intID As Integer
    Dim intSquelch As Integer
    Dim intSystem As Integer
    Dim strIndex As String
    Try
      blnIDListSaved = True
      With frmIDs.grdIDs
        For intRow = 0 To (.Rows.Count - 1)
          intSystem = SysToIndex(.Rows(intRow).Cells(LIST_SYSTEM).Value)
          If (intSystem >= 0) Then
            intID = ConvertID(udtSystems(intSystem).intSystemType, .Rows(intRow).Cells(LIST_ID).Value.ToString)
            intSquelch = SquelchToCode(.Rows(intRow).Cells(LIST_SQUELCH).Value.ToString)
            strIndex = FormatSystemIndex(intSystem, CUInt(intID), intSquelch)
            .Rows(intRow).Tag = strIndex
            If blnDebugMode Then .Rows(intRow).Cells(LIST_DEBUG).Value = strIndex
          End If
        Next intRow
      End With
    Catch ex As Exception
      frmError.Display(strAppTitle, "Sync ID List Error", ex, strModule, "SyncIDList", Nothing)
    End Try
  End Sub

  'Create data file backups
  Public Sub BackupDataFiles()
    ' Copies each system's .sys file in the user data folder to a .bak file beside it; an error
    ' stops the loop and the report names the system where it happened.
    Dim intSystem As Integer
    Dim strBackup As String
    Dim strFile As String
    Try
      For intSystem = 0 To (intSystems - 1)
        strFile = strUserDataPath & udtSystems(intSystem).strSystemName & ".sys"
        strBackup = strUserDataPath & udtSystems(intSystem).strSystemName & ".bak"
        If FileExists(strFile) Then
          FileCopy(strFile, strBackup)
        End If
      Next intSystem
    Catch ex As Exception
      frmError.Display(strAppTitle, "Data File Backup Error!" & vbNewLine & "System: " & udtSystems(intSystem).strSystemName, ex, strModule, "BackupDataFiles", Nothing)
    End Try
  End Sub

  'Reset system hit counts.
  Public Sub ResetHitCounts(ByRef blnPrompt As Boolean)
    ' Zeroes hits in every system, marking each modified so it gets saved, and in every grid row;
    ' ClearAll passes False because it has already asked.
    Dim intEntry As Integer
    Dim intSystem As Integer
    Dim intResp As Short

    If blnPrompt Then
      intResp = CShort(MsgBox("Are you sure?", MsgBoxStyle.YesNo, "Reset All Hit Counts?"))
      If (intResp <> vbYes) Then Exit Sub
    End If

    Try
      For intSystem = 0 To (intSystems - 1)
        With udtSystems(intSystem)
          For intEntry = 0 To (.intChannels - 1)
            .udtChannels(intEntry).intHits = 0
          Next intEntry
          .blnModified = True
        End With
      Next intSystem
      With frmIDs.grdIDs
        For intEntry = 0 To (.Rows.Count - 1)
          .Rows(intEntry).Cells(LIST_HITS).Value = 0
        Next intEntry
      End With
      frmIDTracker.lblHits.Text = ""
    Catch ex As Exception
      frmError.Display(strAppTitle, "Reset Hit Counts Error", ex, strModule, "ResetHitCounts", Nothing)
    End Try
  End Sub

  'Clear list and reset system Hit Counts
  Public Sub ClearAll()
    Dim intResp As Short
    intResp = CShort(MsgBox("Are you sure?", MsgBoxStyle.YesNo, _
                            "Clear List and Reset All Hit Counts?"))
    If (intResp <> vbYes) Then Exit Sub
    blnIDListSaved = False
    frmIDs.grdIDs.Rows.Clear()
    Call ResetHitCounts(False)
  End Sub

  'Display current time.
  Public Sub DisplayTime(ByRef dtmTime As Date)
    frmIDTracker.lblInfo.Text = Format(dtmTime, strTimeFmt) & " - Tracking"
  End Sub

  'Reset all ID tracking data and update screen display.
  Public Sub ResetID(ByRef intFrequency As UInteger)
    ' Ends the active channel: handles the ID display hold, refreshes indicators and the clock,
    ' applies the Close Call fix, stops recording and logs the call, runs the periodic save, then
    ' clears the active state. The hold spans two calls: the first, with a channel active, starts
    ' intHoldTimer, and later calls, finding no channel, blank the labels once TimerCheck reports
    ' it.
    Static dtmLastCheckTime As Date
    Dim dtmCheckTime As Date
    Dim strStatus As String
    Try
      dtmCheckTime = Now()

      'If Max ID Review timer expires, clear active ID
      If CLng(udtActiveChannel.intID) Then
        udtActiveChannel.intEndTime = GetMSTime()
        If blnIDHolding Then
          ' Hold time 0 blanks the labels now, a positive time starts the hold timer, and NOT_SET
          ' leaves the labels until the next ID.
          If intIDHoldTime = 0 Then
            blnIDHolding = False

            'Hide active ID
            With frmIDTracker
              If intRadioClass = GRE Then DisplayStatus(msgTracking)
              .lblID.Text = ""
              .lblDescription.Text = ""
              .lblTime.Text = ""
              .lblHits.Text = ""
            End With

          ElseIf intIDHoldTime > 0 Then
            MSTimerStart(intHoldTimer, intIDHoldTime)
          End If
        End If
      Else
        If blnIDHolding Then
          If intIDHoldTime > 0 Then
            If TimerCheck(intHoldTimer) Then
              blnIDHolding = False
              With frmIDTracker
                If intRadioClass = GRE Then DisplayStatus(msgTracking)
                .lblID.Text = ""
                .lblDescription.Text = ""
                .lblTime.Text = ""
                .lblHits.Text = ""
              End With
            End If
          End If
        End If
      End If
      If intRadioClass = GRE Then
        DisplayScanLists(0)
      ElseIf intRadioClass = UNIDEN_IV Then
        DisplaySystems(NOT_SET, NOT_SET)
      End If

      'Display time if it has changed
      If dtmCheckTime <> dtmLastCheckTime Then
        DisplayTime(dtmCheckTime)
        dtmLastCheckTime = dtmCheckTime
      End If

      'Close Call voice activation fix
      If blnCloseCallFix Then
        If ((intFrequency > 0) And (intLastSetSystem >= 0)) Then
          If (intFrequency = intLastSetFrequency) And _
             (udtSystems(intLastSetSystem).intSystemType >= SYS_TYPE1) Then Exit Sub
        End If
        intLastSetSystem = NOT_SET
        intLastSetFrequency = NOT_SET
      End If

      'End active channel
      If (intActiveSystem >= 0) Or (CLng(udtActiveChannel.intID) <> 0) Then
        frmIDTracker.SetActive((False))
        RecordStop(intActiveSystem, CreateAudioComment(intActiveSystem, udtActiveChannel))
        If (intActiveSystem >= 0) And (CLng(udtActiveChannel.intID) <> 0) Then _
          LogID()
      End If

      'Auto save data files every x minutes
      If ((intSaveDataInterval <> 0) And (dtmSaveDataInterval < dtmCheckTime)) Then
        ' Data is saved automatically every intSaveDataInterval minutes, and 0 turns this off. The
        ' saves overwrite the status text, so it is restored afterwards. The ID list is saved
        ' only when its window is loaded; otherwise the empty grid would replace IDList.dat.
        strStatus = frmIDTracker.mnuSystem.Text
        If IsFormLoaded("frmIDs") Then SaveIDList(False)
        SaveSystems()
        DisplayStatus(strStatus)
        dtmSaveDataInterval = DateAdd(DateInterval.Minute, intSaveDataInterval, Now)
      End If

    Catch ex As Exception
      DebugMessage(ex, strModule, "ResetID")
    End Try
    ' Runs after the Try even when an exception was reported, so the next SetID starts a new
    ' channel.
    intPassCount = 0
    intActiveIndex = NOT_SET
    intActiveSystem = NOT_SET
    ClearChannel(udtActiveChannel)
  End Sub

  'Format a system index entry.
  Public Function FormatSystemIndex(ByVal intSystem As Integer, ByVal intID As UInteger, ByVal intSquelch As Integer) As String
    ' Key of a grid row: system, ID and squelch in hex joined by dashes; with ZeroPad padding to
    ' the given width, system 3, ID 739 and squelch 0 give "0003-000002E3-0000". ParseSystemIndex
    ' reads fixed positions (4 characters, 8 from position 6, the last 4), so the widths must stay
    ' 4, 8 and 4.
    Return ZeroPad(Hex(intSystem), 4) & "-" & ZeroPad(Hex(intID), 8) & "-" & ZeroPad(Hex(intSquelch), 4)
  End Function

  'Parse a format system index entry.
  Public Sub ParseSystemIndex(ByVal strIndex As String, ByRef intSystem As Integer, ByRef intID As UInteger, ByRef intSquelch As Integer)
    intSystem = HexToInteger(Strings.Left(strIndex, 4))
    intID = HexToInteger(Mid(strIndex, 6, 8))
    intSquelch = HexToInteger(Strings.Right(strIndex, 4))
  End Sub

  'Format a channel index entry.
  Public Function FormatChannelIndex(ByVal intID As UInteger, ByVal intSquelch As Integer) As String
    ' Same layout without the system part: 8 ID digits, a dash and 4 squelch digits, read back by
    ' fixed position in ParseChannelIndex.
    Return ZeroPad(Hex(intID), 8) & "-" & ZeroPad(Hex(intSquelch), 4)
  End Function

  'Parse a format channel index entry.
  Public Sub ParseChannelIndex(ByVal strIndex As String, ByRef intID As UInteger, ByRef intSquelch As Integer)
    intID = HexToInteger(Strings.Left(strIndex, 8))
    intSquelch = HexToInteger(Strings.Right(strIndex, 4))
  End Sub

  'Extract system name from a system file.
  Public Function GetSystemName(ByRef strSystemFile As String) As String
    ' Reads the file line by line and returns the text after the first "=" of the first line
    ' starting "$SystemName=" or "!%SysN%="; returns an empty string when the file is missing, has
    ' no such line or cannot be read. The file is closed before the early return.
    Dim strLine As String
    Dim intPos As Integer
    Dim intFile As Integer
    Try
      If Not FileExists(strSystemFile) Then Return ""
      intFile = FreeFile()
      FileOpen(intFile, strSystemFile, OpenMode.Input)
      While (Not EOF(intFile))
        strLine = Trim(LineInput(intFile))
        intPos = InStr(strLine, "=", CompareMethod.Binary)
        If ((Left(strLine, 12) = "$SystemName=") Or (Left(strLine, 8) = "!%SysN%=")) And _
           (intPos > 0) Then
          iFileClose(intFile)
          Return Mid(strLine, intPos + 1)
        End If
      End While
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error getting system name: " & strSystemFile, _
                         ex, strModule, "GetSystemName", Nothing)
    End Try
    iFileClose(intFile)
    Return ""
  End Function

  ''' <summary>
  ''' Drops the active channel without logging it: optionally asks the scanner to resume, writing
  ''' the reason to the debug window when skip debugging is on and the resume worked, then stops any
  ''' recording and clears the active state. Callers that want the call logged, such as SetID's
  ''' timeout path, call LogID first; intPassCount is left as it is.
  ''' </summary>
  Public Sub SkipID(ByRef blnResume As Boolean, ByRef intSystem As Integer, ByRef intID As UInteger, ByRef strReason As String)
    Dim strDescription As String
    Dim intEntry As Integer
    If (blnResume) Then
      If ResumeScan() Then
        If blnDebug And blnSkipDebug Then
          intEntry = GetChannelIndex(intSystem, intID, 0)
          If intEntry = NOT_SET Then
            strDescription = "Unknown"
          Else
            strDescription = udtSystems(intSystem).udtChannels(intEntry).strDescription
          End If
          frmDebug.MsgWrite(strReason & ": " & FormatID(udtSystems(intSystem).intSystemType, intID) & " - " & strDescription, "")
        End If
      End If
    End If
    If intActiveSystem >= 0 Then _
    RecordStop(intActiveSystem, CreateAudioComment(intActiveSystem, udtActiveChannel))
    intActiveIndex = NOT_SET
    intActiveSystem = NOT_SET
    ClearChannel(udtActiveChannel)
    frmIDTracker.SetActive(False)
  End Sub

  ''' <summary>
  ''' Makes a system name usable in a file name by turning each of / \ | &lt; &gt; : * ? into a
  ''' space, so "Fire/EMS" becomes "Fire EMS"; CreateAudioName uses it.
  ''' </summary>
  Public Function FixSystemName(ByRef strSystemName As String) As String
    Dim strBuf As String
    Dim intEntry As Integer

    'Replace disallowed characters with spaces
    strBuf = strSystemName
    For intEntry = 1 To 8
      strBuf = Replace(strBuf, Choose(intEntry, "/", "\", "|", "<", ">", ":", "*", "?"), " ")
    Next intEntry

    'Return fixed system name
    Return strBuf

  End Function

  'Prefix form caption with application title.
  Public Sub SetFormCaption(ByRef objForm As Form)
    objForm.Text = strAppTitle & " - " & objForm.Text
  End Sub

  'Convert system type ID to string.
  Public Function SystemTypeToString(ByRef intSystemType As Integer) As String
    ' Any value outside the listed SYS_ constants, SYS_UNKNOWN included, gives "Unknown".
    Select Case intSystemType
      Case SYS_CONV
        Return "Conventional"
      Case SYS_SERVICE
        Return "Service Search"
      Case SYS_CUSTOM
        Return "Custom Search"
      Case SYS_TYPE1
        Return "Motorola Type 1"
      Case SYS_TYPE2
        Return "Motorola Type 2"
      Case SYS_EDACS
        Return "EDACS"
      Case SYS_LTR
        Return "LTR"
      Case SYS_EDC_SCAT
        Return "EDACS SCAT"
      Case SYS_MP25
        Return "Motorola P25"
      Case Else
        Return "Unknown"
    End Select
  End Function

  'Return default description based on ID.
  Public Function GetNewDescription(ByRef intSystemType As Integer, ByRef intID As UInteger, ByRef intSquelch As Integer) As String
    ' Frequency-based types give "Unidentified " plus the padded frequency with any squelch mark
    ' appended directly, e.g. "Unidentified 0154.25000"; trunked types give "Unidentified - " plus
    ' FormatID. Type 2 IDs with status bits also show their base talkgroup: 1235 gives
    ' "Unidentified - 01235 (1232)".
    Dim intHybrid As Integer
    Dim strID As String
    If intSystemType <= SYS_CUSTOM Then
      strID = FormatFrequency(intID, True)
      Return ("Unidentified " & strID & IIf((intSquelch > 0), CodeToSquelch(intSquelch), ""))
    End If
    strID = FormatID(intSystemType, intID)
    If (intSystemType <> SYS_TYPE2) Then
      Return ("Unidentified - " & strID)
    End If
    intHybrid = BaseID(intID)
    If (intID = intHybrid) Then
      Return ("Unidentified - " & strID)
    Else
      Return ("Unidentified - " & strID & " (" & intHybrid & ")")
    End If
  End Function

  'Set indicator display status.
  Public Sub SetIndicators()
    ' Indicators form 10 rows of 10, entry = row*10 + column, numbering 0 to 99 like the key map.
    ' Rows below the configured count are shown and the rest hidden, on both the main form and the
    ' system control form; the indicators are then redrawn for the radio class and the main form
    ' resized to fit.
    Dim intRow, intIndex, intEntry As Integer
    intEntry = 0
    With frmIDTracker
      'Show enabled rows
      For intRow = 0 To (intIndicatorRows - 1)
        For intIndex = 0 To 9
          intEntry = (intRow * 10) + intIndex
          .SetIndicatorVisible(intEntry, True)
        Next intIndex
      Next intRow
      'Hide disabled rows
      For intRow = intIndicatorRows To 9
        For intIndex = 0 To 9
          intEntry = (intRow * 10) + intIndex
          .SetIndicatorVisible(intEntry, False)
        Next intIndex
      Next intRow
      .SetIndicatorRows(intIndicatorRows)
    End With
    With frmSysControl
      'Show enabled rows
      For intRow = 0 To (intSysControlRows - 1)
        For intIndex = 0 To 9
          intEntry = (intRow * 10) + intIndex
          .SetIndicatorVisible(intEntry, True)
        Next intIndex
      Next intRow
      'Hide disabled rows
      For intRow = intSysControlRows To 9
        For intIndex = 0 To 9
          intEntry = (intRow * 10) + intIndex
          .SetIndicatorVisible(intEntry, False)
        Next intIndex
      Next intRow
      .SetControlRows(intSysControlRows)
    End With

    ' Redisplay status indicators
    If (intRadioClass = GRE) Then
      Call DisplayScanLists(0)
    ElseIf (intRadioClass = UNIDEN_III) Then
      Call DisplayBanks(0, 0)
    ElseIf (intRadioClass = UNIDEN_IV) Then
      Call DisplaySystems(NOT_SET, NOT_SET)
    End If

    ' Resize the display
    frmIDTracker.frmIDTracker_Resize(Nothing, New System.EventArgs)
  End Sub

  'Load column width settings
  Public Function LoadColumnSettings(ByRef strIniName As String, ByRef intColumns As Integer, ByRef intWidths() As Integer) As Boolean
    ' Returns True only when the stored list has exactly intColumns values and none is negative.
    ' Values are written into intWidths as they are read, so after a False return some slots may
    ' already be changed; callers then refill all of them with defaults.
    Dim intEntry As Integer
    Dim intParams As Integer
    Dim strBuf As String
    Dim strSegs() As String = Nothing

    LoadColumnSettings = False
    strBuf = ReadIniString(strIniFile, iSecForms, strIniName, "", 256)
    intParams = ParseLine(strBuf, strSegs, ",")
    If intParams = intColumns Then
      LoadColumnSettings = True
      For intEntry = 0 To (intColumns - 1)
        intWidths(intEntry) = CInt(Val(strSegs(intEntry)))
        If intWidths(intEntry) < 0 Then
          LoadColumnSettings = False
          Exit For
        End If
      Next intEntry
    End If
  End Function

  'Load column alignment settings
  Public Function LoadColumnAlignments(ByVal strIniName As String, ByRef intColumns As Integer, ByRef intAlignments() As Integer) As Boolean
    ' Same rule as LoadColumnSettings, except that each value must be MiddleLeft, MiddleCenter or
    ' MiddleRight.
    Dim intEntry As Integer
    Dim intParams As Integer
    Dim strBuf As String
    Dim strSegs() As String = Nothing

    LoadColumnAlignments = False
    strBuf = ReadIniString(strIniFile, iSecForms, strIniName, "", 256)
    intParams = ParseLine(strBuf, strSegs, ",")
    If intParams = intColumns Then
      LoadColumnAlignments = True
      For intEntry = 0 To (intColumns - 1)
        intAlignments(intEntry) = CInt(Val(strSegs(intEntry)))
        If (intAlignments(intEntry) <> DataGridViewContentAlignment.MiddleLeft) And _
           (intAlignments(intEntry) <> DataGridViewContentAlignment.MiddleCenter) And _
           (intAlignments(intEntry) <> DataGridViewContentAlignment.MiddleRight) Then
          LoadColumnAlignments = False
          Exit For
        End If
      Next intEntry
    End If
  End Function

  ''' <summary>
  ''' Fills the two squelch tables from the SQLCodes1 and SQLCodes2 text resources: one "code,mark"
  ''' entry per line, lines whose first field starts with "!" are skipped, codes outside 0 to 255
  ''' are ignored, and marks are stored in upper case.
  ''' </summary>
  Public Sub LoadSquelchCodes()
    Dim intEntry As Integer
    Dim intCode As Integer
    Dim intParams As Integer
    Dim intSegments As Integer
    Dim strList1() As String = Nothing
    Dim strData As String
    Dim strSegs() As String = Nothing
    Try
      strData = My.Resources.SQLCodes1.ToString
      intParams = ParseLine(strData, strList1, vbNewLine)
      For intEntry = 0 To (intParams - 1)
        intSegments = ParseLine(strList1(intEntry), strSegs, ",")
        If (intSegments >= 2) Then
          If (Left(strSegs(0), 1) <> "!") Then
            intCode = CInt(Val(strSegs(0)))
            If (intCode >= 0 And intCode < 256) Then
              strSQLCodes1(intCode) = UCase(strSegs(1))
            End If
          End If
        End If
      Next intEntry
      strData = My.Resources.SQLCodes2.ToString
      intParams = ParseLine(strData, strList1, vbNewLine)
      For intEntry = 0 To (intParams - 1)
        intSegments = ParseLine(strList1(intEntry), strSegs, ",")
        If (intSegments >= 2) Then
          If (Left(strSegs(0), 1) <> "!") Then
            intCode = CInt(Val(strSegs(0)))
            If (intCode >= 0 And intCode < 256) Then
              strSQLCodes2(intCode) = UCase(strSegs(1))
            End If
          End If
        End If
      Next intEntry
    Catch ex As Exception
      frmError.Display(strAppTitle, msgAppError, ex, strModule, "LoadSquelchCodes", Nothing)
    End Try
  End Sub

  'Translate squelch mark to squelch code.
  Public Function SquelchToCode(ByRef strSquelch As String) As Integer
    ' Turns a squelch mark into the internal code for the current radio class; returns 0 for empty
    ' or unknown text or on error. A bare number gets a prefix first: with a decimal point "C" and
    ' one decimal place, otherwise "D" and the integer, so "100" becomes "D100". Text starting
    ' with another letter, such as "ABC", fails in CInt and gives 0.
    Dim strBuf As String
    Dim intEntry As Integer
    Try
      strBuf = UCase(Trim(strSquelch))
      If String.IsNullOrEmpty(strBuf) Then Return 0

      'Convert decimal codes to proper format
      If (Left(strBuf, 1) <> "C") And (Left(strBuf, 1) <> "D") And _
         (Left(strBuf, 1) <> "N") Then
        If (InStr(1, strBuf, ".", CompareMethod.Binary) > 0) Then
          strBuf = "C" & Format(CDbl(strBuf), "0.0")
        Else
          strBuf = "D" & Format(CInt(strBuf), "0")
        End If
      End If

      'Convert squelch code to internal squelch code
      If intRadioClass = GRE Then
        ' GRE codes: C marks are scaled by 10 ("C100.0" gives 1000), D marks are ORed with DCS,
        ' and N marks carry a hex value ORed with NAC ("N293" gives &H1293).
        If (Left(strBuf, 1) = "C") Then
          Return CInt(CDbl(Mid(strBuf, 2)) * 10)
        ElseIf (Left(strBuf, 1) = "D") Then
          Return (DCS Or CInt(Mid(strBuf, 2)))
        ElseIf (Left(strBuf, 1) = "N") Then
          Return (NAC Or CInt(Val("&H" & Mid(strBuf, 2))))
        End If
      ElseIf intRadioClass = UNIDEN_IV Then
        ' Uniden IV handles N marks as GRE does and finds other marks by case-insensitive table
        ' match; Uniden III uses only its table.
        If (Left(strBuf, 1) = "N") Then
          Return (NAC Or CInt(Val("&H" & Mid(strBuf, 2))))
        End If
        For intEntry = 0 To 255
          If (StrComp(strBuf, strSQLCodes1(intEntry), CompareMethod.Text) = 0) Then
            Return intEntry
          End If
        Next intEntry
      ElseIf intRadioClass = UNIDEN_III Then
        For intEntry = 0 To 255
          If (StrComp(strBuf, strSQLCodes2(intEntry), CompareMethod.Text) = 0) Then
            Return intEntry
          End If
        Next intEntry
      End If

    Catch ex As Exception
      DebugMessage(ex, strModule, "SquelchToCode")
    End Try
    Return 0
  End Function

  'Convert squelch code to mark
  Public Function CodeToSquelch(ByRef intSquelch As Integer) As String
    ' Reverse of SquelchToCode for the current class; returns an empty string when nothing
    ' applies, including table slots never loaded. For GRE the NAC bit gives "N" plus three hex
    ' digits, the DCS bit gives "D" plus the masked number, and anything else "C" plus the value
    ' divided by 10.
    Dim strDecode As String = ""
    Dim strHex As String
    If intRadioClass = GRE Then
      If intSquelch > 0 Then
        If intSquelch And NAC Then
          strHex = Hex(intSquelch And NAC_MASK)
          strDecode = "N" & New String("0"c, 3 - strHex.Length) & strHex
        ElseIf intSquelch And DCS Then
          strDecode = "D" & CStr(intSquelch And DCS_MASK)
        Else
          strDecode = "C" & CStr(intSquelch / 10)
        End If
      End If
    ElseIf intRadioClass = UNIDEN_IV Then
      ' Codes 0 to 255 come from the Uniden IV table; larger codes with NAC_MASK bits print as N
      ' codes, so &H1293 gives "N293".
      If (intSquelch >= 0) And (intSquelch < 256) Then
        strDecode = strSQLCodes1(intSquelch)
      ElseIf intSquelch And NAC_MASK Then
        strHex = Hex(intSquelch And NAC_MASK)
        strDecode = "N" & New String("0"c, 3 - strHex.Length) & strHex
      End If
    ElseIf (intRadioClass = UNIDEN_III) Then
      If (intSquelch >= 0) And (intSquelch < 256) Then
        strDecode = strSQLCodes2(intSquelch)
      End If
    End If
    If strDecode Is Nothing Then strDecode = ""
    Return (strDecode)
  End Function

  'Add Limited tracking entry
  Public Function SoftLockout(ByRef intSystem As Integer, ByRef intID As UInteger, ByRef strComment As String, ByRef blnResume As Integer) As Boolean
    ' Adds the ID to the system's lockout list unless it is already there, re-sorting the list for
    ' SearchLockouts and marking the system modified, then optionally resumes scanning. Returns
    ' False only for a negative system or ID 0; an ID already locked out still returns True.
    SoftLockout = False
    If ((intSystem < 0) Or (intID = 0)) Then Exit Function
    With udtSystems(intSystem)
      If SearchLockouts(intID, .intLockouts, .udtLockouts) = NOT_SET Then
        .blnModified = True
        ReDim Preserve .udtLockouts(.intLockouts)
        With .udtLockouts(.intLockouts)
          .intID = intID
          .dtmTime = Now()
          .strComment = strComment
        End With
        .intLockouts = .intLockouts + 1
        SortLockouts(.intLockouts, .udtLockouts)
      End If
      If (blnResume) Then ResumeScan()
      SoftLockout = True
    End With
  End Function

  'Create audio comment from channel data.
  Public Function CreateAudioComment(ByRef intSystem As Integer, ByRef udtChannel As CHANNEL) As String
    ' Builds the comment stored with a recording: frequency-based systems add the squelch mark and
    ' trunked ones "UID:" plus the unit IDs, both read from udtActiveChannel. With a shared audio
    ' file the channel's ID or frequency and description lead. ParseComment splits on the same
    ' "UID:" marker: "01234 - Fire UID:123;456" gives text "01234 - Fire" and UIDs "123;456". A
    ' negative system gives an empty comment.
    Dim strStandard As String = ""
    Dim strComment, strChannel As String
    strChannel = ""
    strComment = ""
    If (intSystem >= 0) Then
      If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
        strStandard = CodeToSquelch(udtActiveChannel.intSquelchCode)
      ElseIf CBool(Len(udtActiveChannel.strUIDs)) Then
        strStandard = "UID:" & udtActiveChannel.strUIDs
      End If
      If (blnSingleAudio Or udtSystems(intSystem).blnSingleAudio) Then
        If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
          strChannel = FormatFrequency(udtChannel.intID, True)
        Else
          strChannel = FormatID(udtSystems(intSystem).intSystemType, udtChannel.intID)
        End If
        strChannel = strChannel & " - " & udtChannel.strDescription
      End If
      If (Len(strStandard) > 0) Then strChannel = strChannel & " " & strStandard
      strComment = strChannel
    End If
    Return strComment
  End Function

  ''' <summary>
  ''' Opens the COM port with the configured baud, no parity, 8 data bits and 1 stop bit, passing
  ''' Not blnFlowControl as the last argument; for Uniden radios it then detects the model into
  ''' intRadioMode and optionally loads systems. A non-zero CommOpen status is a failure and opens
  ''' the debug window. GRE radios get no detection here, and a port left open after a failure is
  ''' closed by Track's cleanup through DisconnectScanner.
  ''' </summary>
  Public Function ConnectScanner(Optional ByVal blnLoadSystems As Boolean = True) As Boolean
    Dim intStatus As Integer
    Dim intType As Integer
    Dim strStep As String = ""
    Dim strErr As String = ""
    Try

      'Setup com port
      If CommPortCheck("COM" & intPort) Then

        'Open COM port
        strStep = "Open COM Port"
        intStatus = CommOpen(intPortID, "COM" & intPort, "baud=" & intBaud _
                    & " parity=N data=8 stop=1", Not blnFlowControl)
        If (intStatus) Then
          intStatus = CommGetError(strErr)
          frmDebug.MsgWrite(strErr, "ConnectScanner")
          frmDebug.Display()
          DisplayStatus(msgInitFailed)
          Return False
        End If
        If blnDebug Then frmDebug.MsgWrite(GetPortSettings(intPortID), "")

        strStep = "Set COM Lines"
        intStatus = CommSetLine(intPortID, 3, True)
        intStatus = CommSetLine(intPortID, 2, True)

        'Make sure we are monitoring the scanner.
        If (intRadioClass = UNIDEN_III) Then
          strStep = "Determine Scanner Type"
          intRadioMode = GetScannerTypeIII(True)

          'Setup program variable for tracking
          If ((intRadioMode = 0) And blnLoadSystems) Then
            blnSystemsLoaded = LoadUnidenIIISystems()
            ScannerError()
            Return False
          End If

          'Uniden scanner radio
        ElseIf (intRadioClass = UNIDEN_IV) Then
          strStep = "Determine Scanner Type"
          If GetScannerTypeIV(True, intType) Then
            intRadioMode = intType

            'Setup program variable for tracking
            If blnLoadSystems Then blnSystemsLoaded = LoadUnidenIVSystems()
          Else
            ScannerError()
            Return False
          End If
        End If

      Else
        DisplayStatus(msgNoPort)
        Return False
      End If
      Return True
    Catch ex As Exception
      frmError.Display(strAppTitle, "Application Error!" & vbNewLine & "Step: " & strStep, _
                       ex, strModule, "ConnectScanner", Nothing)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Drops the two lines ConnectScanner raised, then closes the port; the close sits after the Try
  ''' so it runs even when resetting the lines fails.
  ''' </summary>
  Public Function DisconnectScanner() As Boolean
    Dim intStatus As Integer
    Dim strStep As String = ""
    Try

      'Release COM lines
      strStep = "Reset COM Lines"
      intStatus = CommSetLine(intPortID, 3, False)
      intStatus = CommSetLine(intPortID, 2, False)
      If blnDebug Then
        frmDebug.SetTXOff()
        frmDebug.SetRXOff()
      End If
      DisconnectScanner = True
    Catch ex As Exception
      frmError.Display(strAppTitle, "Application Error!" & vbNewLine & "Step: " & strStep, _
                       ex, strModule, "DisconnectScanner", Nothing)
      DisconnectScanner = False
    End Try

    'Close COM Port
    strStep = "Close COM Port"
    CommClose(intPortID)
  End Function

  ''' <summary>
  ''' Asks the scanner to continue scanning and reports whether it did. Uniden IV sends GLG and
  ''' sends the resume key only when the reply's third field is non-empty; Uniden III and GRE defer
  ''' to their own routines.
  ''' </summary>
  Public Function ResumeScan() As Boolean
    Dim intParams As Integer
    Dim strResp As String = ""
    Dim strSegs() As String = Nothing
    ResumeScan = False
    If intRadioClass = UNIDEN_IV Then
      If BCSendIV("GLG", strResp) Then
        intParams = ParseLine(strResp, strSegs, ",")
        If (intParams >= 3) Then
          If Not String.IsNullOrEmpty(strSegs(2)) Then ResumeScan = True
        End If
      End If
      If ResumeScan Then Call BCSendIV("KEY,>,P", strResp)

      'Uniden III scanner
    ElseIf intRadioClass = UNIDEN_III Then
      Return (ResumeScanIII())

      'GRE
    ElseIf intRadioClass = GRE Then
      ResumeScan = (GRESendKey(7))
    End If
    Return ResumeScan
  End Function

  'Get UID description from system
  Public Function GetUIDDescription(ByVal intSystem As Integer, ByVal intUID As Integer) As String
    Dim strDescription As String = ""
    Dim intEntry As Integer
    ' An AllSystems recording (system -1) has no unit IDs of its own.
    If intSystem < 0 Then Return strDescription
    With udtSystems(intSystem)
      For intEntry = 0 To (.intUIDs - 1)
        If (intUID = .udtUIDs(intEntry).intID) Then
          strDescription = .udtUIDs(intEntry).strDescription
          Exit For
        End If
      Next intEntry
    End With
    Return (strDescription)
  End Function

  'Expand UIDs and match to system
  Public Sub ExpandUIDs(ByVal intSystem As Integer, ByVal strUIDs As String, ByRef intUIDs As Integer, ByRef udtUIDs() As UNIT_ID)
    ' Turns a ";" list of unit IDs into UNIT_ID records with descriptions looked up in the system;
    ' entries that are not positive numbers are dropped and talkgroup fields stay unset.
    Dim intEntry As Integer
    Dim intCount As Integer
    Dim intValue As Integer
    Dim strDescription As String
    Dim strEntries() As String = Nothing
    intUIDs = 0
    udtUIDs = Nothing
    intCount = ParseLine(strUIDs, strEntries, ";")

    For intEntry = 0 To (intCount - 1)
      intValue = CInt(Val(strEntries(intEntry)))
      If (intValue > 0) Then
        strDescription = GetUIDDescription(intSystem, intValue)
        ReDim Preserve udtUIDs(intUIDs)
        With udtUIDs(intUIDs)
          .intID = intValue
          .strDescription = strDescription
        End With
        intUIDs = intUIDs + 1
      End If
    Next intEntry

  End Sub
  'Parse comment field.
  Public Function ParseComment(ByVal strComment As String, ByRef strCommentText As String, ByRef strUIDs As String) As Integer
    ' Splits a recording comment at the first "UID:" into the trimmed text before it and the unit
    ' ID list after it; without the marker all text is the comment. Returns 0, or the error number
    ' on failure.
    Dim intPos As Integer
    strUIDs = ""
    Try
      Dim strBuf As String = Trim(strComment)
      intPos = InStr(1, strBuf, "UID:", CompareMethod.Binary)
      If (intPos > 0) Then
        strCommentText = Trim(Left(strBuf, intPos - 1))
        strUIDs = Trim(Mid(strBuf, intPos + 4))
      Else
        strCommentText = strBuf
      End If
      Return (0)
    Catch ex As Exception
      DebugMessage(ex, strModule, "ParseComment")
      Return Err.Number
    End Try
  End Function

  'Parse comment field.
  Public Function ParseCommentEx(ByVal strComment As String, ByRef strCommentText As String, ByRef intUIDs As Integer, ByRef udtUIDs() As UNIT_ID) As Integer
    ' Like ParseComment, but also parses each ";" entry as "id - description": "UID:123 - Car
    ' 5;456" gives 123 with "Car 5" and 456 with no description. Entries without a positive number
    ' are skipped.
    Dim intEntry As Integer
    Dim intPos As Integer
    Dim intUID As Integer
    Dim intEntries As Integer
    Dim strBuf As String
    Dim strDescrip As String
    Dim strUIDs() As String = Nothing
    intUIDs = 0
    udtUIDs = Nothing
    Try
      strBuf = Trim(strComment)
      intPos = InStr(1, strBuf, "UID:", CompareMethod.Binary)
      If (intPos > 0) Then
        strCommentText = Trim(Left(strBuf, intPos - 1))
        strBuf = Trim(Mid(strBuf, intPos + 4))
        intEntries = ParseLine(strBuf, strUIDs, ";")
        For intEntry = 0 To (intEntries - 1)
          intPos = InStr(1, strUIDs(intEntry), "-", CompareMethod.Binary)
          If intPos > 0 Then
            intUID = CInt(Val(Left(strUIDs(intEntry), intPos - 1)))
            strDescrip = Trim(Mid(strUIDs(intEntry), intPos + 1))
          Else
            intUID = CInt(Val(strUIDs(intEntry)))
            strDescrip = ""
          End If
          If (intUID > 0) Then
            ReDim Preserve udtUIDs(intUIDs)
            With udtUIDs(intUIDs)
              .intID = intUID
              .strDescription = strDescrip
            End With
            intUIDs = intUIDs + 1
          End If
        Next intEntry
      Else
        strCommentText = strBuf
      End If
      Return (0)
    Catch ex As Exception
      DebugMessage(ex, strModule, "ParseComment")
      Return Err.Number
    End Try
  End Function

  'Add Unit ID
  Public Function AddUnitID(ByRef intSystem As Integer, ByRef intTalkGroup As Integer, ByRef intUID As Integer, ByRef strUnitDesc As String) As Integer
    ' Adds or updates a unit ID: a new one is appended, a non-empty differing description replaces
    ' the old one, and a positive talkgroup is added once to the unit's sorted list. The unit list
    ' is re-sorted only at the end because intIndex points at the appended slot until then, and
    ' GetUIDIndex's binary search needs the order. Non-positive unit IDs are ignored; an error
    ' returns Err.Number.
    Dim intEntry As Integer
    Dim intIndex As Integer
    Dim intTG As Integer
    Dim blnNewUID As Boolean = False
    If intUID <= 0 Then Return 0
    Try
      With udtSystems(intSystem)

        'Get UID entry
        intIndex = GetUIDIndex(intSystem, intUID)

        'Add UID if does not exist
        If (intIndex < 0) Then
          blnNewUID = True
          .blnModified = True
          ReDim Preserve .udtUIDs(.intUIDs)
          intIndex = .intUIDs
          .udtUIDs(intIndex).intID = CUInt(intUID)
          .intUIDs = .intUIDs + 1
        End If

        'Update UID description
        If (Not String.IsNullOrEmpty(strUnitDesc)) And _
          (strUnitDesc <> .udtUIDs(intIndex).strDescription) Then
          .blnModified = True
          .udtUIDs(intIndex).strDescription = strUnitDesc
        End If

        'Add talkgroups if enabled
        If (intTalkGroup > 0) Then

          'Find matching talkgroup entry
          intTG = NOT_SET
          With .udtUIDs(intIndex)
            For intEntry = 0 To (.intTGCount - 1)
              If (intTalkGroup = .intTalkGroups(intEntry)) Then
                intTG = intEntry
                Exit For
              End If
            Next intEntry

            'Add Talkgroup
            If (intTG = NOT_SET) Then
              udtSystems(intSystem).blnModified = True
              ReDim Preserve .intTalkGroups(.intTGCount)
              .intTalkGroups(.intTGCount) = intTalkGroup
              .intTGCount = .intTGCount + 1
            End If

            'Sort talkgroup list
            If (.intTGCount > 1) Then Array.Sort(Of Integer)(.intTalkGroups)
          End With
        End If

        'Sort Unit ID list
        If blnNewUID Then SortUIDs(.intUIDs, .udtUIDs)

      End With
    Catch ex As Exception
      DebugMessage(ex, strModule, "AddUnitID")
      Return Err.Number
    End Try
    Return 0

  End Function

  Public Function GetChannelIndex(ByRef intSystem As Integer, ByRef intID As UInteger, ByRef intSquelchCode As Integer) As Integer
    Dim intIndex As Integer
    Dim intPos As Integer = NOT_SET
    With udtSystems(intSystem)
      ' This search is linear and needs the ID, and the code where the system tracks squelch, to
      ' match exactly; unlike SearchChannels it does not depend on sort order.
      For intIndex = 0 To (.intChannels - 1)
        If (intID = .udtChannels(intIndex).intID) And _
           (intSquelchCode = .udtChannels(intIndex).intSquelchCode Or Not .blnTrackSquelch) Then
          intPos = intIndex
          Exit For
        End If
      Next intIndex
    End With
    Return intPos
  End Function

  ''' <summary>
  ''' Binary search of the system's unit IDs, which AddUnitID keeps sorted; returns NOT_SET for a
  ''' negative system or an ID not in the list.
  ''' </summary>
  Public Function GetUIDIndex(ByRef intSystem As Integer, ByRef intUID As Integer) As Integer
    Dim intIndex As Integer = NOT_SET
    Dim intL As Integer = 0
    Dim intR As Integer
    Dim intPos As Integer
    Dim intTestID As UInteger
    If intSystem < 0 Then Return intIndex
    With udtSystems(intSystem)
      intR = .intUIDs
      If intR <> 0 Then
        If intR = 1 Then
          If intUID = .udtUIDs(0).intID Then intIndex = 0
        Else

          'Search Larger list
          intR = intR - 1
          Do While (intL < intR)
            intPos = intL + (intR - intL) \ 2
            intTestID = .udtUIDs(intPos).intID
            If (intTestID < intUID) Then
              intL = intPos + 1
            Else
              intR = intPos
            End If
          Loop
          If ((intL < .intUIDs) And (.udtUIDs(intL).intID = intUID)) Then intIndex = intL
        End If
      End If
    End With
    Return intIndex
  End Function

  'Format Unit IDs from delimited list.
  Public Function FormatUnitIDs(ByRef intSystem As Integer, ByRef strUIDs As String, ByVal blnTranslate As Boolean) As String
    ' Reformats a ";" unit ID list for display. Each entry's number, the part before any "-", is
    ' looked up: a named unit prints as "123 - Car 5", or just "Car 5" when both blnTranslate and
    ' the blnTranslateUIDs setting are on; unknown or unnamed units print as stored.
    Dim intUIDs As Integer
    Dim intUIDIndex As Integer
    Dim intSubCount As Integer
    Dim intIndex As Integer
    Dim intUnitID As Integer
    Dim strBuf As String = ""
    Dim strName As String = ""
    Dim strEntries() As String = Nothing
    Dim strSubEntries() As String = Nothing
    intUIDs = ParseLine(strUIDs, strEntries, ";")

    'Expand UID entries into UID and index
    For intUIDIndex = 0 To (intUIDs - 1)
      intSubCount = ParseLine(strEntries(intUIDIndex), strSubEntries, "-")
      intUnitID = CInt(strSubEntries(0))

      'Find matching UID name
      intIndex = GetUIDIndex(intSystem, intUnitID)
      If (Not String.IsNullOrEmpty(strBuf)) Then strBuf &= ";"
      If (intIndex >= 0) Then
        strName = Trim(udtSystems(intSystem).udtUIDs(intIndex).strDescription)
        If Not String.IsNullOrEmpty(strName) Then
          If (blnTranslate And blnTranslateUIDs) Then
            strBuf &= strName
          Else
            strBuf &= strEntries(intUIDIndex) & " - " & strName
          End If
        Else
          strBuf &= strEntries(intUIDIndex)
        End If
      Else
        strBuf &= strEntries(intUIDIndex)
      End If
    Next intUIDIndex
    Return (strBuf)
  End Function

  'Show debug string.
  Public Sub DebugMessage(ByRef varError As ErrObject, ByRef strModule As String, ByRef strRoutine As String)
    ' Shows the error only in debug mode but clears Err in every case, so a handled error does not
    ' linger for later Err checks.
    If (blnDebug) Then _
      frmDebug.DisplayError(msgAppError, "", varError, strModule, strRoutine, True)
    Err.Clear()
  End Sub

  'Show debug string.
  Public Sub DebugMessage(ByRef objError As Exception, ByRef strModule As String, ByRef strRoutine As String)
    If (blnDebug) Then _
      frmDebug.DisplayError(msgAppError, "", objError, strModule, strRoutine, True)
    Err.Clear()
  End Sub

  'Check Audio File Date
  Public Sub CheckAudioDate(ByRef intSystem As Integer, ByRef strAudioName As String, ByRef udtChannel As CHANNEL)
    ' Starts a new audio file when the day changes. The last file date comes from the scope the
    ' audio is kept in: the global single file, the system's file or the channel. An unknown date
    ' (DATE_ZERO) is read from the file on disk and cut to the day, and if none is found the check
    ' stops; a date before today triggers NewAudioFile and today is stored back in the same scope.
    Dim dtmLastDate As Date
    Try

      'Get last file date
      If blnSingleAudio Then
        dtmLastDate = dtmSingleAudioDate
      ElseIf udtSystems(intSystem).blnSingleAudio Then
        dtmLastDate = udtSystems(intSystem).dtmAudioDate
      Else
        dtmLastDate = udtChannel.dtmAudioDate
      End If

      'Get date from filesystem if undefined
      If (dtmLastDate = DATE_ZERO) Then
        dtmLastDate = GetAudioFileDate(strAudioPath, strAudioName)
        If (dtmLastDate <> DATE_ZERO) Then
          dtmLastDate = CDate(Format(dtmLastDate, "Short Date"))
        Else
          Exit Sub
        End If
      End If

      'Check for new day compare last audio file date to day
      If ((dtmLastDate <> DATE_ZERO) And (dtmLastDate < Today)) Then
        NewAudioFile(strAudioName)
        dtmLastDate = Today
      End If

      'Save date setings
      If blnSingleAudio Then
        dtmSingleAudioDate = dtmLastDate
      ElseIf (udtSystems(intSystem).blnSingleAudio) Then
        udtSystems(intSystem).dtmAudioDate = dtmLastDate
      Else
        udtChannel.dtmAudioDate = dtmLastDate
      End If
    Catch ex As Exception
      frmDebug.DisplayError("Error checking audio file date: " & strAudioName, _
                            "", Err, strModule, "CheckAudioDate", False)
    End Try
  End Sub

  'Setup Record Mode
  Public Sub SetRecord()
    ' Starts recording the active channel when the global switch is on and the system's record
    ' mode shares a bit with the channel flags, unless a recording already runs. A loaded playback
    ' file that is not time-stamped blocks recording when it would be the same file: any file in
    ' global single mode, otherwise one for the same system in per-system single mode or for the
    ' same ID.
    Dim blnLoaded As Boolean
    Dim strAudioName As String
    If blnRecording Then Exit Sub
    Try
      blnLoaded = False
      With udtSystems(intActiveSystem)
        If (blnGlobalRecordOn And (.intRecordMode And udtActiveChannel.intFlags)) Then
          strAudioName = CreateAudioName(intActiveSystem, udtActiveChannel.intID, udtActiveChannel.intSquelchCode)
          If (blnWAVLoaded And CInt(Not blnTimeStamped)) Then
            If blnSingleAudio Then
              blnLoaded = True
            ElseIf intActiveSystem = intLoadedSystem Then
              If .blnSingleAudio Then
                blnLoaded = True
              ElseIf (udtActiveChannel.intID = intLoadedID) Then
                blnLoaded = True
              End If
            End If
          End If
          If blnLoaded Then
            frmDebug.MsgWrite("Audio File Loaded for Play Back: " & strAudioName & " not recorded.", "")
          Else
            'Insert audio file/folder rollover code
            If blnAudioRollover Then CheckAudioDate(intActiveSystem, strAudioName, udtActiveChannel)
            ' CheckAudioDate runs only when blnAudioRollover is True, and always before the file
            ' is opened.
            RecordStart(strAudioName)
          End If
        End If
      End With
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error Setting Record", ex, strModule, "SetRecord", Nothing)
    End Try
  End Sub

  'Create audio file name
  Public Function CreateAudioName(ByRef intSystem As Integer, ByRef intID As UInteger, ByRef intSquelchCode As Integer) As String
    ' Names the audio file: "AllSystems" in global single mode, otherwise the cleaned system name
    ' plus "-ALL", the frequency (with "!" and the squelch mark when squelch codes get separate
    ' files), or the formatted ID. System "Fire/EMS" with Type 2 ID 1234 gives "Fire EMS-01234";
    ' the frequency or ID text is taken from udtActiveChannel.
    Dim strAudioFile As String
    If blnSingleAudio Then
      strAudioFile = "AllSystems"
    Else
      With udtSystems(intSystem)
        strAudioFile = FixSystemName(.strSystemName) & "-"
        If .blnSingleAudio Then
          strAudioFile &= "ALL"
        ElseIf .intSystemType <= SYS_CUSTOM Then
          strAudioFile &= FormatFrequency(udtActiveChannel.intID, False)
          If intSquelchCode > 0 And udtSystems(intSystem).blnTrackSquelch And _
            udtSystems(intSystem).blnSeparateAudio Then
            strAudioFile &= "!" & CodeToSquelch(intSquelchCode)
          End If
        Else
          strAudioFile &= FormatID(.intSystemType, udtActiveChannel.intID)
        End If
      End With
    End If
    Return strAudioFile
  End Function

  'Add scanner command code
  Public Sub AddCmdCode(ByRef intCommand As Integer, ByRef intParameter As Integer)
    ' Appends a command and parameter to strCmdCodes as two characters; values outside 0 to 255
    ' are not added.
    If Not (String.IsNullOrEmpty(strCmdCodes)) Then _
       strCmdCodes = strCmdCodes & ";"
    If (intCommand >= 0) And (intCommand <= 255) And _
       (intParameter >= 0) And (intParameter <= 255) Then
      strCmdCodes = strCmdCodes & Strings.Chr(intCommand) & Strings.Chr(intParameter)
    End If
  End Sub

  'Add scanner command code to replace any existing command
  Public Sub ReplaceCmdCode(ByRef intCommand As Integer, ByRef intParameter As Integer)
    ' Overwrites the parameter of a queued entry with the same command, or else appends a new
    ' entry, then rebuilds the queue string. The search runs from the newest entry back to the
    ' second, so the oldest entry is never the one replaced; an empty queue just receives the new
    ' pair.
    Dim blnFound As Boolean
    Dim intParams As Integer
    Dim intEntry As Integer
    Dim strComm As String
    Dim strParam As String
    Dim strSegs() As String = Nothing
    strComm = Chr(intCommand)
    strParam = Chr(intParameter)
    intParams = ParseLine(strCmdCodes, strSegs, ";")
    If intParams = 0 Then
      strCmdCodes = strComm & strParam
      Exit Sub
    End If
    blnFound = False
    For intEntry = (intParams - 1) To 1 Step -1
      If Left(strSegs(intEntry), 1) = strComm Then
        blnFound = True
        strSegs(intEntry) = strComm & strParam
        Exit For
      End If
    Next intEntry
    If Not blnFound Then
      ReDim Preserve strSegs(intParams)
      strSegs(intParams) = strComm & strParam
      intParams = intParams + 1
    End If
    strCmdCodes = ""
    For intEntry = 0 To intParams - 1
      If intEntry > 0 Then strCmdCodes = strCmdCodes & ";"
      strCmdCodes = strCmdCodes & strSegs(intEntry)
    Next intEntry
  End Sub

  'Get Next scanner command code out of the queue.
  Public Function GetCmdCode(ByRef intCommand As Integer, ByRef intParameter As Integer) As Boolean
    ' Removes the oldest entry from the queue and decodes its two characters; returns False with
    ' both outputs 0 when the queue is empty or the entry is shorter than two characters.
    Dim intPos As Integer
    Dim strCode As String
    intCommand = 0
    intParameter = 0
    GetCmdCode = False
    If String.IsNullOrEmpty(strCmdCodes) Then Exit Function
    intPos = Strings.InStr(1, strCmdCodes, ";", CompareMethod.Binary)
    If (intPos > 0) Then
      strCode = Strings.Left(strCmdCodes, intPos - 1)
      strCmdCodes = Mid(strCmdCodes, intPos + 1)
    Else
      strCode = strCmdCodes
      strCmdCodes = ""
    End If
    If (strCode.Length > 1) Then
      intCommand = Asc(Strings.Left(strCode, 1))
      intParameter = Asc(Mid(strCode, 2, 1))
      GetCmdCode = True
    End If
  End Function

  'Track system edits.
  Public Sub TrackSystemEdit()
    ' Runs a system edit queued by SetSystemEdit while tracking: ends the active channel, shows
    ' the paused state, opens the editor, then clears the request, forgets the last system and
    ' refreshes the ID list before showing Tracking again.
    ResetID(0)
    frmIDTracker.SetSignal(0)
    frmIDTracker.lblInfo.Text = Format(Now, strTimeFmt) & " - Paused"
    DisplayStatus("System Edit - Paused")
    Call SystemEdit(intSysEditIndex, intSysEditID, intSysEditSquelch)
    intLastSystem = NOT_SET
    intSysEditID = 0
    intSysEditIndex = NOT_SET
    intSysEditSquelch = -1
    frmIDs.RefreshIDs()
    DisplayStatus(msgTracking)
  End Sub

  'Show/Hide Signal column in ID List
  Public Sub SetSignalCol(ByRef blnEnabled As Boolean)
    frmIDs.grdIDs.Columns(LIST_SIGNAL).Visible = blnEnabled
  End Sub

  'Restart Application
  Public Sub Restart()
    Dim strCmd As String = ""
    Try
      ' Starts the program's executable from its folder with the same command-line arguments;
      ' Shutdown ends this process right after.
      strCmd = NormalizePath(My.Application.Info.DirectoryPath) & My.Application.Info.AssemblyName & IIf(String.IsNullOrEmpty(Command), "", " " & Command)
      Shell(strCmd, AppWinStyle.NormalFocus)
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error restarting application.", _
                       "Command: " & strCmd & vbNewLine & FormatError(ex), _
                       strModule, "Restart", Nothing)
    End Try
  End Sub

  'Toggle Identified flag in channel flags
  Public Function SetIdentified(ByRef intFlags As Integer, ByRef blnIdentified As Boolean) As Integer
    ' Swaps the identified and unidentified flags and keeps the rest: flags 5 (unidentified,
    ' priority) marked identified give (5 And &H7FFFFFFE) Or 2 = 6.
    If blnIdentified Then
      Return (intFlags And MASK_UNIDENTIFIED) Or _
             FLAG_IDENTIFIED
    Else
      Return (intFlags And MASK_IDENTIFIED) Or _
             FLAG_UNIDENTIFIED
    End If
  End Function

  'Ask Delete Selected
  Public Function AskDeleteSelected(ByVal intCount As Integer) As Boolean
    If (MsgBox(IIf(intCount = 1, "Delete selected entry?", "Delete selected entries?"), _
                MsgBoxStyle.YesNo, strAppTitle) = MsgBoxResult.Yes) Then
      Return True
    End If
    Return False
  End Function

  'Ask Delete All Entries
  Public Function AskDeleteAll() As Boolean
    If (MsgBox("Delete all entries?", MsgBoxStyle.YesNo, strAppTitle) = MsgBoxResult.Yes) Then
      Return True
    End If
    Return False
  End Function

  'Warn user that feature is not yet completed.
  Public Function NotAvailable() As Boolean
    MsgBox("This function is under development.", MsgBoxStyle.OkOnly, strAppTitle)
    Return True
  End Function

  'Create audio file if it doesn't exist
  Public Sub CreateAudioFiles()
    ' Writes the embedded Alert and Priority sounds to Alert.wav and Priority.wav in the
    ' application data folder when they are missing, the files LoadSettings uses as default alert
    ' sounds; existing files are left as they are.
    Dim intTotal As Integer
    Dim intFile As Integer
    Dim intBytes() As Byte
    Dim strPath As String = ""
    Dim objWrite As FileStream
    Try
      intFile = 1
      Do
        strPath = strAppDataPath & Choose(intFile, "Alert.wav", "Priority.wav")
        If Not FileExists(strPath) Then
          objWrite = New FileStream(strPath, FileMode.Create)
          If intFile = 1 Then
            With My.Resources.Alert
              intTotal = CInt(.Length)
              ReDim intBytes(CInt(.Length - 1))
              .Read(intBytes, 0, CInt(.Length))
            End With
          Else
            With My.Resources.Priority
              intTotal = CInt(.Length)
              ReDim intBytes(CInt(.Length - 1))
              .Read(intBytes, 0, CInt(.Length))
            End With
          End If
          objWrite.Write(intBytes, 0, intTotal)
          objWrite.Close()
          objWrite.Dispose()
        End If
        intFile = intFile + 1
      Loop Until (intFile > 2)
    Catch ex As Exception
      frmError.Display(strAppTitle, "Error creating audio file: " & strPath, ex, strModule, "CreateAudioFiles", Nothing)
    End Try
  End Sub

  'Scanner display text and codes
  Public Structure DISPLAY_CODE
    Public strText As String
    Public strCodes As String
    Public Sub New(ByVal NewText As String, ByVal NewCodes As String)
      strText = NewText
      strCodes = NewCodes
    End Sub
  End Structure

  'Channel sort comparer
  Private Class ChannelCompare
    Implements IComparer(Of CHANNEL)
    ''' <summary>
    ''' Orders by ID, then squelch code, both ascending; SearchChannels relies on the ID order this
    ''' gives.
    ''' </summary>
    Public Function Compare(ByVal udtChan1 As CHANNEL, ByVal udtChan2 As CHANNEL) As Integer Implements IComparer(Of CHANNEL).Compare
      If udtChan1.intID = udtChan2.intID Then
        If udtChan1.intSquelchCode = udtChan2.intSquelchCode Then Return 0
        If udtChan1.intSquelchCode > udtChan2.intSquelchCode Then Return 1
        Return -1
      End If
      If udtChan1.intID > udtChan2.intID Then Return 1
      Return -1
    End Function
  End Class

  'Lockout sort comparer
  Private Class LockoutCompare
    Implements IComparer(Of LOCKOUT_ID)
    ''' <summary>
    ''' Compares by ID only, so two lockouts with the same ID count as equal.
    ''' </summary>
    Public Function Compare(ByVal udtLockout1 As LOCKOUT_ID, ByVal udtLockout2 As LOCKOUT_ID) As Integer Implements IComparer(Of LOCKOUT_ID).Compare
      If udtLockout1.intID = udtLockout2.intID Then Return 0
      If udtLockout1.intID > udtLockout2.intID Then Return 1
      Return -1
    End Function
  End Class

  'Frequency sort comparer
  Private Class FreqCompare
    Implements IComparer(Of FREQUENCY)
    Public Function Compare(ByVal udtFreq1 As FREQUENCY, ByVal udtFreq2 As FREQUENCY) As Integer Implements IComparer(Of FREQUENCY).Compare
      If udtFreq1.intFrequency = udtFreq2.intFrequency Then Return 0
      If udtFreq1.intFrequency > udtFreq2.intFrequency Then Return 1
      Return -1
    End Function
  End Class

  'Site frequency
  Public Structure FREQUENCY
    Public intType As String
    Public intFrequency As UInteger
  End Structure

  'Locked out ID
  Public Structure LOCKOUT_ID
    ''' <summary>
    ''' Only intID takes part in sorting and searching the lockout list.
    ''' </summary>
    Public intID As UInteger
    Public intSquelch As Integer
    Public dtmTime As Date
    Public strComment As String
  End Structure

  'Wildcard object
  Public Structure WILDCARD_OBJ
    Public intObjectID As Integer
    Public intScanList As Integer
  End Structure

End Module
