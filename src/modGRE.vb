' Reads the scanner's memory image, either from the image file or by downloading it over the
' serial port. It decodes the image's block-chained file system into trunked-system, talkgroup,
' conventional, search and sweeper objects, then merges those objects into the shared system and
' channel arrays. A polling loop then sends framed requests, parses the returned status bytes and
' display text, and passes system, ID, frequency and squelch code on to the tracker. TrackGRE
' enforces the call order: GREInitialize, then TransferScannerImage when the file is missing or
' short, then LoadScannerImage, then LoadGRESystems, and only then the loop. The order matters
' because each poll resolves scanner object IDs against the systems built from the image.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Text

Friend Module modGRE
	
	''' <summary>
	''' Module name passed to frmError.Display and frmDebug.DisplayError, so error reports identify
	''' where they came from.
	''' </summary>
	Private Const strModule As String = "modGRE"
	
	' ********************************************************************************************************
	' Scanner Constants
	' ********************************************************************************************************
	
	Public strImageFile As String
	
	Public Const GRE500_IMAGE As String = "PSR500.bin"

	''' <summary>
	''' Bitwise OR of the 24-bit scan-list bitmaps of every conventional, sweeper and talkgroup
	''' object decoded by LoadScannerImage. TransferScannerImage resets it to 0 before a download.
	''' </summary>
	Public intLoadedScanLists As Integer 'Used for displaying collected scanlists
    Public intEnabledScanLists As Integer 'Same

    ''' <summary>
    ''' A DCS squelch code is this flag ORed with the code number. For example, GetScanStatus turns
    ''' "DC:023" into &amp;H2000 Or 23 = &amp;H2017, and &amp;H2017 And DCS_MASK gives 23 back.
    ''' </summary>
    Public Const DCS As Integer = &H2000 'DCS squelch mask
    Public Const DCS_MASK As Integer = &HFFF 'Mask for DCS code In intSquelchCode (in SYSTEM_STRUCT & CHANNEL)

Private lngCmdCount As Integer 'Diagnostic counter - Delete for release version

''' <summary>
''' Also the value an unused pointer word reads as: an Int16 of &amp;HFFFF is -1. Besides that, it
''' marks "no system" and "no scanner object" in the status and channel records.
''' </summary>
Private Const ID_NONE As Integer = -1

' *******************************************************************************************
' Minimum EEPROM image structure information.
' *******************************************************************************************

' Final EEPROM verify word
Private Const EEPROM_VerifyWordoffset As Integer = &H0
Private Const EEPROM_VerifyWordSize As Integer = 2
Private Const EEPROM_VerifyWordValue As Integer = &H501

' The global settings in the EEPROM
Private Const EEPROM_GlobalsOffset As Integer = &H2
''' <summary>
''' The global settings occupy image bytes 2 through &amp;H6FC. LoadScannerImage refuses the image
''' unless Marshal.SizeOf(RADIO_WIDE_SETTINGS) equals exactly this size, so adding, removing or
''' resizing a field in that structure stops loading.
''' </summary>
Private Const EEPROM_GlobalsSize As Integer = &H6FB


''' <summary>
''' 1852 blocks of 32 bytes make 59264 = &amp;HE780 bytes, which is EEPROM_FS_DataSize. The pointer
''' table holds one 2-byte word per block, 3704 bytes from &amp;H980 to &amp;H17F7, just before the
''' data at &amp;H1800. The data area ends at &amp;HFF80 (65408), the minimum accepted file size.
''' </summary>
Private Const EEPROM_FS_BlockCount As Integer = &H73C
Private Const EEPROM_FS_BlockSize As Integer = &H20
Private Const EEPROM_FS_PtrOffset As Integer = &H980
Private Const EEPROM_FS_PtrSize As Integer = EEPROM_FS_BlockCount * 2
Private Const EEPROM_FS_DataOffset As Integer = &H1800
Private Const EEPROM_FS_DataSize As Integer = &HE780
Public Const GRE_TRANSFER_SIZE As Integer = &HEEBC

''' <summary>
''' A talkgroup whose 24-bit ID has every bit set is stored as a wildcard entry of its system
''' instead of as a channel.
''' </summary>
Private Const WILDCARD_ID As Integer = &HFFFFFF 'Alpha order file allow 3 byte ID

Private Const LCD_WIDTH As Integer = 16
Private Const LCD_HEIGHT As Integer = 4
Private Const QUICK_TEXT_COUNT As Integer = 10
Private Const QUICK_TEXT_LENGTH As Integer = 16
Private Const COLORS_MAXGLOBAL As Integer = 8
Private Const SCAN_LIST_COUNT As Integer = 20
''' <summary>
''' Three bytes hold the scan-list membership bitmap of an object, read little-endian by
''' ByteToScanList into bits 0-23.
''' </summary>
Private Const SCAN_LIST_BITMAP_SIZE As Integer = 3
Private Const FAVORITE_SL As Integer = 20
Private Const SKYWARN_SL As Integer = 21
Private Const ALPHA_TAG_LENGTH As Integer = 16
Private Const LOCKOUT_COUNT As Integer = 250
Private Const SAME_COUNT As Integer = 10
Private Const SAME_CODE_LENGTH As Integer = 6
Private Const SAME_EVENT_LENGTH As Integer = 3
Private Const WX_SIREN_COUNT As Integer = 4

''' <summary>
''' Set True only by TrackGRE, once LoadScannerImage has returned 0 either for an existing file or
''' after a download.
''' </summary>
Dim blnImageLoaded As Boolean

''' <summary>
''' Layout of a pointer word. The bits from 12 up give the object type, bit 11 marks the first block
''' of an object, and bits 0-10 give the next block index, with &amp;H7FF ending the chain. For
''' example, &amp;H1805 means type 1 (talkgroup), first block, next block 5. With only 1852 blocks,
''' &amp;H7FF can never be a real index.
''' </summary>
Private Const PTR_MASK_TYPE As Integer = &HFFFFF000
Private Const PTR_MASK_1ST As Integer = &H800
Private Const PTR_MASK_NEXT As Integer = &H7FF

''' <summary>
''' Global settings marshalled from image offset EEPROM_GlobalsOffset at the end of
''' LoadScannerImage.
''' </summary>
Private udtRadioSettings As RADIO_WIDE_SETTINGS

''' <summary>
''' Object type codes as they appear in the type field of a pointer word; LoadScannerImage selects
''' the structure to marshal by these values.
''' </summary>
Private Const OBJECT_CONVENTIONAL As Short = 0
Private Const OBJECT_TALKGROUP As Short = 1
Private Const OBJECT_TRUNK_SYSTEM As Short = 2
Private Const OBJECT_SEARCH_RANGE As Short = 3
Private Const OBJECT_SWEEPER As Short = 4

''' <summary>
''' Trunking type codes found in the low three bits of TRUNK_SYSTEM_OBJECT.bytFlags2. LoadGRESystems
''' maps pairs of them onto one program system type each.
''' </summary>
Private Const TrunkingSystemType_MOT_800_900 As Short = 0
Private Const TrunkingSystemType_MOT_VHF_UHF As Short = 1
Private Const TrunkingSystemType_P25_MANUAL As Short = 2
Private Const TrunkingSystemType_P25_AUTO As Short = 3
Private Const TrunkingSystemType_EDACS_STD As Short = 4
Private Const TrunkingSystemType_EDACS_NARROW As Short = 5
Private Const TrunkingSystemType_LTR As Short = 6

''' <summary>
''' Each trunked system object stores up to 32 frequencies of 3 bytes each, 96 bytes in all.
''' </summary>
Private Const MAX_SYSTEM_FREQUENCIES As Short = 32
Private Const FLEET_MAP_COUNT As Short = 8

''' <summary>
''' Count-and-array pairs of decoded objects. LoadScannerImage appends to them with ReDim Preserve,
''' and LoadGRESystems reads them to build udtSystems. Each count must match the filled length of
''' its array.
''' </summary>
Private intConvObjs As Integer
Private udtConvObjs() As CONVENTIONAL_OBJECT
Private intSrchObjs As Integer
Private udtSrchObjs() As SEARCH_OBJECT
Private intSwprObjs As Integer
Private udtSwprObjs() As SWEEPER_OBJECT
Private intSysObjs As Integer
Private udtSysObjs() As TRUNK_SYSTEM_OBJECT
Private intTalkObjs As Integer
Private udtTalkObjs() As TALKGROUP_OBJECT

''' <summary>
''' Both hold state across polls in GetScanStatus: the last ID reported, and the last ID read from
''' the display for a wildcard object. Both are reused when the scanner shows PAUSED or gives no
''' readable ID.
''' </summary>
Private intLastID As Integer
Private intLastWildcard As Integer

''' <summary>
''' Search-mode memory: the frequency and system seen while searching, so that a later PAUSED screen
''' on the same frequency can still be attributed to that system.
''' </summary>
Private intPausedFreq As Integer
Private intPausedSystem As Integer

''' <summary>
''' Timer handle allocated once in GREInitialize. GetScanStatus restarts it for 2000 ms on every
''' PAUSED screen and clears blnScannerHolding once it expires.
''' </summary>
Private intPauseTimer As Integer

''' <summary>
''' Name of the single conventional system. LoadGRESystems creates that system and later finds it
''' again with SysToIndex by this exact name, so renaming it in one place only breaks the lookup.
''' </summary>
Private Const msgConventional As String = "Conventional"

'Radio modes
Private Const MODE_TUNE As Short = 0
''' <summary>
''' Compared with byte 2 of the status reply, which GetScanStatus stores in intScanMode.
''' </summary>
Private Const MODE_SCAN As Short = 1
Private Const MODE_MAN As Short = 2
Private Const MODE_PGM As Short = 3
Private Const MODE_SEARCH As Short = 4
Private Const MODE_WX As Short = 5
Private Const MODE_VS As Short = 6
Private Const MODE_SWEEPER As Short = 7

'Squelch modes
Private Const SQUELCH_NONE As Short = 0
''' <summary>
''' Squelch type held in bits 4-6 of CONVENTIONAL_OBJECT.bytModes, extracted in LoadGRESystems as
''' (bytModes And &amp;H70) \ &amp;H10.
''' </summary>
Private Const SQUELCH_CTCSS As Short = 1
Private Const SQUELCH_DCS As Short = 2
Private Const SQUELCH_P25 As Short = 3 'NAC
Private Const SQUELCH_SEARCH As Short = 4

	
	''' <summary>
	''' Three packed bytes; eight of them form the colour table in RADIO_WIDE_SETTINGS.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure COLOR
		Dim bytRed As Byte
		Dim bytGreen As Byte
		Dim bytBlue As Byte
	End Structure
	
	''' <summary>
	''' With the default ANSI marshalling, each entry takes 17 bytes: 16 characters plus a
	''' terminator.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure QUICK_TEXT
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=QUICK_TEXT_LENGTH + 1)> Dim strText As String
	End Structure
	
	''' <summary>
	''' Packed sequential mirror of the global settings region, marshalled as one block. The field
	''' order and sizes fix every later offset; for example, udtScanLists starts at structure offset
	''' 304, which is image offset &amp;H132.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure RADIO_WIDE_SETTINGS
		'This structure contains all of the radio settings that are NOT
		'system or channel specific.
		Dim intFlags As UInteger
		Dim bytBacklightMode As Byte
		Dim bytBacklightModes As Byte
		Dim bytBacklightTime As Byte 'bit 7 = TransponderMarker, Bits 0-2 also LEDs
		Dim bytContrast As Byte
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=65)> Dim strWelcomeMessage As String
		Dim bytAlertMode As Byte 'Booleans in bits 0-2
		Dim bytSoundModes As Byte 'Beeps
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=5)> Dim intSignalStrengthThreshold() As UShort
		Dim bytBatteryType As Byte  'Uses BATT_TABLE_xxx - Default to ?
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=12)> Dim intBatteryTable() As Short
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=QUICK_TEXT_COUNT)> Dim udtQuickText() As QUICK_TEXT
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=COLORS_MAXGLOBAL)> Dim udtColors() As COLOR
		''' <summary>
		''' 304 bytes precede this array (4 + 4 bytes + 65 + 2 + 10 + 1 + 24 + 170 + 24). With the
		''' 2-byte image offset, that puts it at &amp;H132, the same place LoadScannerImage reads
		''' the 16-character list names from directly.
		''' </summary>
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=SCAN_LIST_COUNT)> Dim udtScanLists() As SCAN_LIST_SETTINGS
		Dim bytDefaultScanList As Byte 'PL User default 03
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=LOCKOUT_COUNT * 3)> Dim bytLockouts() As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=WX_SIREN_COUNT * 2)> Dim intZeromatic() As Short
		Dim bytZMCheckDelay As Byte 'PL DFS 14/3E/20
		Dim intRSSISlopeLo As Short
		Dim intRSSISlopeHi As Short
		Dim bytWeatherAtten As Byte
		Dim bytWeatherPriorityChan As Byte 'Only used for PriorityMode = Selected
		Dim bytWeatherPriorityInt As Byte 'PL DFS 15/3F/31
		Dim intWxAlarmTimeout As Short
		Dim bytWx1050Timeout As Byte
		Dim bytWx1050Threshold As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=SAME_COUNT)> Dim udtSAME() As SAME_ENTRY
		Dim bytSquelchTimeIB As Byte
		Dim bytSquelchTimeOOB As Byte
		Dim intMaxTuneUpdate As Short 'Not stored on radio, but needed to set 140 bytes transfers of PSR500
		Dim bytRFFadeDelay As Byte
		Dim bytSwprDelay_Scan_SQ2 As Byte 'MARS 18/1D
		Dim bytSwprDelay_Search_SQ2 As Byte 'Search Squelch 2
		Dim bytSwprDelay_Search_SQ1 As Byte 'Search Squelch 1 - Not working; set to FF
		Dim bytSwprDelay_Unmute_AM As Byte 'Setup - FF - Default is high but 1/10 to +/- seconds
		Dim bytSwprDelay_Unmute_FM As Byte 'ibid.
		Dim intSearch_MaxTunesInSCAN As Short
		Dim bytSearchDelayTime As Short
        Dim bytMiscFlags As Byte ' 0x00, disabled, 0x01, enabled(display remain time), 0x05 bit : 0=Auto, 1=On, 2=Off,
        Dim bytADCCal As Byte 'Keep at FD (this factory setting may = Scan rate in older models)
        Dim bytLCDBlinkOnTime As Byte
		Dim bytLCDBlinkOffTime As Byte
		Dim bytLEDBlinkOnTime As Byte
		Dim bytLEDBlinkOffTime As Byte
		Dim intCSQ_HD5FadeDelay As Short
		Dim intCSQ_HD5Holdoff As Short
		Dim intCSQ_HD5QualityTime As Short
		Dim intCSQ_SearchInterval As Short
		Dim intCSQ_QueryInterval As Short
		Dim bytDG_Integrate_Prime As Byte 'MARS 50/32 (F0); DFS (SCAN) 03/03/50; DFS (WX) 06/06/53; Search 13/0D/61; Unmute 11/0B/B1
		Dim intSubaudibleDelay As Short
		Dim bytSubaudibleEndtoneThreshold As Byte
		Dim bytSubaudibleEndtoneThreshold_EDACS_S As Byte 'Only EDACS-Standard system type
		Dim bytEDACS_GCG_UnmuteDelay As Byte 'In 20mS increments; only EDACS-Narrow system type
		Dim bytEDACS_Endtone_Holdoff As Byte
		Dim bytM96_CCHD2Timeout As Byte
		Dim bytM96_VCSQTimeout As Byte
		Dim bytM96_VCXFTimeout As Byte
		Dim bytBattChargeHours As Byte  'PL Setup
		Dim bytMiscFlags2 As Byte
		Dim bytPriority_MaxChannels As Byte
		Dim bytPriority_Interval As Byte
		Dim intHD2Qualify_DG As Short
		Dim bytNoiseThreshold As Byte 'Zoned VI ITF 03
		Dim bytBattAlertTime As Byte 'PL Setup - Not specified in Setup menu
		Dim intWxListenTime As Short 'Successive Analysis delay for WX - DFS WX 00-50-05-15-5D
		Dim intMotEndtonePattern As Short 'See DFS EDACS For Interpretation
		Dim intCheckSum As Short
	End Structure

	''' <summary>
	''' Marshals to 29 bytes: a 17-byte tag, a 7-byte code, a 4-byte event and a flags byte.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure SAME_ENTRY
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=ALPHA_TAG_LENGTH + 1)> Dim strTag As String
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=SAME_CODE_LENGTH + 1)> Dim bytCode() As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=SAME_EVENT_LENGTH + 1)> Dim bytEvent() As Byte
		Dim bytFlags As Byte
	End Structure

	''' <summary>
	''' 18 bytes per entry (17-byte tag plus enabled byte), which is the &amp;H12 stride
	''' LoadScannerImage uses to read the list names.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure SCAN_LIST_SETTINGS
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=ALPHA_TAG_LENGTH + 1)> Dim strTag As String
		Dim bytEnabled As Byte
	End Structure

	''' <summary>
	''' Common 26-byte header shared by conventional, talkgroup, search and sweeper objects;
	''' bytScanLists is the 3-byte membership bitmap.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure SCAN_OBJECT_BASE
		Dim bytType As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=SCAN_LIST_BITMAP_SIZE)> Dim bytScanLists() As Byte
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=ALPHA_TAG_LENGTH + 1)> Dim strAlphaTag As String
		Dim bytFlags As Byte
		Dim bytAlertTypes As Byte
		Dim bytDelay As Byte
		Dim intHitCount As Short
	End Structure

	''' <summary>
	''' In-memory record only, never marshalled. GetScanStatus resets and fills it on each poll, and
	''' TrackGRE reads it.
	''' </summary>
	Private Structure SCAN_STATUS
		Dim intScanMode As Integer
		Dim intSignal As Integer
		Dim lngSquelch As Integer
		Dim intSystem As Integer
		Dim intFrequency As UInteger
		Dim intID As UInteger
		Dim intSquelchCode As Integer
		Dim intUID As Integer
		Dim intScanList As Integer
		Dim strInfo As String
		Dim strServiceDesc As String
	End Structure

	''' <summary>
	''' The image supplies the first 47 bytes; intObjectID is assigned after marshalling from the
	''' index of the object's first block.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure SEARCH_OBJECT
		Dim udtBaseInfo As SCAN_OBJECT_BASE
		Dim bytType As Byte 'Always = Search Range (3)
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Dim bytFrequencyLo() As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Dim bytFrequencyHi() As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Dim bytFrequencyLast() As Byte
		Dim bytServiceType As Byte
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Dim bytGroupEnables() As Byte
		Dim bytMode As Byte
		Dim bytLastChan As Byte
		Dim intObjectID As Integer
		Dim intScanList As Integer
	End Structure

	''' <summary>
	''' The 26-byte header, the 2-byte system reference and the 4-byte ID fill exactly one 32-byte
	''' block. intObjectID and intScanList are set after marshalling. intSystem is matched against a
	''' trunk system's object ID, meaning the index of its first block.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure TALKGROUP_OBJECT
		Dim udtBaseInfo As SCAN_OBJECT_BASE
		Dim intSystem As Short 'Array index
		Dim intID As UInteger 'EDACS = 24 bits
		Dim intObjectID As Integer
		Dim intScanList As Integer 'Master scanlist for this object
	End Structure

	''' <summary>
	''' 117 bytes come from the image, so a system object spans four chained blocks. intObjectID is
	''' the first block's index, set after marshalling.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure TRUNK_SYSTEM_OBJECT
		Dim bytType As Byte 'Always = System (2)
		Dim bytFlags2 As Byte
		<MarshalAs(UnmanagedType.ByValTStr, SizeConst:=ALPHA_TAG_LENGTH + 1)> Dim strAlphaTag As String
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_SYSTEM_FREQUENCIES * 3)> Dim bytFrequencies() As Byte
		Dim bytDwell As Byte
		Dim bytFlags As Byte
		Dim intObjectID As Integer
	End Structure

	''' <summary>
	''' The first 32 bytes (header, 3-byte frequency, modes and squelch code) fill one block.
	''' intObjectID, intFrequency and intScanList are computed in LoadScannerImage after
	''' marshalling.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure CONVENTIONAL_OBJECT
		Dim udtBaseInfo As SCAN_OBJECT_BASE
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Dim bytFrequency() As Byte
		Dim bytModes As Byte 'Bit 0-2 = priority mode; bit 6-5 = Unmute mode(only AM/FM); bits 4-6 (MSB) = squelch type - SQUELCH_xxx
		Dim intSquelchCode As Short
		Dim intObjectID As Integer
		Dim intFrequency As UInteger 'Calculated
		Dim intScanList As Integer
	End Structure
	
	''' <summary>
	''' 37 bytes come from the image; intObjectID and intScanList are filled in after marshalling.
	''' </summary>
	<StructLayout(LayoutKind.Sequential, Pack:=1)>
	Private Structure SWEEPER_OBJECT
		Dim udtBaseInfo As SCAN_OBJECT_BASE
		Dim bytType As Byte 'Always = Sweeper (4)
		Dim intSubBandToggles_AB As Short
		Dim bytSubBandToggles_PS As Byte
		Dim bytMode As Byte 'PreScan/ Only Scan
		Dim bytFlags As Byte
		Dim bytLastGroup As Byte 'Last Searched group
		Dim lngLastFrequency As Integer 'Last Searched frequency
		Dim intObjectID As Integer
		Dim intScanList As Integer
	End Structure
	
	''' <summary>
	''' Last indicator state pushed for each of the 20 lists. DisplayScanLists updates an indicator
	''' only when its state differs from this cache, and LoadGRESystems resets every entry to 0.
	''' </summary>
	Public intListStatus(SCAN_LIST_COUNT - 1) As Integer
	''' <summary>
	''' Filled by LoadScannerImage with 16 characters per list from the image. LoadGRESystems trims
	''' each one and labels the indicator "Scan List n" when it is blank.
	''' </summary>
	<VBFixedString(16)> Public strScanLists(SCAN_LIST_COUNT - 1) As String
	
	''' <summary>
	''' Indexed by the squelch code number stored in a conventional object. GREInitialize fills
	''' them; entry 1 of strCTCSS, for instance, is "67.0".
	''' </summary>
	Private strDCS(112) As String 'DCS CTCSS Tables
	Private strCTCSS(50) As String
	
	' ********************************************************************************************************
	' End of Scanner constants
	' ********************************************************************************************************
	
	' Load systems from scanner image file.
	'
	Private Function LoadGRESystems() As Boolean
		
		Dim blnDup As Boolean
		Dim intSys As Integer
		Dim intChanKey As Integer
		Dim intMap As Integer
		Dim lngFreq As UInteger
		Dim intID As UInteger
		Dim intOI As Integer
		Dim intScanList As Integer
		Dim intSQC As Integer
		Dim intCW As Integer
		Dim intMode As Integer
		Dim intWC As Integer
		Dim intIdx As Integer
		Dim intChks As Integer
		Dim intMask As Integer
		Dim intModes As Integer
		Dim astrLines() As String
		Dim strSYSLine As String
		Dim strListLine As String
		Dim strObjLine As String
		Dim strHdg As String
		Dim strWC As String
		Dim strTag As String
		Dim bytSQC As Byte
		Dim intLine As Integer
		Dim intLines As Integer
		Dim intC As Integer
		Dim intA As Integer
		Dim intB As Integer
        Dim intT As Integer
        Dim intCount As Integer

        If blnTraceMode Then frmDebug.TraceMsg("LoadGRESystems")
		
		' The array must start empty because ParseLine fills it below.
		Erase astrLines
		
        On Error GoTo ErrHandler

        DisplayStatus("Loading System Information ...")

        'Clear previously loaded systems 1st
        intSystems = 0 : Erase udtSystems
        ' Image objects are merged only when intRadioMode is nonzero; 19 as the highest key gives
        ' the 20 scan-list keys walked at the end.
        If intRadioMode <> 0 Then
            intMaxSystemKey = 19
            'Add each trunked system object from the scanner image
            For intSys = 0 To intSysObjs - 1
                ReDim Preserve udtSystems(intSystems)
                ClearSystem(udtSystems(intSystems))
                'Copy info to system array
                strWC = NullTrim(udtSysObjs(intSys).strAlphaTag)
                ' Systems are created first in this loop, so intSys and intSystems stay equal here
                ' and udtSystems(intSys) in the Select below addresses the entry being built.
                intB = udtSysObjs(intSys).bytFlags2 And 3 'Confirmed bit mask
                With udtSystems(intSystems)
                    .blnInScanner = True
                    .strSystemName = strWC
                    ' A trunk system's object ID is the index of its first block; talkgroups find
                    ' their system by comparing against this value.
                    .intObjectID = udtSysObjs(intSys).intObjectID
                    'Init channel info
                    For intIdx = 0 To .intChannels - 1
                        .udtChannels(intIdx).intObjectID = ID_NONE
                    Next
                    ' Pairs of image types collapse into one program type: both Motorola types
                    ' become SYS_TYPE2, both P25 types SYS_MP25 and both EDACS types SYS_EDACS.
                    Select Case (udtSysObjs(intSys).bytFlags2 And 7)
                        Case TrunkingSystemType_MOT_800_900
                            udtSystems(intSys).intSystemType = SYS_TYPE2
                        Case TrunkingSystemType_MOT_VHF_UHF
                            udtSystems(intSys).intSystemType = SYS_TYPE2
                        Case TrunkingSystemType_P25_MANUAL
                            udtSystems(intSys).intSystemType = SYS_MP25
                        Case TrunkingSystemType_P25_AUTO
                            udtSystems(intSys).intSystemType = SYS_MP25
                        Case TrunkingSystemType_EDACS_STD
                            udtSystems(intSys).intSystemType = SYS_EDACS
                        Case TrunkingSystemType_EDACS_NARROW
                            udtSystems(intSys).intSystemType = SYS_EDACS
                        Case TrunkingSystemType_LTR
                            udtSystems(intSys).intSystemType = SYS_LTR
                    End Select
                    'Populate default site 
                    .intSites = 1
                    ' Each image system gets exactly one site, named after the system, with no
                    ' quick key.
                    ReDim .udtSites(.intSites - 1)
                    .udtSites(0).strName = .strSystemName
                    .udtSites(0).intQuickKey = ID_NONE
                End With
                intSystems = intSystems + 1
            Next
            'Add each search range object from the scanner image
            For intSys = 0 To intSrchObjs - 1
                ReDim Preserve udtSystems(intSystems)
                ClearSystem(udtSystems(intSystems))
                'Copy info to system array
                With udtSystems(intSystems)
                    'Init channel info
                    For intIdx = 0 To .intChannels - 1
                        .udtChannels(intIdx).intObjectID = ID_NONE
                    Next
                    'Populate channel info
                    .blnInScanner = True
                    .strSystemName = NullTrim(udtSrchObjs(intSys).udtBaseInfo.strAlphaTag)
                    .intObjectID = udtSrchObjs(intSys).intObjectID
                    .intSystemType = SYS_CUSTOM
                End With
                intSystems = intSystems + 1
            Next
            'Add each Sweeper object from the scanner image
            For intSys = 0 To intSwprObjs - 1
                ReDim Preserve udtSystems(intSystems)
                ClearSystem(udtSystems(intSystems))
                'Copy info to system array
                With udtSystems(intSystems)
                    'Init channel info
                    For intIdx = 0 To .intChannels - 1
                        .udtChannels(intIdx).intObjectID = ID_NONE
                    Next
                    'Populate channel info
                    .blnInScanner = True
                    .strSystemName = NullTrim(udtSwprObjs(intSys).udtBaseInfo.strAlphaTag)
                    .intObjectID = udtSwprObjs(intSys).intObjectID
                    .intSystemType = SYS_CUSTOM
                End With
                intSystems = intSystems + 1
            Next
            'Add a special system for each of the weather service system types
            strHdg = "Aircraft,Ham,CB,Marine,F/G/MURS,Limit,Railroad,PubSafty"
            ' The comma list yields eight names, so eight SYS_SERVICE systems are appended after
            ' the sweepers.
            intLines = ParseLine(strHdg, astrLines, ",", False, False)
            For intLine = 0 To intLines - 1
                strHdg = astrLines(intLine)
                ReDim Preserve udtSystems(intSystems)
                ClearSystem(udtSystems(intSystems))
                'Copy info to system array
                With udtSystems(intSystems)
                    'Init channel info
                    For intIdx = 0 To .intChannels - 1
                        .udtChannels(intIdx).intObjectID = ID_NONE
                    Next
                    'Populate channel info
                    .blnInScanner = True
                    .strSystemName = strHdg
                    .intSystemType = SYS_SERVICE
                End With
                intSystems = intSystems + 1
            Next
            'Add the default conventional system for the radio
            ReDim Preserve udtSystems(intSystems)
            ClearSystem(udtSystems(intSystems))
            With udtSystems(intSystems)
                'Init channel info
                For intIdx = 0 To .intChannels - 1
                    .udtChannels(intIdx).intObjectID = ID_NONE
                Next
                'Populate channel info
                .blnInScanner = True
                .strSystemName = msgConventional
                .intSystemType = SYS_CONV
            End With
            intSystems = intSystems + 1

            'Load systems and associated category, list and channel files
            If intSystems > 0 Then
                LoadGRESystems = True
                'Load each system
                For intSys = 0 To intSystems - 1
                    ' Saved files are loaded before the image channels are merged, so image
                    ' objects are deduplicated against, and attached to, channels already on disk.
                    LoadSystemFile(intSys, udtSystems(intSys))
                Next
            End If

            'Add each conventional channel from the scanner image
            For intIdx = 0 To intConvObjs - 1
                intSys = 0
                'Add the channel to the default conventional system
                intSys = SysToIndex(msgConventional)
                If intSys >= 0 Then
                    'Init variables
                    blnDup = False : intCW = -1 : intSQC = 0
                    With udtConvObjs(intIdx)
                        lngFreq = .intFrequency : intOI = .intObjectID : intScanList = .intScanList
                        If .intSquelchCode > 0 Then
                            strWC = ""
                            ' Example: bytModes &H25 gives (&H25 And &H70) \ &H10 = 2, which is
                            ' SQUELCH_DCS, so the DCS table is used. A CTCSS code of 1 gives
                            ' "67.0", which SquelchToCode converts to the program's code.
                            intMode = (.bytModes And &H70) \ &H10
                            Select Case intMode
                                Case SQUELCH_CTCSS
                                    strWC = strCTCSS(.intSquelchCode)
                                Case SQUELCH_DCS
                                    strWC = strDCS(.intSquelchCode)
                                Case SQUELCH_P25
                                    ' A P25 NAC is passed as "N" followed by the code in hex, for
                                    ' SquelchToCode to parse.
                                    strWC = "N" & Hex(.intSquelchCode)
                            End Select
                            If Not Len(strWC) = 0 Then
                                intSQC = SquelchToCode(strWC)
                            End If
                        End If
                        'Next, check if the channel is already in the system.
                        With udtSystems(intSys)
                            ' A channel is the same only when both frequency and squelch code
                            ' match. A match keeps its existing description, takes the image's
                            ' object ID and scan list, and ends the search.
                            For intC = 0 To .intChannels - 1
                                If .udtChannels(intC).intID = udtConvObjs(intIdx).intFrequency And _
                                    .udtChannels(intC).intSquelchCode = intSQC Then
                                    blnDup = True : intCW = intC
                                    .udtChannels(intC).intObjectID = intOI
                                    .udtChannels(intC).intScanList = intScanList
                                    Exit For
                                End If
                            Next
                            'If it is not already there - add it
                            If intCW < 0 Then
                                .blnModified = True
                                ReDim Preserve .udtChannels(.intChannels)
                                ClearChannel(.udtChannels(.intChannels))
                                With .udtChannels(.intChannels)
                                    .intID = udtConvObjs(intIdx).intFrequency
                                    .intSquelchCode = intSQC
                                    .strDescription = NullTrim(udtConvObjs(intIdx).udtBaseInfo.strAlphaTag)
                                    .intFlags = FLAG_IDENTIFIED
                                    .intObjectID = intOI
                                End With
                                .intChannels = .intChannels + 1
                            End If
                            'Sort list for TunetoID - Don't add to GUI yet
                            If Not blnDup Then SortChannels(.intChannels, .udtChannels)
                            ' The system's scan list becomes the union of its channels' lists,
                            ' which the key map below tests bit by bit.
                            .intScanList = .intScanList Or intScanList
                        End With
                    End With
                End If
            Next
            'Add each TalkGroup from the scanner image
            For intIdx = 0 To intTalkObjs - 1
                intSys = 0
                With udtTalkObjs(intIdx)
                    lngFreq = .intID
                    intOI = .intObjectID : intScanList = .intScanList
                    strTag = NullTrim(.udtBaseInfo.strAlphaTag)
                    ' The talkgroup's intSystem is compared with each system's object ID, the
                    ' first-block index set for trunk systems above.
                    For intC = 0 To intSystems - 1
                        If udtSystems(intC).intObjectID = udtTalkObjs(intIdx).intSystem Then
                            intSys = intC : Exit For
                        End If
                    Next
                    If intSys >= 0 Then
                        blnDup = False
                        'Next, check if the channel is already in the system.
                        With udtSystems(intSys)
                            ' An ID of WILDCARD_ID creates a wildcard entry holding the object ID
                            ' and scan list instead of a channel.
                            If lngFreq = WILDCARD_ID Then
                                ReDim Preserve .udtWildcards(.intWildcards)
                                .udtWildcards(.intWildcards).intObjectID = intOI
                                .udtWildcards(.intWildcards).intScanList = intScanList
                                .intWildcards = .intWildcards + 1
                            Else
                                Select Case .intSystemType
                                    Case SYS_TYPE1
                                    Case SYS_TYPE2, SYS_MP25
                                    Case SYS_EDACS
                                End Select
                                ' Talkgroups are matched by ID alone. A match takes the object ID
                                ' and scan list; an unmatched talkgroup is appended with its tag
                                ' and the list is re-sorted.
                                For intC = 0 To .intChannels - 1
                                    If .udtChannels(intC).intID = lngFreq Then
                                        blnDup = True
                                        .udtChannels(intC).intObjectID = intOI
                                        .udtChannels(intC).intScanList = intScanList
                                        Exit For
                                    End If
                                Next
                                If Not blnDup Then
                                    ReDim Preserve .udtChannels(.intChannels)
                                    ClearChannel(.udtChannels(.intChannels))
                                    With .udtChannels(.intChannels)
                                        .intID = lngFreq
                                        .strDescription = strTag
                                        .intFlags = FLAG_IDENTIFIED
                                        .intObjectID = intOI
                                        .intScanList = intScanList
                                    End With
                                    .intChannels = .intChannels + 1
                                    SortChannels(.intChannels, .udtChannels)
                                End If
                            End If
                            .intScanList = .intScanList Or intScanList
                        End With
                    End If
                End With
            Next

            'Add the scanlists to the wildcards and channels
            For intIdx = 0 To intSystems - 1
                intScanList = 0
                With udtSystems(intIdx)
                    'Get the scanlists in use for the wildcards
                    For intC = 0 To .intWildcards - 1
                        intScanList = intScanList + .udtWildcards(intC).intScanList
                    Next
                    'Apply the scanlists to the talkgroups
                    For intC = 0 To .intChannels - 1
                        If .udtChannels(intC).intScanList = 0 Then .udtChannels(intC).intScanList = intScanList
                    Next
                    'Add scanlists to the system
                    .intScanList = .intScanList Or intScanList
                End With
            Next
        End If

        LoadSystems()

        'Add the system to the appropriate key
        For intC = 0 To intMaxSystemKey
            intChanKey = intC + 1 : If intChanKey = 10 Then intChanKey = 0
            If intChanKey = 20 Then intChanKey = 10
            intMap = intC + 1 : intListStatus(intC) = 0
            With udtKeyMap(intChanKey) : .intSystems = 0
                If .blnUserDefined Then
                    ' A user-defined key keeps its own title rather than the name read from the
                    ' image.
                    SetIndicatorTextDirect(intC, intMap.ToString & " - " & .strTitle)
                Else
                    strHdg = Trim(strScanLists(intC))
                    If Len(strHdg) = 0 Then
                        strHdg = "Scan List " & intMap
                    Else
                        strHdg = intMap.ToString & " - " & strHdg
                    End If
                    SetIndicatorTextDirect(intC, strHdg)
                End If
                ' Example: intC = 3 gives mask 8, so every system whose scan list includes bit 3
                ' (list 4) is attached to that key.
                intMask = (2 ^ intC)
                udtKeyMap(intChanKey).intSystems = 0
                For intA = 0 To intSystems - 1
                    If intMask And udtSystems(intA).intScanList Then
                        ReDim Preserve .udtSystems(.intSystems)
                        .udtSystems(.intSystems).intSystem = intA
                        .intSystems = .intSystems + 1
                    End If
                Next
            End With
        Next

TheExit:
        Exit Function

' The error is reported and the function returns whatever value it held, False unless it had
' already been set True.
ErrHandler:
        frmError.Display(strAppTitle, "Application Error!", Err, strModule, "LoadGRESystems", Nothing)
        Resume TheExit

	End Function
	
	''' <summary>
	''' Downloads the image and writes it to strImageFile. Returns -1 when the port write, read or
	''' reply fails, 0 once at least one record was written, or the error number if an exception
	''' occurs.
	''' </summary>
	Public Function TransferScannerImage() As Integer
		
        Dim lngHandle As Integer
        Dim intIdx As Integer
        Dim intChars As Integer
        Dim strBuffer As String
        Dim intB As Integer
        Dim intC As Integer
        Dim intLen As Integer
        Dim strErrBuf As String
        Dim intByteIdx As Integer
        Dim Scanbytes() As Byte
        Dim ImageBuf() As Byte
        Dim intDest As Integer
        Dim intSource As Integer
        Dim intDLIdx As Integer
        Dim intMaxBuf As Integer
        Dim bytErr As Byte
        Dim strTemp As String
        Dim blnWildCard As Boolean

        If blnTraceMode Then frmDebug.TraceMsg("TransferScannerImage")

        intSource = 0 : intDLIdx = 0 : intDest = 0 : strTemp = "" : ImageBuf = Nothing

        ' Receive buffer of &H20000 bytes; the read below may fill up to &H1FFFF of it.
        ReDim Scanbytes(&H1FFFF)

        'Initialize variables
        TransferScannerImage = -1 : intLoadedScanLists = 0 : intEnabledScanLists = 0

        On Error GoTo ErrHandler

        'Get buffer from the scanner
        DoEvents()
        ' Builds the 5-byte frame 2, &H50, 1, 3, &H54. The last byte follows the GRESendCommand
        ' checksum rule: 3 + &H50 + 1 = &H54.
        strBuffer = ""
        For intIdx = 1 To 5
            strBuffer = strBuffer & Chr(Choose(intIdx, &H2S, &H50S, &H1S, &H3S, &H54S))
        Next
        intB = CommWrite(intPortID, strBuffer)
        ' A short write means the request never fully left, so the error text is logged and -1 is
        ' returned.
        If Not intB = 5 Then
            intB = CommGetError(strTemp)
            frmDebug.MsgWrite(strTemp, "TransferScannerImage")
            Exit Function
        End If

        'Delay making sure bytes are dumped
        Sleep(1000) 'PL
        ' The pause lets any reply to the first frame arrive, and the flush discards it so it
        ' cannot mix with the image data.
        CommFlush(intPortID)

        strBuffer = "E"
        intB = CommWrite(intPortID, strBuffer)
        If Not intB = 1 Then
            intB = CommGetError(strTemp)
            frmDebug.MsgWrite(strTemp, "TransferScannerImage")
            Exit Function
        End If

        ' Reads up to &H1FFFF bytes, with 2000 as the timeout. A negative result is a port error;
        ' 0 means the scanner sent nothing.
        intB = CommReadHSB(intPortID, Scanbytes, &H1FFFF, 2000)

        If intB < 0 Then 'Returns -1 on error
            intB = CommGetError(strTemp)
            frmDebug.MsgWrite(strTemp, "TransferScannerImage")
            frmDebug.Display()
            Exit Function
        ElseIf intB = 0 Then 'If no response
            Exit Function
        End If
        ' The data arrives as records: two &H55 bytes, 128 data bytes, then 2 more bytes that are
        ' skipped, a stride of 132. Each record adds 128 bytes to ImageBuf, and the first record
        ' that does not start with &H55 &H55 ends the loop.
        Do
            If Scanbytes(intSource) = &H55S And Scanbytes(intSource + 1) = &H55S Then
                intSource = intSource + 2
                intDest = intDest + 128
                ReDim Preserve ImageBuf(intDest - 1)
                Buffer.BlockCopy(Scanbytes, intSource, ImageBuf, intDLIdx, 128)
                intSource = intSource + 130
                intDLIdx = intDLIdx + 128
            Else
                Exit Do
            End If
        Loop
        ' The file is written only when at least one record was found, and only then is 0
        ' returned.
        If intSource > 0 Then
            intC = FreeFile()
            FileOpen(intC, strImageFile, OpenMode.Binary)
            FilePut(intC, ImageBuf)
            FileClose(intC)
            TransferScannerImage = 0
        End If

TheExit:
        Exit Function

ErrHandler:
		
        ' Returning the error number keeps TrackGRE from going on to LoadScannerImage.
        TransferScannerImage = Err.Number
        frmError.Display(strAppTitle, "Application Error!", Err, strModule, "TransferScannerImage", Nothing)
        Resume TheExit

    End Function
	
    ''' <summary>
    ''' Pins the byte array so its address stays fixed while Marshal.PtrToStructure reads a packed
    ''' RADIO_WIDE_SETTINGS from it, then frees the handle. The array must hold at least
    ''' Marshal.SizeOf of the structure.
    ''' </summary>
    Private Function CopyRadioSettings(ByVal bytSettings() As Byte, ByVal objType As Type) As RADIO_WIDE_SETTINGS
        Dim hSettings As GCHandle
        Dim udtInfo As RADIO_WIDE_SETTINGS

        udtInfo = Nothing
        hSettings = GCHandle.Alloc(bytSettings, GCHandleType.Pinned)
        udtInfo = CType(Marshal.PtrToStructure(hSettings.AddrOfPinnedObject(), objType), RADIO_WIDE_SETTINGS)
        hSettings.Free()

        CopyRadioSettings = udtInfo

    End Function
	
    ''' <summary>
    ''' Same pin-and-marshal pattern for one conventional object; the caller passes a buffer exactly
    ''' Marshal.SizeOf(CONVENTIONAL_OBJECT) bytes long.
    ''' </summary>
    Private Function CopyConvObj(ByVal bytScanObj() As Byte, ByVal objType As Type) As CONVENTIONAL_OBJECT
        Dim hScanObj As GCHandle
        Dim udtInfo As CONVENTIONAL_OBJECT

        udtInfo = Nothing
        hScanObj = GCHandle.Alloc(bytScanObj, GCHandleType.Pinned)
        udtInfo = CType(Marshal.PtrToStructure(hScanObj.AddrOfPinnedObject(), objType), CONVENTIONAL_OBJECT)
        hScanObj.Free()

        CopyConvObj = udtInfo

    End Function

    ''' <summary>
    ''' Pin-and-marshal for a search range object, given a buffer sized to SEARCH_OBJECT.
    ''' </summary>
    Private Function CopySrchObj(ByVal bytScanObj() As Byte, ByVal objType As Type) As SEARCH_OBJECT
        Dim hScanObj As GCHandle
        Dim udtInfo As SEARCH_OBJECT

        udtInfo = Nothing
        hScanObj = GCHandle.Alloc(bytScanObj, GCHandleType.Pinned)
        udtInfo = CType(Marshal.PtrToStructure(hScanObj.AddrOfPinnedObject(), objType), SEARCH_OBJECT)
        hScanObj.Free()

        CopySrchObj = udtInfo

    End Function
	
    ''' <summary>
    ''' Pin-and-marshal for a sweeper object, given a buffer sized to SWEEPER_OBJECT.
    ''' </summary>
    Private Function CopySwprObj(ByVal bytScanObj() As Byte, ByVal objType As Type) As SWEEPER_OBJECT
        Dim hScanObj As GCHandle
        Dim udtInfo As SWEEPER_OBJECT

        udtInfo = Nothing
        hScanObj = GCHandle.Alloc(bytScanObj, GCHandleType.Pinned)
        udtInfo = CType(Marshal.PtrToStructure(hScanObj.AddrOfPinnedObject(), objType), SWEEPER_OBJECT)
        hScanObj.Free()

        CopySwprObj = udtInfo

    End Function
	
    ''' <summary>
    ''' Pin-and-marshal for a trunked system object, whose 121-byte buffer spans the data of four
    ''' chained blocks.
    ''' </summary>
    Private Function CopySysObj(ByVal bytScanObj() As Byte, ByVal objType As Type) As TRUNK_SYSTEM_OBJECT
        Dim hScanObj As GCHandle
        Dim udtInfo As TRUNK_SYSTEM_OBJECT

        udtInfo = Nothing
        hScanObj = GCHandle.Alloc(bytScanObj, GCHandleType.Pinned)
        udtInfo = CType(Marshal.PtrToStructure(hScanObj.AddrOfPinnedObject(), objType), TRUNK_SYSTEM_OBJECT)
        hScanObj.Free()

        CopySysObj = udtInfo

    End Function
	
    ''' <summary>
    ''' Pin-and-marshal for a talkgroup object, given a buffer sized to TALKGROUP_OBJECT.
    ''' </summary>
    Private Function CopyTalkObj(ByVal bytScanObj() As Byte, ByVal objType As Type) As TALKGROUP_OBJECT
        Dim hScanObj As GCHandle
        Dim udtInfo As TALKGROUP_OBJECT

        udtInfo = Nothing
        hScanObj = GCHandle.Alloc(bytScanObj, GCHandleType.Pinned)
        udtInfo = CType(Marshal.PtrToStructure(hScanObj.AddrOfPinnedObject(), objType), TALKGROUP_OBJECT)
        hScanObj.Free()

        CopyTalkObj = udtInfo

    End Function

    ''' <summary>
    ''' Reads the image file and rebuilds the decoded object arrays and the global settings. Returns
    ''' -1 on a short file or a size mismatch, 0 on success, or the error number, with strErrStep
    ''' naming the step that failed.
    ''' </summary>
    Private Function LoadScannerImage() As Integer

        Dim scanbytes() As Byte
        Dim bytData As Byte()
        Dim bytBuf As Byte()
        Dim shtPtrWord As Int16
        Dim lngHandle As Short
        Dim intIdx As Integer
        Dim intBlock As Integer
        Dim bytEEPROM As Byte()
        Dim astrLines() As String
        Dim objEncoding As Encoding
        Dim shtPtr() As Short
        Dim intOI As Integer
        Dim intA As Integer
        Dim blnOpen As Boolean
        Dim intD As Integer
        Dim strHdg As String
        Dim intMode As Integer
        Dim intP As Integer
        Dim intB As Integer
        Dim strErrStep As String
        Dim lngFilelen As Integer
        Dim intNext As Integer
        Dim intO As Integer
        Dim intObjLen As Integer
        Dim intSettingsLen As Integer

        If blnTraceMode Then frmDebug.TraceMsg("LoadScannerImage")

        ' bytData holds 321 bytes, room for ten chained 32-byte blocks; bytBuf holds the whole
        ' block data area; shtPtr holds one pointer word per block.
        bytData = New Byte(320) {} : bytBuf = New Byte(EEPROM_FS_DataSize - 1) {} : ReDim shtPtr(EEPROM_FS_BlockCount - 1)

        objEncoding = Encoding.ASCII

        ' Stays -1 unless every step below completes.
        LoadScannerImage = -1

        DisplayStatus("Processing Scanner Image ...")

        intSysObjs = 0 : Erase udtSysObjs
        intTalkObjs = 0 : Erase udtTalkObjs
        intConvObjs = 0 : Erase udtConvObjs
        intSrchObjs = 0 : Erase udtSrchObjs

        On Error GoTo ErrHandler

        'Read the file containing the first part of GRE500 EEPROM image
        strErrStep = "Get File Size"
        lngFilelen = FileLen(strImageFile)
        ' The size is checked before any reading, so a short or truncated download gets a message
        ' instead of an error partway through: the block area ends at &H1800 + &HE780.
        If lngFilelen < EEPROM_FS_DataOffset + EEPROM_FS_DataSize Then
            MsgBox("Invalid image size.  Expected: " & EEPROM_FS_DataOffset + EEPROM_FS_DataSize & "  Actual: " & lngFilelen, MsgBoxStyle.OkOnly, strAppTitle)
            Exit Function
        End If
        ReDim scanbytes(lngFilelen - 1)
        strErrStep = "Open File"
        lngHandle = FreeFile()
        FileOpen(lngHandle, strImageFile, OpenMode.Binary)
        strErrStep = "Read File"
        FileGet(lngHandle, scanbytes)
        strErrStep = "Close File"
        FileClose(lngHandle)

        'And pluck the EEPROM from the image
        strErrStep = "Load File System"
        ' Block n's data starts at offset n * 32 of bytBuf.
        Buffer.BlockCopy(scanbytes, EEPROM_FS_DataOffset, bytBuf, 0, EEPROM_FS_DataSize)
        strErrStep = "Load Pointers"
        ' BlockCopy counts bytes, so 3704 bytes fill the 1852 Short entries, each taking two image
        ' bytes in little-endian order.
        Buffer.BlockCopy(scanbytes, EEPROM_FS_PtrOffset, shtPtr, 0, EEPROM_FS_PtrSize)

        strErrStep = "Load List Names"
        ' Reads the first 16 characters of each SCAN_LIST_SETTINGS tag straight from the raw
        ' image: offset &H132 plus 18 per list.
        For intIdx = 0 To 19
            strScanLists(intIdx) = New String(objEncoding.GetChars(scanbytes, &H132 + (intIdx * &H12), &H10))
        Next

        strErrStep = "Process System"
        ' Only blocks whose pointer word has the first-block bit start an object. That object's
        ' chain is then followed through the next-block fields, and each 32-byte block is copied
        ' in order into bytData. Continuation blocks fail the bit test on their own turn, so each
        ' object is decoded once.
        For intIdx = 0 To EEPROM_FS_BlockCount - 1
            intP = 0 : intBlock = intIdx : shtPtrWord = shtPtr(intIdx) : blnOpen = False
            ' A pointer word of -1 marks a free block.
            If Not shtPtrWord = ID_NONE Then
                intMode = (shtPtrWord And PTR_MASK_TYPE) \ &H1000
                intD = shtPtrWord And PTR_MASK_1ST : intNext = shtPtrWord And PTR_MASK_NEXT
                If intD Then
                    ' The object's ID is the index of its first block; LoadGRESystems and
                    ' ObjectToTrackID use it to match the scanner's reports.
                    intOI = intBlock
                    Do
                        Buffer.BlockCopy(bytBuf, intBlock * EEPROM_FS_BlockSize, bytData, intP * EEPROM_FS_BlockSize, EEPROM_FS_BlockSize)
                        ' Only a chain that reaches the &H7FF end marker is decoded; blnOpen
                        ' records that.
                        If intNext = PTR_MASK_NEXT Then
                            blnOpen = True : Exit Do
                        End If
                        intP = intP + 1
                        shtPtrWord = shtPtr(intNext) : intBlock = intNext
                        intMode = (shtPtrWord And PTR_MASK_TYPE) \ &H1000
                        intD = shtPtrWord And PTR_MASK_1ST : intNext = shtPtrWord And PTR_MASK_NEXT
                    Loop
                End If
            End If
            ' The type used is the one read from the pointer word of the last block visited in the
            ' chain.
            If blnOpen Then
                Select Case intMode
                    Case OBJECT_CONVENTIONAL
                        ReDim Preserve udtConvObjs(intConvObjs)
                        ' Marshal.SizeOf gives the packed size; 44 bytes for a conventional
                        ' object, for instance. The fields after the image part are overwritten
                        ' below.
                        intObjLen = Marshal.SizeOf(udtConvObjs(intConvObjs))
                        Dim bytTemp(intObjLen - 1) As Byte
                        Buffer.BlockCopy(bytData, 0, bytTemp, 0, intObjLen)
                        udtConvObjs(intConvObjs) = CopyConvObj(bytTemp, udtConvObjs(intConvObjs).GetType)
                        With udtConvObjs(intConvObjs)
                            .intObjectID = intOI
                            .intScanList = ByteToScanList(.udtBaseInfo.bytScanLists)
                            intLoadedScanLists = intLoadedScanLists Or .intScanList
                            ' A third byte of &HFF selects the 16-bit form: 108,000,000 plus value
                            ' * 25000 / 3, so a value of 3 gives 108,025,000. Otherwise the 24-bit
                            ' value is in 625 Hz steps: bytes &HC0, &HC8, &H03 give 248000 * 625 =
                            ' 155,000,000.
                            If .bytFrequency(2) = &HFFS Then
                                .intFrequency = CUInt(.bytFrequency(0) + .bytFrequency(1) * 256)
                                .intFrequency = 108000000 + (.intFrequency And &HFFFF) * 25000 / 3
                            Else
                                .intFrequency = CUInt(.bytFrequency(0) + .bytFrequency(1) * 256 + .bytFrequency(2) * 65536)
                                .intFrequency = .intFrequency * 625
                            End If
                        End With
                        intConvObjs = intConvObjs + 1
                    Case OBJECT_SEARCH_RANGE 'Scan range 003
                        ReDim Preserve udtSrchObjs(intSrchObjs)
                        intObjLen = Marshal.SizeOf(udtSrchObjs(intSrchObjs))
                        Dim bytTemp(intObjLen - 1) As Byte
                        Buffer.BlockCopy(bytData, 0, bytTemp, 0, intObjLen)
                        udtSrchObjs(intSrchObjs) = CopySrchObj(bytTemp, udtSrchObjs(intSrchObjs).GetType)
                        udtSrchObjs(intSrchObjs).intObjectID = intOI
                        intSrchObjs = intSrchObjs + 1
                    Case OBJECT_SWEEPER 'Scan Range 004
                        ReDim Preserve udtSwprObjs(intSwprObjs)
                        intObjLen = Marshal.SizeOf(udtSwprObjs(intSwprObjs))
                        Dim bytTemp(intObjLen - 1) As Byte
                        Buffer.BlockCopy(bytData, 0, bytTemp, 0, intObjLen)
                        udtSwprObjs(intSwprObjs) = CopySwprObj(bytTemp, udtSwprObjs(intSwprObjs).GetType)
                        With udtSwprObjs(intSwprObjs)
                            .intObjectID = intOI
                            .intScanList = ByteToScanList(.udtBaseInfo.bytScanLists)
                            intLoadedScanLists = intLoadedScanLists Or .intScanList
                        End With
                        intSwprObjs = intSwprObjs + 1
                    Case OBJECT_TRUNK_SYSTEM
                        ReDim Preserve udtSysObjs(intSysObjs)
                        intObjLen = Marshal.SizeOf(udtSysObjs(intSysObjs))
                        Dim bytTemp(intObjLen - 1) As Byte
                        Buffer.BlockCopy(bytData, 0, bytTemp, 0, intObjLen)
                        udtSysObjs(intSysObjs) = CopySysObj(bytTemp, udtSysObjs(intSysObjs).GetType)
                        udtSysObjs(intSysObjs).intObjectID = intOI
                        intSysObjs = intSysObjs + 1
                    Case OBJECT_TALKGROUP
                        ReDim Preserve udtTalkObjs(intTalkObjs)
                        intObjLen = Marshal.SizeOf(udtTalkObjs(intTalkObjs))
                        Dim bytTemp(intObjLen - 1) As Byte
                        Buffer.BlockCopy(bytData, 0, bytTemp, 0, intObjLen)
                        udtTalkObjs(intTalkObjs) = CopyTalkObj(bytTemp, udtTalkObjs(intTalkObjs).GetType)
                        With udtTalkObjs(intTalkObjs)
                            .intObjectID = intOI
                            .intScanList = ByteToScanList(.udtBaseInfo.bytScanLists)
                            intLoadedScanLists = intLoadedScanLists Or .intScanList
                        End With
                        intTalkObjs = intTalkObjs + 1
                End Select
            End If
        Next

        'Get the settings
        intB = BitConverter.ToInt16(scanbytes, 0)
        intSettingsLen = Marshal.SizeOf(udtRadioSettings)
        ' The settings structure must match the image exactly; a mismatch would shift every field
        ' after the first difference.
        If Not intSettingsLen = EEPROM_GlobalsSize Then
            MsgBox("Invalid Global Settings Size!" & vbCrLf & vbCrLf & "Settings Size = " & intSettingsLen & "   Expected = " & EEPROM_GlobalsSize, MsgBoxStyle.OkOnly, strAppTitle)
            Exit Function
        End If
        ReDim bytData(intSettingsLen - 1)
        Buffer.BlockCopy(scanbytes, EEPROM_GlobalsOffset, bytData, 0, intSettingsLen)
        ' The settings are copied only after every object was decoded, so a size error still
        ' leaves the object arrays filled while returning -1.
        udtRadioSettings = CopyRadioSettings(bytData, udtRadioSettings.GetType)

        LoadScannerImage = 0

TheExit:
        Exit Function

ErrHandler:

        LoadScannerImage = Err.Number
        frmError.Display(strAppTitle, "Application Error!" & vbCrLf & "Step: " & strErrStep, Err, strModule, "LoadScannerImage", Nothing)
        Resume TheExit

    End Function

    ''' <summary>
    ''' Loads or downloads the image, builds the systems, then polls the scanner until blnTrackStop
    ''' is set, turning each status into a system, ID or reset for the tracker display.
    ''' </summary>
    Public Sub TrackGRE()

        Dim blnLoadImage As Boolean
        Dim lngSize As Integer
        Dim intRC As Integer
        Dim strCmd As String
        Dim udtStatus As SCAN_STATUS
        Dim strErr As String
        Dim intI As Integer

        If blnTraceMode Then frmDebug.TraceMsg("TrackGRE")

        On Error GoTo ErrHandler

        ' Tracking starts with no system known, so the first valid status is treated as a change.
        blnLoadImage = False : blnImageLoaded = False
        intLastSystem = ID_NONE : intScannerSystem = ID_NONE
        ' Must come first: it allocates the pause timer and fills the tone tables that
        ' GetScanStatus and LoadGRESystems use.
        GREInitialize()

        'Check if image file exists and if not, download scanner image
        DisplayStatus("Checking Scanner Image ...")
        If FileExists(strImageFile) Then
            lngSize = FileLen(strImageFile)
            ' A file that ends before the block area does is treated like a missing one and
            ' downloaded again.
            If lngSize < EEPROM_FS_DataOffset + EEPROM_FS_DataSize Then
                blnLoadImage = True
                frmDebug.MsgWrite("Invalid image size.  Expected: " &
                    EEPROM_FS_DataOffset + EEPROM_FS_DataSize & "  Actual: " & lngSize, "")
            End If
        Else
            blnLoadImage = True
            frmDebug.MsgWrite("Scanner image file not found: " & strImageFile, "")
        End If

        'Download a new image from scanner
        If blnLoadImage Then
            DisplayStatus("Transfering Scanner Image ...")
            intRC = TransferScannerImage()
            'Load data from the downloaded image
            If intRC = 0 Then intRC = LoadScannerImage()
            If intRC = 0 Then
                blnImageLoaded = True
                intSystems = 0 : Erase udtSystems : blnSystemsLoaded = False
            End If
        Else
            'Load image if the file exists
            intRC = LoadScannerImage()
            If intRC = 0 Then blnImageLoaded = True
        End If

        'Display warning message if no image
        If Not blnImageLoaded Then
            MsgBox("Scanner image file not loaded." & ControlChars.CrLf & ControlChars.CrLf & "Please make sure that scanner is connected and that" & ControlChars.CrLf & "CCDump or DSP Comms are not enabled on the scanner.", MsgBoxStyle.OkOnly, strAppTitle)
            DisplayStatus("Scanning Aborted!")
            Exit Sub
        End If

        'Load all of the user defined categories, systems & channels
        'if they have not already been loaded.
        If Not blnSystemsLoaded Then
            ' blnSystemsLoaded is shared, so systems are built once and reused on later calls
            ' unless a new download cleared them.
            blnSystemsLoaded = LoadGRESystems()
        End If

        ' Synchronize internal ID list to system list
        SyncIDList()

        'Load the file list
        If frmPlayer.Visible Then
            DisplayStatus("Loading Audio File List ...")
            frmPlayer.LoadFileList()
        End If

        'Set controls based on default parameters
        ClearIndicators() : SetIndicators() : SetSignalCol(True)

        DisplayStatus("Tracking ...")

        'Main tracking loop
        Do
            GetScanStatus(udtStatus)
            frmIDTracker.SetSignal(udtStatus.intSignal)

            'Get the scanner frequency in decimal MHz and display it
            If udtStatus.intFrequency > 0 Then
                ' The label is rewritten only when the frequency changes, and a zero frequency
                ' leaves the previous value showing.
                If Not udtStatus.intFrequency = intActiveFrequency Then
                    intActiveFrequency = CInt(udtStatus.intFrequency)
                    frmIDTracker.lblFrequency.Text = CStr(IIf(intActiveFrequency = 0, "", Format(intActiveFrequency / MHZ, FREQ)))
                End If
            End If

            'If there is no valid system then
            'reset the ID and scanner mode
            If udtStatus.intSystem >= 0 Then
                intScannerSystem = udtStatus.intSystem
                If Not intScannerSystem = intLastSystem Then intLastSystem = intScannerSystem
                ' The status text is left alone while it shows the system-edit waiting message.
                If (frmIDTracker.mnuSystem.Text <> udtSystems(intScannerSystem).strSystemName) And frmIDTracker.mnuSystem.Text <> "System Edit - Waiting ..." Then
                    DisplayStatus(udtSystems(intScannerSystem).strSystemName)
                End If
                'Conventional?
                If udtSystems(intScannerSystem).intSystemType <= SYS_CUSTOM Then udtStatus.intID = udtStatus.intFrequency
                'Full reset?
                If udtStatus.intID = 0 Then
                    strCmd = "Reset ID"
                    ResetID(udtStatus.intFrequency)
                    'In System Edit mode - turn off TrunkTrack
                    If intSysEditIndex >= 0 Then TrackSystemEdit()
                Else
                    strCmd = "Set ID"
                    SetID(udtStatus.intSystem, 0, udtStatus.intID, _
                    udtStatus.intFrequency, udtStatus.intSquelchCode, _
                    udtStatus.intUID, udtStatus.intSignal, "", _
                    udtStatus.strServiceDesc, _
                    udtStatus.strInfo)
                End If
            Else
                strCmd = "Reset ID"
                ResetID(udtStatus.intFrequency)
                ' Passing 0 clears every active indicator, leaving only the enabled ones lit.
                intI = 0 : DisplayScanLists(intI) 'Clear GUI scanlists
                'In System Edit mode - turn off TrunkTrack
                If intSysEditIndex >= 0 Then TrackSystemEdit()
            End If

            'Update the info on the IDTracker form.
            frmIDTracker.SetTitleBar()

            DoEvents()

            'Loop until user clicks on the same nomenclatured button as was used to start loop.
        Loop Until blnTrackStop

TheExit:
        Exit Sub

ErrHandler:

        frmError.Display(strAppTitle, "Application Error!", Err, strModule, "TrackGRE", Nothing)
        Resume TheExit

    End Sub
	
	''' <summary>
	''' Sends a prebuilt frame and waits for a reply framed by a leading &amp;H02 and &amp;H03 as
	''' its next-to-last byte. It makes two attempts, and on success returns the reply bytes and
	''' their count. A failure leaves bytData unchanged and calls ScanReset.
	''' </summary>
	Public Function GRESendRequest(ByRef bytCmd() As Byte, ByRef bytData() As Byte, ByRef lngReturnLen As Integer) As Boolean
		
        Dim i As Integer
        Dim lngMask As Integer
        Dim intIdx As Integer
		Dim intPC As Integer 'Character count returned
		Dim intRC As Integer 'Comm return code
		Dim strChar As String
		Dim strErrBuf As String
		Dim strNmcBuf As String
		Dim intB As Integer
		Dim intC As Integer
		Dim blnAck As Boolean
        Dim s As String
		Dim intTemp As Integer
		Dim astrSF() As String
		Dim lngC As Integer
		Dim intSFC As Integer
		Dim lngCmdLen As Integer
		Dim intTimer As Integer
		Dim strTemp As String
		
        If blnTraceMode Then frmDebug.TraceMsg("GRESendRequest")

        strErrBuf = ""
        strNmcBuf = ""
        blnAck = False
		GRESendRequest = False
		
		On Error GoTo ErrHandler

        'Flush the input buffer and wait for response
        intIdx = TimerCheckEx(intCmdTimer)
        If Not intIdx = 0 Then Sleep((intIdx))
        ' Queued user command codes are sent before this request.
        If Not strCmdCodes.Length = 0 Then ExecuteUserCmds()

        lngCmdLen = bytCmd.Length
        'Create the command buffer
        s = New String(Chr(0), lngCmdLen)
        s = ByteArrayToString(bytCmd)
        ' The second pass runs only when the first got no valid reply, and only the second pass
        ' logs a timeout.
        For intSFC = 1 To 2
            strChar = ""
            intIdleCount1 = 0 : strNmcBuf = ""
            ' Flushing first makes stale bytes from an earlier reply unable to satisfy the frame
            ' test below.
            CommFlush(intPortID)

            If blnComDebug Then frmDebug.CommHexBytes(True, s)
            If blnDebug Then frmDebug.ToggleTX()
            intRC = CommWrite(intPortID, s)

            ' A short write skips the read entirely, and the retry pause below follows.
            If Not intRC = lngCmdLen Then
                If blnDebug Then frmDebug.SetTXOff()
                intRC = CommGetError(strErrBuf)
                frmDebug.MsgWrite(strErrBuf, "GRESendRequest")
            Else
                'Get the response
                MSTimerStart(intRespTimer, intCommTimeout)
                Do
                    intRC = CommRead(intPortID, strChar, 128)
                    If intRC < 0 Then
                        If blnDebug Then frmDebug.SetRXOff()
                        intRC = CommGetError(strErrBuf)
                        frmDebug.MsgWrite(strErrBuf, "GRESendRequest")
                        Exit Do
                    ElseIf intRC > 0 Then
                        If blnDebug Then frmDebug.ToggleRX()
                        strNmcBuf = strNmcBuf + strChar
                        intTemp = Len(strNmcBuf) 'Valid response
                        ' More than three characters, a leading &H02 and &H03 in the next-to-last
                        ' place: the last byte is taken as the checksum, and the reply is
                        ' complete.
                        If intTemp > 3 Then
                            If (Asc(Left$(strNmcBuf, 1)) = &H2S And Asc(Mid$(strNmcBuf, intTemp - 1, 1)) = &H3S) Then
                                blnAck = True
                                If blnComDebug Then frmDebug.CommHexBytes(False, strNmcBuf)
                                Exit Do
                            End If
                        End If
                    End If
                    Sleep(10)
                    intIdleCount1 = intIdleCount1 + 1
                    If TimerCheck(intRespTimer) Then
                        If intSFC = 2 Then
                            frmDebug.MsgWrite("Timeout (" & s & ")", "GRESendRequest")
                        End If
                        Exit Do
                    End If
                Loop
            End If
            If blnAck Then Exit For
            ' Ten 50 ms sleeps give a 500 ms pause after a failed pass before the next try.
            For intC = 1 To 10
                Sleep(50)
            Next intC
        Next intSFC
TheExit:

        If blnAck Then
            ' The reply is passed back whole, including the framing bytes, so callers index data
            ' from offset 2.
            lngReturnLen = Len(strNmcBuf)
            bytData = StringToByteArray(strNmcBuf)
            GRESendRequest = True
        Else
            strNmcBuf = ""
            ScanReset()
        End If

        If blnDebug Then
            frmDebug.lblCounts.Text = Format(intIdleCount1, "000") & " - " & Format(intIdleCount2, "000")
            frmDebug.ToggleTX() : frmDebug.ToggleRX()
        End If

        ' Every exchange leaves at least 50 ms before the next request or command.
        MSTimerStart(intCmdTimer, 50)

        Exit Function

ErrHandler:

        ' Any exception is treated as no reply, so the caller sees False and ScanReset runs.
        blnAck = False
        frmDebug.DisplayError("Application Error!", "", Err, strModule, "GRESendRequest", True)
        Err.Clear()
        GoTo TheExit

    End Function

    ''' <summary>
    ''' Polls status and display text, then fills udtStatus with mode, signal, frequency, system,
    ''' ID, squelch code and unit ID. Every field keeps its reset value when a reply is missing or
    ''' has the wrong length.
    ''' </summary>
    Private Sub GetScanStatus(ByRef udtStatus As SCAN_STATUS)

        Dim lngReturnLen As Integer
        Dim bytCmd() As Byte
        Dim bytData() As Byte
        Dim intID As UInteger
        Dim intObjectID As Integer
        Dim intPos As Integer
        Dim intSQC As Integer
        Dim intSys As Integer
        Dim intSignal As Short
        Dim intFields As Integer
        Dim strID As String
        Dim strLine1 As String
        Dim strLine2 As String
        Dim strLine3 As String
        Dim strLine4 As String
        Dim strName As String
        Dim astrFields() As String

        If blnTraceMode Then frmDebug.TraceMsg("GetScanStatus")

        ReDim bytCmd(3)
        ReDim bytData(-1)
        strLine1 = ""
        strLine2 = ""
        strLine3 = ""
        strLine4 = ""
        Erase astrFields

        On Error GoTo ErrHandler

        ' Reset first, so a failed exchange reports no system and no ID.
        udtStatus.intScanMode = 0
        udtStatus.intSignal = 0
        udtStatus.lngSquelch = 0
        udtStatus.intSystem = ID_NONE
        udtStatus.intFrequency = 0
        udtStatus.intID = 0
        udtStatus.intSquelchCode = 0
        udtStatus.intUID = 0
        udtStatus.strServiceDesc = ""
        udtStatus.strInfo = ""
        intID = 0
        intSys = ID_NONE

        'Get the scanner status
        bytCmd(0) = &H2 : bytCmd(1) = &H41 : bytCmd(2) = &H3 : bytCmd(3) = &H44
        ' Only a 20-byte reply is parsed: byte 2 is the mode, byte 3 the squelch flags, bytes 6-7
        ' the signal and bytes 13-16 the frequency, both little-endian.
        If GRESendRequest(bytCmd, bytData, lngReturnLen) And lngReturnLen = 20 Then
            udtStatus.intScanMode = bytData(2)
            udtStatus.lngSquelch = bytData(3)
            intSignal = BitConverter.ToInt16(bytData, 6)
            If blnDebug Then frmDebug.Signal(CInt(intSignal))
            ' The raw signal is scaled to a percentage of 1024, so 512 gives 50.
            udtStatus.intSignal = CInt(intSignal / 1024 * 100)
            udtStatus.intFrequency = CUInt(BitConverter.ToInt32(bytData, 13))
        End If

        'Get the display lines
        bytCmd(0) = &H2 : bytCmd(1) = &H4C : bytCmd(2) = &H3 : bytCmd(3) = &H4F
        If GRESendRequest(bytCmd, bytData, lngReturnLen) And lngReturnLen = 70 Then
            ' The four lines start at offsets 2, 18, 34 and 50.
            strLine1 = ByteArrayToString(bytData, 2, 16)
            strLine2 = ByteArrayToString(bytData, 18, 16)
            strLine3 = ByteArrayToString(bytData, 34, 16)
            strLine4 = ByteArrayToString(bytData, 50, 16)
            ' Only when both lines look like scan-list rows are they turned into the enabled mask;
            ' otherwise the previous mask stays.
            If IsScanList(strLine2) And IsScanList(strLine3) Then
                intEnabledScanLists = GetScanMask(strLine2) Or (GetScanMask(strLine3) * 1024)
            End If
            Select Case udtStatus.intScanMode
                Case MODE_TUNE
                Case MODE_SCAN
                    If Left(strLine1, 3) = "Scn" Or Left(strLine1, 3) = "Fav" Then
                        intObjectID = CInt(Val(Mid(strLine1, 4, 4)))
                        intID = CUInt(ObjectToTrackID(intObjectID, intSys, intSQC))
                        If intID = 0 Then
                            If intSys >= 0 AndAlso (Left(strLine3, 4) = "*ID:" Or Left(strLine3, 4) = "*PC:") Then
                                strID = Trim(Mid(strLine3, 6))
                                intID = ConvertID(udtSystems(intSys).intSystemType, strID)
                                If intID < 0 And intSys = intLastSystem Then
                                    intID = CUInt(intLastWildcard)
                                Else
                                    intLastWildcard = CInt(intID)
                                End If
                            Else
                                intID = CUInt(intLastWildcard)
                            End If
                            intLastID = CInt(intID)
                            intLastSystem = intSys
                        End If
                    ElseIf InStr(1, strLine1, "PAUSED", CompareMethod.Text) > 0 Then
                        If intLastID > 0 Then
                            intSys = SysToIndex(NullTrim(strLine3))
                            If intSys = intLastSystem Then intID = CUInt(intLastID)
                        End If
                        blnScannerHolding = True
                        MSTimerStart(intPauseTimer, 2000)
                    End If
                Case MODE_MAN
                Case MODE_PGM
                Case MODE_SEARCH
                    If (udtStatus.lngSquelch And 1) <> 0 Then
                        If Left(strLine1, 4) = "Srch" Then
                            strName = Trim(Mid(strLine1, 6, 8))
                            intSys = SysToIndex(strName)
                            If intSys >= 0 AndAlso Left(strLine2, 2) = "Ch" Then
                                udtStatus.strServiceDesc = Left(strLine2, 4)
                            End If
                            intPausedFreq = CInt(udtStatus.intFrequency)
                            intPausedSystem = intSys
                        ElseIf InStr(1, strLine1, "PAUSED", CompareMethod.Text) > 0 Then
                            ' A PAUSED screen keeps the search system only while the frequency is
                            ' unchanged from the last search hit.
                            If intPausedFreq = udtStatus.intFrequency Then intSys = intPausedSystem
                            blnScannerHolding = True
                            MSTimerStart(intPauseTimer, 2000)
                        End If
                    End If
                Case MODE_WX
                Case MODE_VS
                Case MODE_SWEEPER
            End Select

            ' The holding flag clears 2000 ms after the last PAUSED screen.
            If TimerCheck(intPauseTimer) Then blnScannerHolding = False

            If intSys >= 0 Then
                If udtSystems(intSys).intSystemType <= SYS_CUSTOM Then
                    If intSQC > 0 Then
                        udtStatus.intSquelchCode = intSQC
                    Else
                        intPos = InStr(1, strLine4, "CT:")
                        If intPos > 0 Then
                            intFields = ParseLine(Mid(strLine4, intPos + 3), astrFields, " ", False, False)
                            If intFields > 0 Then
                                If IsNumeric(astrFields(0)) Then
                                    ' Tones are stored in tenths, so "CT:100.0" gives 1000.
                                    udtStatus.intSquelchCode = CInt(CDbl(astrFields(0)) * 10)
                                End If
                            End If
                        Else
                            intPos = InStr(1, strLine4, "DC:")
                            If intPos > 0 Then
                                intFields = ParseLine(Mid(strLine4, intPos + 3), astrFields, " ", False, False)
                                If intFields > 0 Then
                                    If IsNumeric(astrFields(0)) Then
                                        udtStatus.intSquelchCode = DCS Or CInt(astrFields(0))
                                    End If
                                End If
                            Else
                                intPos = InStr(1, strLine4, "P25:")
                                If intPos > 0 Then
                                    intFields = ParseLine(Mid(strLine4, intPos + 4), astrFields, " ", False, False)
                                    If intFields > 0 AndAlso IsHex(astrFields(0)) Then
                                        ' The NAC is parsed as hex and tagged with the NAC flag.
                                        udtStatus.intSquelchCode = NAC Or CInt(Val("&H" & astrFields(0)))
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf Left(strLine4, 8) = "RadioID:" Then
                    udtStatus.intUID = CInt(Val(Trim(Mid(strLine4, 9, 8))))
                End If
            End If

            ' With bit 1 of the squelch byte clear, no ID is reported, and TrackGRE then resets.
            If (udtStatus.lngSquelch And 2) = 0 Then intID = 0

            ' The panel shows the four lines after LineConv cleans them.
            If frmControlG.Visible Then
                frmControlG.txtDisplay.Text = LineConv(strLine1) & vbCrLf & LineConv(strLine2) & vbCrLf & LineConv(strLine3) & vbCrLf & LineConv(strLine4)
            End If
        End If

        ' intLastID keeps the last ID heard, so the PAUSED path still reports a held object after
        ' idle polls.
        If intID > 0 Then intLastID = CInt(intID)
        udtStatus.intID = intID
        udtStatus.intSystem = intSys

TheExit:
        Err.Clear()
        Exit Sub

ErrHandler:

        frmDebug.DisplayError("Application Error!", "Error getting scanner status." & vbCrLf & "Data: " & ByteArrayToHex(bytData), Err, strModule, "GetScanStatus", True)
        GoTo TheExit

    End Sub

    ''' <summary>
    ''' Cuts text at the first NUL and swaps three display glyphs for plain characters. Because
    ''' strText is ByRef, the caller's string is changed too.
    ''' </summary>
    Private Function LineConv(ByRef strText As String) As String

        Dim intI As Integer
        Dim intPos As Integer

        If blnTraceMode Then frmDebug.TraceMsg("LineConv")

        intPos = InStr(1, strText, vbNullChar)
        If intPos > 0 Then strText = Left(strText, intPos - 1)

        For intI = 1 To 3
            strText = Replace(strText, Choose(intI, "÷", "ö", "Í"), Choose(intI, "<", ">", "·"))
        Next

        LineConv = strText

    End Function

    ''' <summary>
    ''' Looks up a scanner object ID in conventional systems and systems of type above SYS_CUSTOM.
    ''' It returns the matching channel's ID and sets its system and squelch code. A wildcard match
    ''' sets only the system and returns 0; no match leaves the system at ID_NONE.
    ''' </summary>
    Private Function ObjectToTrackID(ByRef intObjectID As Integer, ByRef intSystem As Integer, ByRef intSquelchCode As Integer) As Integer

        Dim intI As Integer
        Dim intID As UInteger
        Dim intC As Integer

        If blnTraceMode Then frmDebug.TraceMsg("ObjectToTrackID")

        intSystem = ID_NONE
        intID = 0
        intSquelchCode = 0

        On Error GoTo ErrHandler

        For intI = 0 To intSystems - 1
            If udtSystems(intI).intSystemType = SYS_CONV Or udtSystems(intI).intSystemType > SYS_CUSTOM Then
                With udtSystems(intI)
                    For intC = 0 To .intChannels - 1
                        ' The inner loop stops at the first match with a nonzero ID.
                        If intObjectID = .udtChannels(intC).intObjectID Then
                            intSystem = intI
                            intID = .udtChannels(intC).intID
                            intSquelchCode = .udtChannels(intC).intSquelchCode
                        End If
                        If intID > 0 Then Exit For
                    Next
                    ' Wildcards are searched only when no channel in this system matched.
                    If intSystem < 0 Then
                        For intC = 0 To .intWildcards - 1
                            If .udtWildcards(intC).intObjectID = intObjectID Then
                                intSystem = intI
                                intID = 0
                                Exit For
                            End If
                        Next
                    End If
                End With
            End If
            ' The system loop stops only on a nonzero ID, so a later match may override a wildcard
            ' system set earlier.
            If intID > 0 Then Exit For
        Next

TheExit:
        ObjectToTrackID = CInt(intID)
        Exit Function

ErrHandler:

        frmDebug.DisplayError("Application Error!", "", Err, strModule, "ObjectToTrackID", True)
        Err.Clear()
        GoTo TheExit

    End Function

    ''' <summary>
    ''' Frames a payload as &amp;H02, payload, &amp;H03, checksum, with the checksum starting at 3
    ''' and adding each payload byte. It sends the frame without waiting for a reply and returns
    ''' True only when every byte was written.
    ''' </summary>
    Public Function GRESendCommand(ByRef bytCmd() As Byte) As Boolean

        Dim bytBuf() As Byte
        Dim bytChk As Byte
        Dim intIdx As Integer
        Dim intRC As Integer
        Dim intWait As Integer
        Dim intLen As Integer
        Dim strBuffer As String
        Dim strErrBuf As String

        If blnTraceMode Then frmDebug.TraceMsg("GRESendCommand")

        strErrBuf = ""
        GRESendCommand = False

        On Error GoTo ErrHandler

        intWait = TimerCheckEx(intCmdTimer)
        If Not intWait = 0 Then Sleep(intWait)

        'Build the command packet with checksum
        intLen = bytCmd.Length
        ' The payload plus start, end and checksum bytes; a 2-byte key payload makes a 5-byte
        ' frame.
        ReDim bytBuf(intLen + 2)
        bytChk = 3
        bytBuf(0) = 2
        For intIdx = 0 To intLen - 1
            bytBuf(intIdx + 1) = bytCmd(intIdx)
            bytChk = bytChk + bytCmd(intIdx)
        Next
        intLen = intLen + 1
        bytBuf(intLen) = 3
        intLen = intLen + 1
        bytBuf(intLen) = bytChk
        intLen = intLen + 1
        strBuffer = ByteArrayToString(bytBuf)

        If blnComDebug Then frmDebug.CommHexBytes(True, strBuffer)
        If blnDebug Then frmDebug.ToggleTX()
        intRC = CommWrite(intPortID, strBuffer)
        If intRC = intLen Then
            GRESendCommand = True
        Else
            If blnDebug Then frmDebug.SetTXOff()
            intRC = CommGetError(strErrBuf)
            frmDebug.MsgWrite(strErrBuf, "GRESendCommand")
        End If

TheExit:
        ' Commands leave a 100 ms gap, twice the gap after a request, before the next frame.
        MSTimerStart(intCmdTimer, 100)
        If blnDebug Then
            frmDebug.SetTXOff()
            frmDebug.SetRXOff()
        End If

        Exit Function

ErrHandler:

        frmDebug.DisplayError("Application Error!", "", Err, strModule, "GRESendCommand", True)
        Err.Clear()
        GoTo TheExit

    End Function
	
    ''' <summary>
    ''' Sends a 2-byte key payload through GRESendCommand; the code must fit in a byte or CByte
    ''' raises an error.
    ''' </summary>
    Public Function GRESendKey(ByRef intCode As Integer) As Boolean

        Dim bytCmd() As Byte
		
        If blnTraceMode Then frmDebug.TraceMsg("GRESendKey")
		
        ReDim bytCmd(1)
        bytCmd(0) = Asc("K")
        bytCmd(1) = CByte(intCode)
        GRESendKey = GRESendCommand(bytCmd)

    End Function
	
	''' <summary>
	''' True when each of the first ten characters is a digit or the character &amp;HCD; the line
	''' must have at least ten characters.
	''' </summary>
	Private Function IsScanList(ByRef strLine As String) As Boolean
		
		Dim intI As Integer
        Dim intA As Short

        If blnTraceMode Then frmDebug.TraceMsg("IsScanList")

        IsScanList = True

        For intI = 1 To 10
            intA = Asc(Mid(strLine, intI, 1))
            If (intA < &H30S Or intA > &H39S) And Not intA = &HCDS Then IsScanList = False : Exit For
        Next

    End Function

    ''' <summary>
    ''' Lights each scan-list indicator as active when its bit is in intScanLists, enabled when it
    ''' is in intEnabledScanLists, and off otherwise. Only changed states are sent.
    ''' </summary>
    Public Sub DisplayScanLists(ByRef intScanLists As Integer)
        'Displays all of the active scan lists.
        Dim intI As Integer
        Dim intMask As Integer
        Dim intStatus As Integer

        For intI = 0 To intMaxSystemKey
            intMask = (2 ^ intI)
            If (intScanLists And intMask) <> 0 Then
                intStatus = SYSIND_ACTIVE 'Active indicator 
            ElseIf (intEnabledScanLists And intMask) <> 0 Then
                intStatus = SYSIND_ENABLED 'Enabled 
            ElseIf (intEnabledScanLists And intMask) <> 0 Then
                intStatus = SYSIND_LOADED 'Enabled but empty
            Else
                intStatus = SYSIND_OFF 'Not visible
            End If
            'Only update the LED when the status has changed.
            If intStatus <> intListStatus(intI) Then
                intListStatus(intI) = intStatus
                SetIndicatorModeDirect(intI, intStatus)
            End If
        Next
    End Sub
	
	''' <summary>
	''' Each digit among the first ten characters sets the bit for its position. For "1_3_______"
	''' that is bits 0 and 2, giving 5.
	''' </summary>
	Private Function GetScanMask(ByRef strLine As String) As Integer
		
		Dim intI As Integer
        Dim intA As Integer
        Dim intT As Integer

        If blnTraceMode Then frmDebug.TraceMsg("GetScanMask")

        intT = 0

        For intI = 1 To 10
            intA = Asc(Mid(strLine, intI, 1))
            If intA >= &H30S And intA <= &H39S Then
                intT = intT Or (2 ^ (intI - 1))
            End If
        Next

        GetScanMask = intT

    End Function
	
	''' <summary>
	''' Combines three bytes little-endian into a 24-bit mask; bytes 5, 0, 1 give 5 + 65536 = 65541.
	''' </summary>
	Private Function ByteToScanList(ByRef bytScanList() As Byte) As Integer
		
		If blnTraceMode Then frmDebug.TraceMsg("ByteToScanList")
		
		ByteToScanList = CInt(bytScanList(0) + (bytScanList(1) * 256) + (bytScanList(2) * 65536))
		
	End Function
	
	''' <summary>
	''' Lists, without duplicates, the systems in the scanner that have at least one channel or
	''' wildcard on 1-based list lngList. Returns the count; list 3, for example, tests mask 4.
	''' </summary>
	Public Function SystemsFromScanList(ByRef lngList As Integer, ByRef lngSystemList() As Integer) As Integer
		
		Dim intI As Integer
		Dim intJ As Integer
		Dim lngMask As Integer
		Dim intListSize As Integer
		
        If blnTraceMode Then frmDebug.TraceMsg("SystemsFromScanList")

        intListSize = 0 : Erase lngSystemList
		
        'Add each active system to the list.
        lngMask = 2 ^ (lngList - 1)
        For intI = 0 To intSystems - 1
            With udtSystems(intI)
                If udtSystems(intI).blnInScanner Then
                    For intJ = 0 To .intChannels - 1
                        If .udtChannels(intJ).intScanList And lngMask Then
                            intListSize = AddSystemToList(intI, intListSize, lngSystemList) : Exit For
                        End If
                    Next intJ
                    For intJ = 0 To .intWildcards - 1
                        If .udtWildcards(intJ).intScanList And lngMask Then
                            intListSize = AddSystemToList(intI, intListSize, lngSystemList) : Exit For
                        End If
                    Next intJ
                End If

            End With
        Next intI

        SystemsFromScanList = intListSize

	End Function
	
	''' <summary>
	''' Appends intSystem unless it is already present and returns the new size; lngListSize is
	''' ByRef, so the caller's count is updated too.
	''' </summary>
	Private Function AddSystemToList(ByRef intSystem As Integer, ByRef lngListSize As Integer, ByRef lngListSystems() As Integer) As Integer
		
		
        Dim intI As Integer
        Dim intSystemIndex As Integer
		
        If blnTraceMode Then frmDebug.TraceMsg("AddSystemToList")
		
        'See if the system is already on the list and add it to the list if it is not.
        intSystemIndex = -1
        For intI = 0 To lngListSize - 1
            If intSystem = lngListSystems(intI) Then
                intSystemIndex = intI : Exit For
            End If
        Next intI
		
        If intSystemIndex = -1 Then
            ReDim Preserve lngListSystems(lngListSize)
            lngListSystems(lngListSize) = intSystem
            lngListSize = lngListSize + 1
        End If
		
        AddSystemToList = lngListSize
		
    End Function
	
	''' <summary>
	''' The static flag makes this run once per process: it allocates the pause timer and fills both
	''' tone tables.
	''' </summary>
	Public Sub GREInitialize()
		
		Static blnInitialized As Boolean 'False
        Dim intI As Integer

        If blnTraceMode Then frmDebug.TraceMsg("GREInitialize")

        If blnInitialized Then Exit Sub

        intPauseTimer = AllocTimer()

        For intI = 0 To 50
            ' Choose is 1-based, hence intI + 1. Entry 0 is left blank, and the table index is the
            ' code stored in the image.
            strCTCSS(intI) = Choose(intI + 1, "", "67.0", "69.3", "71.9", "74.4", "77.0", "79.7", _
            "82.5", "85.4", "88.5", "91.5", "94.8", "97.4", "100.0", "103.5", "107.2", "110.9", _
            "114.8", "118.8", "123.0", "127.3", "131.8", "136.5", "141.3", "146.2", "151.4", _
            "156.7", "159.8", "162.2", "165.5", "167.9", "171.3", "173.8", "177.3", "179.9", _
            "183.5", "186.2", "189.9", "192.8", "196.6", "199.5", "203.5", "206.5", "210.7", _
            "218.1", "225.7", "229.1", "233.6", "241.8", "250.3", "254.1")
        Next
        For intI = 0 To 112
            strDCS(intI) = Choose(intI + 1, "", "D6", "D7", "D15", "D17", "D21", "D23", _
            "D25", "D26", "D31", "D32", "D36", "D43", "D47", "D50", "D51", "D53", "D54", _
            "D65", "D71", "D72", "D73", "D74", "D114", "D115", "D116", "D122", "D125", _
            "D131", "D132", "D134", "D141", "D143", "D145", "D152", "D155", "D156", _
            "D162", "D165", "D172", "D174", "D205", "D212", "D214", "D223", "D225", _
            "D226", "D243", "D244", "D245", "D246", "D251", "D252", "D255", "D261", _
            "D263", "D265", "D266", "D271", "D274", "D306", "D311", "D315", "D325", _
            "D331", "D332", "D343", "D346", "D351", "D356", "D364", "D365", "D371", _
            "D411", "D412", "D413", "D423", "D431", "D432", "D445", "D446", "D452", _
            "D454", "D455", "D462", "D464", "D465", "D466", "D503", "D506", "D516", _
            "D523", "D526", "D532", "D546", "D565", "D606", "D612", "D624", "D627", _
            "D631", "D632", "D654", "D662", "D664", "D703", "D712", "D723", "D731", _
            "D732", "D734", "D743", "D754")
        Next
        blnInitialized = True

    End Sub


End Module
