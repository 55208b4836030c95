' Records radio audio into per-name WAV files through the MCI waveaudio device, plays back and
' edits those files, and reads or sets the output volume through the winmm mixer API. RecordStart
' opens or creates <name>.wav under strAudioPath and appends audio at its end. RecordStop saves
' the file and appends a start-time and duration line to the matching .idx file. NewAudioFile
' renames a pair aside, using the first date in its .idx, once the WAV grows past the configured
' limit. The playback routines share one MCI device opened by PlaybackOpen, must be called after
' it, and all work in milliseconds. OpenMixer must succeed before SetVolume or GetVolume, because
' they use the mixer handle and control it stores.
Option Strict Off
Option Explicit On
Module modRecord
	Private Const strModule As String = "modRecord" 'for error handling
	''' <summary>
	''' Index of the wave input device used for recording. A value of -1 means no device is
	''' available; AudioInitialize sets it and RecordStart and RecordStop check it.
	''' </summary>
	Public intWavIn As Integer
	''' <summary>
	''' Index of the wave output device, used both as the MCI output device in PlaybackOpen and as
	''' the mixer identifier in OpenMixer; -1 means no device.
	''' </summary>
	Public intWavOut As Integer
	Public lngOutputDevice As Integer
	''' <summary>
	''' Count and names of the input devices, filled by AudioInitialize; an array index matches the
	''' device index given to MCI.
	''' </summary>
	Public intInputDevices As Integer
	Public strInputDevices() As String
	Public intOutputDevices As Integer
	Public strOutputDevices() As String
	''' <summary>
	''' True between a successful MCI_RECORD in RecordStart and the start of RecordStop. RecordStart
	''' returns at once while it is set, and RecordStop does nothing while it is clear.
	''' </summary>
	Public blnRecording As Boolean
	Private hndMixerIn As Integer
	''' <summary>
	''' Handle from mixerOpen, used by the volume routines and GetMixerControl.
	''' </summary>
	Private hndMixerOut As Integer
	'define volume parameters
	Private Const MAXPNAMELEN As Integer = 32
	''' <summary>
	''' Mixer flag and control-type values matching the winmm headers. The speaker destination and
	''' the volume control type select the line and control that OpenMixer looks up.
	''' </summary>
	Private Const MIXER_GETLINEINFOF_COMPONENTTYPE As Integer = &H3
	Private Const MIXER_GETLINECONTROLSF_ONEBYTYPE As Integer = &H2
	Private Const MIXER_LONG_NAME_CHARS As Integer = 64
	Private Const MIXER_SHORT_NAME_CHARS As Integer = 16
	Private Const MIXER_GETCONTROLDETAILSF_VALUE As Integer = &H0
	Private Const MIXER_SETCONTROLDETAILSF_VALUE As Integer = &H0
	Private Const MIXERLINE_COMPONENTTYPE_DST_FIRST As Integer = &H0
	Private Const MIXERLINE_COMPONENTTYPE_SRC_FIRST As Integer = &H1000
	Private Const MIXERLINE_COMPONENTTYPE_DST_SPEAKERS As Integer = (MIXERLINE_COMPONENTTYPE_DST_FIRST + 4)
	Private Const MIXERCONTROL_CT_CLASS_FADER As Integer = &H50000000
	Private Const MIXERCONTROL_CT_UNITS_UNSIGNED As Integer = &H30000
	Private Const MIXERCONTROL_CT_UNITS_SIGNED As Integer = &H20000
	Private Const MIXERCONTROL_CT_CLASS_METER As Integer = &H10000000
	Private Const MIXERCONTROL_CT_SC_METER_POLLED As Integer = &H0
	Private Const MIXERCONTROL_CONTROLTYPE_FADER As Integer = (MIXERCONTROL_CT_CLASS_FADER Or MIXERCONTROL_CT_UNITS_UNSIGNED)
	Private Const MIXERCONTROL_CONTROLTYPE_VOLUME As Integer = (MIXERCONTROL_CONTROLTYPE_FADER + 1)
	Private Const MIXERCONTROL_CONTROLTYPE_SIGNEDMETER As Integer = (MIXERCONTROL_CT_CLASS_METER Or MIXERCONTROL_CT_SC_METER_POLLED Or MIXERCONTROL_CT_UNITS_SIGNED)
	Private Const MIXERCONTROL_CONTROLTYPE_PEAKMETER As Integer = (MIXERCONTROL_CONTROLTYPE_SIGNEDMETER + 1)
	Private Const MIXERLINE_COMPONENTTYPE_DST_WAVEIN As Integer = (MIXERLINE_COMPONENTTYPE_DST_FIRST + 7)
	Private Const MIXERLINE_COMPONENTTYPE_SRC_MICROPHONE As Integer = (MIXERLINE_COMPONENTTYPE_SRC_FIRST + 3)
	''' <summary>
	''' Multimedia API return codes. Calls in this module compare results against 0 for success, and
	''' MCIErrorMessage describes non-zero MCI codes.
	''' </summary>
	Private Const MMSYSERR_NOERROR As Integer = 0
	Private Const MIXERR_BASE As Integer = 1024
	Private Const MIXERR_INVALCONTROL As Integer = (MIXERR_BASE + 1)
	Private Const MIXERR_INVALLINE As Integer = (MIXERR_BASE + 0)
	Private Const MIXERR_INVALVALUE As Integer = (MIXERR_BASE + 2)
	Private Const MIXERR_LASTERROR As Integer = (MIXERR_BASE + 2)
	Private Const MMSYSERR_BASE As Integer = 0
	Private Const MMSYSERR_ALLOCATED As Integer = (MMSYSERR_BASE + 4)
	Private Const MMSYSERR_BADDB As Integer = (MMSYSERR_BASE + 14)
	Private Const MMSYSERR_BADDEVICEID As Integer = (MMSYSERR_BASE + 2)
	Private Const MMSYSERR_BADERRNUM As Integer = (MMSYSERR_BASE + 9)
	Private Const MMSYSERR_DELETEERROR As Integer = (MMSYSERR_BASE + 18)
	Private Const MMSYSERR_ERROR As Integer = (MMSYSERR_BASE + 1)
	Private Const MMSYSERR_HANDLEBUSY As Integer = (MMSYSERR_BASE + 12)
	Private Const MMSYSERR_INVALFLAG As Integer = (MMSYSERR_BASE + 10)
	Private Const MMSYSERR_INVALHANDLE As Integer = (MMSYSERR_BASE + 5)
	Private Const MMSYSERR_INVALIDALIAS As Integer = (MMSYSERR_BASE + 13)
	Private Const MMSYSERR_INVALPARAM As Integer = (MMSYSERR_BASE + 11)
	Private Const MMSYSERR_KEYNOTFOUND As Integer = (MMSYSERR_BASE + 15)
	Private Const MMSYSERR_LASTERROR As Integer = (MMSYSERR_BASE + 13)
	Private Const MMSYSERR_MOREDATA As Integer = (MMSYSERR_BASE + 21)
	Private Const MMSYSERR_NODRIVER As Integer = (MMSYSERR_BASE + 6)
	Private Const MMSYSERR_NODRIVERCB As Integer = (MMSYSERR_BASE + 20)
	Private Const MMSYSERR_NOMEM As Integer = (MMSYSERR_BASE + 7)
	Private Const MMSYSERR_NOTENABLED As Integer = (MMSYSERR_BASE + 3)
	Private Const MMSYSERR_NOTSUPPORTED As Integer = (MMSYSERR_BASE + 8)
	Private Const MMSYSERR_READERROR As Integer = (MMSYSERR_BASE + 16)
	Private Const MMSYSERR_VALNOTFOUND As Integer = (MMSYSERR_BASE + 19)
	Private Const MMSYSERR_WRITEERROR As Integer = (MMSYSERR_BASE + 17)
	''' <summary>
	''' Set once OpenMixer has found the speaker volume control, so callers can tell whether the
	''' volume routines have a control to work on.
	''' </summary>
	Public blnVolumeEnabled As Boolean = False
	''' <summary>
	''' Checked by OpenMixer and CloseMixer to skip a repeated open or close.
	''' </summary>
	Private blnMixerOpen As Boolean = False
	''' <summary>
	''' True while the Playback MCI device is open. PlaybackOpen closes an earlier device before
	''' opening another, and PlaybackClose clears this flag only when the close succeeds.
	''' </summary>
	Private blnPlaybackOpen As Boolean = False
	Private udtMixerIn As MIXERCONTROL 'Mixer In
	''' <summary>
	''' Speaker volume control found by OpenMixer. Its dwControlID addresses the control, and its
	''' lMinimum and lMaximum bound the volume value.
	''' </summary>
	Private udtMixerOut As MIXERCONTROL 'Mixer Out
	
    'Recording Variables
	Private dtmRecTime As DateTime
	''' <summary>
	''' Full paths of the WAV and index files for the session, built from strAudioPath and the name
	''' passed to RecordStart.
	''' </summary>
	Private strWAVFile As String
	Private strIDXFile As String
	''' <summary>
	''' Length in milliseconds the WAV already had when recording started, or 0 for a new file.
	''' RecordStop subtracts it to get the length of this session.
	''' </summary>
	Private lngWAVLength As Integer
    Private strCurrAudioName As String
	''' <summary>
	''' True when RecordStart had to create the WAV; RecordStop uses it only to choose its debug
	''' message.
	''' </summary>
	Private blnNewFile As Boolean
	'MCI
	Private Const MCI_CLOSE As Integer = &H804
	Private Const MCI_DELETE As Integer = &H856
	Private Const MCI_OPEN As Integer = &H803
	Private Const MCI_PLAY As Integer = &H806
	Private Const MCI_RECORD As Integer = &H80F
	Private Const MCI_SAVE As Integer = &H813
	Private Const MCI_SEEK As Integer = &H807
    Private Const MCI_SET As Integer = &H80D
    Private Const MCI_STATUS As Integer = &H814
	Private Const MCI_STOP As Integer = &H808
	''' <summary>
	''' Flags for dwParam1 of mciSendCommand. Several share a value because their meaning depends on
	''' the command they go with; for example, &amp;H100 is the status item flag, the save file flag
	''' and the seek-to-start flag.
	''' </summary>
	Private Const MCI_STATUS_ITEM As Integer = &H100
	Private Const MCI_STATUS_LENGTH As Integer = &H1
	Private Const MCI_STATUS_POSITION As Integer = &H2
	Private Const MCI_WAIT As Integer = &H2
	Private Const MCI_OPEN_ALIAS As Integer = &H400
	Private Const MCI_OPEN_ELEMENT As Integer = &H200
	Private Const MCI_OPEN_TYPE As Integer = &H2000
	Private Const MCI_OPEN_TYPE_ID As Integer = &H1000
	Private Const MCI_DEVTYPE_WAVEFORM_AUDIO As Integer = 522
	Private Const MCI_SAVE_FILE As Integer = &H100
	Private Const MCI_SEEK_TO_END As Integer = &H200
	Private Const MCI_SEEK_TO_START As Integer = &H100
	Private Const MCI_FROM As Integer = &H4
	Private Const MCI_TO As Integer = &H8
    Private Const MCI_STATUS_MODE As Integer = &H4
	Private Const MCI_MODE_OFFSET As Integer = &H200
	''' <summary>
	''' Mode values returned by PlaybackMode, offset from &amp;H200. For example, playing is
	''' &amp;H200 + 14 = 526 and stopped is &amp;H200 + 13 = 525.
	''' </summary>
	Public Const MCI_MODE_NOT_READY As Integer = (MCI_MODE_OFFSET + 12)
	Public Const MCI_MODE_OPEN As Integer = (MCI_MODE_OFFSET + 18)
	Public Const MCI_MODE_PAUSE As Integer = (MCI_MODE_OFFSET + 17)
	Public Const MCI_MODE_PLAY As Integer = (MCI_MODE_OFFSET + 14)
	Public Const MCI_MODE_RECORD As Integer = (MCI_MODE_OFFSET + 15)
	Public Const MCI_MODE_SEEK As Integer = (MCI_MODE_OFFSET + 16)
	Public Const MCI_MODE_STOP As Integer = (MCI_MODE_OFFSET + 13)
	Private Const WAVE_FORMAT_PCM As Integer = 1
	''' <summary>
	''' With this time format set, MCI lengths, positions, seek targets and play or delete ranges
	''' are all in milliseconds.
	''' </summary>
	Private Const MCI_FORMAT_MILLISECONDS As Integer = 0
	Private Const MCI_SET_TIME_FORMAT As Integer = &H400
	''' <summary>
	''' Flags selecting which fields of MCI_WAVE_SET_PARMS an MCI_SET applies: the input device, the
	''' output device, or the PCM format fields that RecordStart sets for a new file.
	''' </summary>
	Private Const MCI_WAVE_INPUT As Integer = &H400000
	Private Const MCI_WAVE_OUTPUT As Integer = &H800000
	Private Const MCI_WAVE_SET_SAMPLESPERSEC As Integer = &H40000
	Private Const MCI_WAVE_SET_AVGBYTESPERSEC As Integer = &H80000
	Private Const MCI_WAVE_SET_BITSPERSAMPLE As Integer = &H200000
	Private Const MCI_WAVE_SET_BLOCKALIGN As Integer = &H100000
	Private Const MCI_WAVE_SET_CHANNELS As Integer = &H20000
	Private Const MCI_WAVE_SET_FORMATTAG As Integer = &H10000
	''' <summary>
	''' Open parameters of the record device. MCI_OPEN writes the new device ID into wDeviceID, and
	''' the later record commands in RecordStart and RecordStop address that ID.
	''' </summary>
	Private udtWavIn As MCI_WAVE_OPEN_PARMS 'Wave In Device
	''' <summary>
	''' Open parameters of the playback device, whose wDeviceID the Playback routines address.
	''' </summary>
	Private udtWavOut As MCI_WAVE_OPEN_PARMS 'Wave Out Device
	''' <summary>
	''' ByRef structure arguments pass a pointer to the marshalled structure, which the mixer call
	''' reads and may fill in.
	''' </summary>
	Private Declare Function mixerGetControlDetails Lib "winmm.dll" Alias "mixerGetControlDetailsA" (ByVal hmxobj As Integer, ByRef pmxcd As MIXERCONTROLDETAILS, ByVal fdwDetails As Integer) As Integer
	Private Declare Function mixerGetLineControls Lib "winmm.dll" Alias "mixerGetLineControlsA" (ByVal hmxobj As Integer, ByRef pmxlc As MIXERLINECONTROLS, ByVal fdwControls As Integer) As Integer
	Private Declare Function mixerGetLineInfo Lib "winmm.dll" Alias "mixerGetLineInfoA" (ByVal hmxobj As Integer, ByRef pmxl As MIXERLINE, ByVal fdwInfo As Integer) As Integer
	Private Declare Function mixerSetControlDetails Lib "winmm.dll" (ByVal hmxobj As Integer, ByRef pmxcd As MIXERCONTROLDETAILS, ByVal fdwDetails As Integer) As Integer
	Private Declare Function mixerOpen Lib "winmm.dll" (ByRef phmx As Integer, ByVal uMxId As Integer, ByVal dwCallback As IntPtr, ByVal dwInstance As IntPtr, ByVal fdwOpen As Integer) As Integer
	Private Declare Function mixerClose Lib "winmm.dll" (ByVal hmx As Integer) As Integer
	''' <summary>
	''' RtlMoveMemory declared under two names. One copies a value into an unmanaged buffer; the
	''' others copy an unmanaged buffer back into a structure or an Integer. Detail values thus
	''' travel through the pointer fields that the mixer structures carry.
	''' </summary>
	Private Declare Sub CopyPtrFromStruct Lib "kernel32" Alias "RtlMoveMemory" (ByVal ptr As IntPtr, ByRef struct As MIXERCONTROLDETAILS_UNSIGNED, ByVal cb As Integer)
	Private Declare Sub CopyStructFromPtr Lib "kernel32" Alias "RtlMoveMemory" (ByRef struct As MIXERCONTROL, ByVal ptr As IntPtr, ByVal cb As Integer)
	Private Declare Sub CopyStructFromPtr Lib "kernel32" Alias "RtlMoveMemory" (ByRef [struct] As Integer, ByVal ptr As IntPtr, ByVal cb As Integer)
	''' <summary>
	''' mciSendCommand is declared once per parameter block type so each command can pass its
	''' structure by reference. The Integer form is used with 0 when a command takes no block.
	''' </summary>
	Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByVal dwParam2 As Integer) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef PlayParams As MCI_PLAY_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef SaveParams As MCI_SAVE_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef SeekParams As MCI_SEEK_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef SetParams As MCI_SET_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef SetParams As MCI_STATUS_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef WavDelParams As MCI_WAVE_DELETE_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef WavOpenParams As MCI_WAVE_OPEN_PARMS) As Integer
    Private Declare Function mciSendCommand Lib "winmm.dll" Alias "mciSendCommandA" (ByVal wDeviceID As Integer, ByVal uMessage As Integer, ByVal dwParam1 As Integer, ByRef WavSetParams As MCI_WAVE_SET_PARMS) As Integer
	''' <summary>
	''' Writes the message into the caller's preallocated string buffer, hence the VBByRefStr
	''' marshalling.
	''' </summary>
	Private Declare Function mciGetErrorString Lib "winmm.dll" Alias "mciGetErrorStringA" (ByVal dwError As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpstrBuffer As String, ByVal uLength As Integer) As Integer
	''' <summary>
	''' Fills a caps structure for device index uDeviceID; AudioInitialize reads only the name
	''' field.
	''' </summary>
	Private Declare Function waveInGetDevCaps Lib "winmm.dll" Alias "waveInGetDevCapsA" (ByVal uDeviceID As Integer, ByRef lpCaps As WAVEINCAPS, ByVal uSize As Integer) As Integer
    Private Declare Function waveInGetNumDevs Lib "winmm.dll" () As Integer
    Private Declare Function waveOutGetDevCaps Lib "winmm.dll" Alias "waveOutGetDevCapsA" (ByVal uDeviceID As Integer, ByRef lpCaps As WAVEOUTCAPS, ByVal uSize As Integer) As Integer
    Private Declare Function waveOutGetNumDevs Lib "winmm.dll" () As Integer
	
	''' <summary>
	''' Parameter blocks for mciSendCommand. Field order and widths must follow the winmm
	''' definitions, because MCI reads the fields by offset.
	''' </summary>
	Private Structure MCI_PLAY_PARMS
		Dim dwCallback As Integer
		Dim dwFrom As Integer
		Dim dwTo As Integer
	End Structure
	
	Private Structure MCI_STATUS_PARMS
		Dim dwCallback As Integer
		Dim dwReturn As Integer
		Dim dwItem As Integer
		Dim dwTrack As Short
	End Structure
	
	Private Structure MCI_WAVE_DELETE_PARMS
		Dim dwCallback As Integer
		Dim dwFrom As Integer
		Dim dwTo As Integer
	End Structure
	
	Private Structure MCI_WAVE_OPEN_PARMS
		Dim dwCallback As Integer
		Dim wDeviceID As Integer
		Dim lpstrDeviceType As String
		Dim lpstrElementName As String
		Dim lpstrAlias As String
		Dim dwBufferSeconds As Integer
	End Structure
	
	Private Structure MCI_SET_PARMS
		Dim dwCallback As Integer
		Dim dwTimeFormat As Integer
		Dim dwAudio As Integer
	End Structure
	
	Private Structure MCI_SAVE_PARMS
		Dim dwCallback As Integer
		Dim lpFileName As String
	End Structure
	
	Private Structure MCI_SEEK_PARMS
		Dim dwCallback As Integer
		Dim dwTo As Integer
	End Structure
	
	''' <summary>
	''' The reserved Short fields pad each 16-bit value to a 32-bit slot, matching the layout MCI
	''' expects for wave set parameters.
	''' </summary>
	Private Structure MCI_WAVE_SET_PARMS
		Dim dwCallback As Integer
		Dim dwTimeFormat As Integer
		Dim dwAudio As Integer
		Dim wInput As Integer
		Dim wOutput As Integer
		Dim wFormatTag As Short
		Dim wReserved2 As Short
		Dim nChannels As Short
		Dim wReserved3 As Short
		Dim nSamplesPerSec As Integer
		Dim nAvgBytesPerSec As Integer
		Dim nBlockAlign As Short
		Dim wReserved4 As Short
		Dim wBitsPerSample As Short
		Dim wReserved5 As Short
	End Structure
	
	Private Structure WAVEFORMAT
		Dim wFormatTag As Short
		Dim nChannels As Short
		Dim nSamplesPerSec As Integer
		Dim nAvgBytesPerSec As Integer
		Dim nBlockAlign As Short
	End Structure
	
	''' <summary>
	''' Filled by mixerGetLineInfo; cbStruct and dwComponentType must be set before the call. The
	''' fixed-length string attributes give the structure the byte size the API checks against
	''' cbStruct.
	''' </summary>
	Private Structure MIXERLINE
		Dim cbStruct As Integer 'size of MIXERLINE structure
		Dim dwDestination As Integer 'zero based destination index
		Dim dwSource As Integer 'zero based source index (if source)
		Dim dwLineID As Integer 'unique line id for mixer device
		Dim fdwLine As Integer 'state/information about line
		Dim dwUser As Integer 'driver specific information
		Dim dwComponentType As Integer 'component type line connects to
		Dim cChannels As Integer 'number of channels line supports
		Dim cConnections As Integer 'number of connections [possible]
		Dim cControls As Integer 'number of controls at this line
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MIXER_SHORT_NAME_CHARS)> Public szShortName As String 'for alternative 8 byte display
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MIXER_LONG_NAME_CHARS)> Public szName As String 'for 30 byte description
		Dim dwType As Integer
		Dim dwDeviceID As Integer
		Dim wMid As Short
		Dim wPid As Short
		Dim vDriverVersion As Integer
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAXPNAMELEN)> Public szPname As String
	End Structure
	
	''' <summary>
	''' Describes one mixer control. GetMixerControl copies it out of an unmanaged buffer, so its
	''' marshalled size must equal the native size.
	''' </summary>
	Private Structure MIXERCONTROL
		Dim cbStruct As Integer 'size in Byte of MIXERCONTROL
		Dim dwControlID As Integer 'unique control id for mixer device
		Dim dwControlType As Integer 'MIXERCONTROL_CONTROLTYPE_xxx
		Dim fdwControl As Integer 'MIXERCONTROL_CONTROLF_xxx
		Dim cMultipleItems As Integer 'if MIXERCONTROL_CONTROLF_MULTIPLE set
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MIXER_SHORT_NAME_CHARS)> Public szShortName As String 'short name of control
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MIXER_LONG_NAME_CHARS)> Public szName As String 'long name of control
		Dim lMinimum As Integer 'Minimum value
		Dim lMaximum As Integer 'Maximum value
		Dim dwMetrics0 As Integer 'Reserved
		Dim dwMetrics1 As Integer 'Reserved
		Dim dwMetrics2 As Integer 'Reserved
		Dim dwMetrics3 As Integer 'Reserved
		Dim dwMetrics4 As Integer 'Reserved
		Dim dwMetrics5 As Integer 'Reserved
		Dim dwMetrics6 As Integer 'Reserved
		Dim dwMetrics7 As Integer 'Reserved
		Dim dwMetrics8 As Integer 'Reserved
		Dim dwMetrics9 As Integer 'Reserved
		Dim dwMetrics10 As Integer 'Reserved
		'total: 24 Integer variables
	End Structure
	
	''' <summary>
	''' Request for a control's value: paDetails points at cChannels items of cbDetails bytes each.
	''' The volume routines use a single unsigned value.
	''' </summary>
	Private Structure MIXERCONTROLDETAILS
		Dim cbStruct As Integer
		Dim dwControlID As Integer
		Dim cChannels As Integer
		Dim item As Integer
		Dim cbDetails As Integer
		Dim paDetails As IntPtr
	End Structure
	
	''' <summary>
	''' One unsigned control value, the per-channel item the volume control uses.
	''' </summary>
	Private Structure MIXERCONTROLDETAILS_UNSIGNED
		Dim dwValue As Integer
	End Structure
	
	''' <summary>
	''' Request for the controls of a line: pamxctrl points at a buffer of cControls entries, each
	''' cbmxctrl bytes long.
	''' </summary>
	Private Structure MIXERLINECONTROLS
		Dim cbStruct As Integer
		Dim dwLineID As Integer
		Dim dwControl As Integer
		Dim cControls As Integer
		Dim cbmxctrl As Integer
		Dim pamxctrl As IntPtr
	End Structure
	
	''' <summary>
	''' Capabilities of a wave input device; szPname holds up to 32 characters padded with nulls,
	''' which NullTrim strips.
	''' </summary>
	Private Structure WAVEINCAPS
		Dim wMid As Short
		Dim wPid As Short
		Dim vDriverVersion As Integer
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32), VBFixedString(32)> Public szPname() As Char
		Dim dwFormats As Integer
		Dim wChannels As Short
	End Structure
	
	''' <summary>
	''' Output counterpart of WAVEINCAPS, with the extra dwSupport field.
	''' </summary>
	Private Structure WAVEOUTCAPS
		Dim wMid As Short
		Dim wPid As Short
		Dim vDriverVersion As Integer
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32), VBFixedString(32)> Public szPname() As Char
		Dim dwFormats As Integer
		Dim wChannels As Short
		Dim dwSupport As Integer
	End Structure
	
	''' <summary>
	''' Sends MCI_STATUS for one item and returns dwReturn. For length and position the unit follows
	''' the device's time format; for the mode item the value is a mode constant. On failure it
	''' returns -1 and puts the MCI error text in strMCIError; otherwise it clears strMCIError.
	''' </summary>
	Private Function MCIStatus(ByRef lngDeviceID As Integer, ByRef lngItem As Integer, ByRef strMCIError As String) As Integer
		'==========================================================
		'Purpose:   This routine reads the current MCI status
		'
		'Inputs:    lngDeviceID:    Device to Query
		'           lngItem():      What to Query
		'
		'Outputs:   strMCIError:    "" if no error
		'           Function Return Value:  The requested info or -1 if error
		'==========================================================
		
		Dim lngMCIStatus As Integer 'Status
		Dim udtStatusParms As MCI_STATUS_PARMS
		
		udtStatusParms.dwCallback = 0
		' MCI_STATUS_ITEM in the flags tells MCI that dwItem names the value to return.
		udtStatusParms.dwItem = lngItem
		
		lngMCIStatus = mciSendCommand(lngDeviceID, MCI_STATUS, MCI_STATUS_ITEM, udtStatusParms)
		
		If lngMCIStatus = 0 Then
			MCIStatus = udtStatusParms.dwReturn
			strMCIError = ""
		Else
			MCIStatus = -1
			strMCIError = MCIErrorMessage(lngMCIStatus)
		End If
		
	End Function
	
	''' <summary>
	''' Opens or creates the WAV for strAudioName and starts recording into it, returning True when
	''' recording is running or already was. Steps in order: clear stale empty files, open waveaudio
	''' under alias Record, select the input device, set the PCM format for a new file, set
	''' millisecond time, then read the length and seek to the end for an existing file, and finally
	''' record. Failures after the open close the device through RS_ERROR.
	''' </summary>
	Public Function RecordStart(ByRef strAudioName As String) As Boolean
		
		'==========================================================
		'Purpose:   This routine readies the system for recording
		'
		'Inputs:    strAudioName as String
		'
		'Outputs:   Function returns True if ready
		'==========================================================
		
        Dim lngStatus As Integer ' Error/Success Status
		Dim strMCIError As String = ""
		Dim udtTimeParms As MCI_SET_PARMS
        Dim udtDevice As MCI_WAVE_SET_PARMS
		Dim blnWavNew As Boolean
        Dim lngChannels As Integer
        Dim lngBytesPerSec As Integer
        Dim lngBlockAlign As Integer
        Dim lngBitsPerSample As Integer
		
		'==========================================
		blnNewFile = False
		
		Try
			
			' A second call during a recording is treated as success without touching the device.
			If blnRecording Then
				RecordStart = True
				Exit Function
			End If
			
			If intWavIn = -1 Then
                frmDebug.MsgWrite("Recording device not set.", "RecordStart")
				RecordStart = False
				Exit Function
			End If
            'unmute the recording device
			If intRadioClass = UNIDEN_IV Then
                SetRecordLevel(True)
            End If

			'==========================================================

            lngBitsPerSample = 8 ' make this a constant so we can avoid parameterising it later (besides high quality takes proc and memory).
			lngChannels = 1 'change me to 2 for stereo, bu there's no swapping, etc...so fer nuff :-)
            ' Mono 8-bit gives a block align of 1 * 8 / 8 = 1 byte per sample frame, so bytes per
            ' second equals the sample rate; a rate of 8000 gives 8000 bytes per second.
            lngBlockAlign = lngChannels * lngBitsPerSample / 8

            lngBytesPerSec = intSampleRate * lngBlockAlign

			'==========================================================
			dtmRecTime = Now
			
			strCurrAudioName = strAudioName
			' The name is appended directly to strAudioPath, with no separator added here.
			strWAVFile = strAudioPath & strAudioName & ".wav"
            strIDXFile = strAudioPath & strAudioName & ".idx"
			
            blnWavNew = True ' Assume the file is zero length.
            ' A zero-length WAV holds no header, so it and its index are deleted and the session
            ' starts a new file. A file with data is opened and appended to.
            If FileExists(strWAVFile) Then
                If FileLen(strWAVFile) = 0 Then
                    frmDebug.MsgWrite("Zero Length File Detected: " & strWAVFile, "RecordStart")
                    If FileExists(strWAVFile) Then
                        Kill(strWAVFile)
                    End If
                    If FileExists(strIDXFile) Then
                        Kill(strIDXFile)
                    End If
                Else
                    blnWavNew = False ' The file has data so we don't need to write a header.
                End If
            End If
			'==========================================
			udtWavIn.lpstrDeviceType = "waveaudio"
            ' An empty element name makes MCI open a new untitled waveform, which RecordStop later
            ' saves to strWAVFile. An existing file is opened by its path.
            udtWavIn.lpstrElementName = IIf(blnWavNew, "", strWAVFile)
			udtWavIn.lpstrAlias = "Record"
			' Reset so the Catch block can tell, from a zero ID, that this call opened no device.
			udtWavIn.wDeviceID = 0
			
			' Device ID 0 is passed because no device exists yet. MCI_WAIT makes the call return
			' only once the open is complete, and on success the ID comes back in
			' udtWavIn.wDeviceID.
			lngStatus = mciSendCommand(0, MCI_OPEN, MCI_OPEN_TYPE Or MCI_OPEN_ELEMENT Or MCI_OPEN_ALIAS Or MCI_WAIT, udtWavIn)
			
			If lngStatus <> 0 Then
				frmDebug.MsgWrite("WAV Open Error: " & MCIErrorMessage(lngStatus), "RecordStart")
				RecordStart = False
				Exit Function
			End If

			'==========================================================

            udtDevice.wInput = intWavIn
            lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_SET, MCI_WAVE_INPUT, udtDevice)

            If lngStatus <> 0 Then
                frmDebug.MsgWrite("Set Record Device Error: " & MCIErrorMessage(lngStatus), "RecordStart")
                GoTo RS_ERROR
            End If

			'==========================================================
            If blnWavNew Then 'Only need to do this for a new file.
                blnNewFile = True
                udtDevice.nAvgBytesPerSec = lngBytesPerSec
                udtDevice.nBlockAlign = lngBlockAlign
                udtDevice.nChannels = lngChannels
                udtDevice.nSamplesPerSec = intSampleRate
                udtDevice.wBitsPerSample = lngBitsPerSample
                udtDevice.wFormatTag = WAVE_FORMAT_PCM
                ' The flags name each format field, so MCI applies all of them from udtDevice in
                ' one call.
                lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_SET, MCI_WAVE_SET_BITSPERSAMPLE Or MCI_WAVE_SET_AVGBYTESPERSEC Or MCI_WAVE_SET_BLOCKALIGN Or MCI_WAVE_SET_CHANNELS Or MCI_WAVE_SET_SAMPLESPERSEC Or MCI_WAVE_SET_FORMATTAG, udtDevice)
                If lngStatus <> 0 Then
                    frmDebug.MsgWrite("WAV Set Error: " & MCIErrorMessage(lngStatus), "RecordStart")
                    GoTo RS_ERROR
                End If
				
                'delete the index file so it starts with a fresh log
                Try
                    ' If deleting the old index fails, the failure is ignored and new lines are
                    ' appended after the old ones.
                    If FileExists(strIDXFile) Then
                        Kill(strIDXFile)
                    End If
                Catch ex As Exception
                    'ignore the error
                End Try
            End If ' Is WAV file Empty.
			
            '==========================================================
            udtTimeParms.dwTimeFormat = MCI_FORMAT_MILLISECONDS

            ' Millisecond time format must be set before the length is read, because RecordStop
            ' compares lengths against 500 ms and against minutes times 60000.
            lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_SET, MCI_SET_TIME_FORMAT Or MCI_WAIT, udtTimeParms)

            If lngStatus <> 0 Then
                frmDebug.MsgWrite("WAV Set Error: " & MCIErrorMessage(lngStatus), "RecordStart")
                GoTo RS_ERROR
            End If
			'==========================================================
            If blnWavNew Then
				' A new waveform has no audio yet, so its whole recorded length counts for this
				' session.
				lngWAVLength = 0
			Else
                'Seek to the end of the file
				lngWAVLength = MCIStatus(udtWavIn.wDeviceID, MCI_STATUS_LENGTH, strMCIError)
				
				If lngWAVLength < 0 Then
                    frmDebug.MsgWrite("WAV Status Error: " & strMCIError, "RecordStart")
                    GoTo RS_ERROR
                End If

                ' Seeking to the end makes the recording append to the file instead of overwriting
                ' it from the start.
                lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_SEEK, MCI_SEEK_TO_END Or MCI_WAIT, 0)

                If lngStatus <> 0 Then
                    frmDebug.MsgWrite("WAV Seek Error: " & MCIErrorMessage(lngStatus), "RecordStart")
                    GoTo RS_ERROR
                End If

			End If
			'==========================================================
            If blnRecDebug Then frmDebug.MsgWrite("Record Start: " & strAudioName, "")
            ' Sent without MCI_WAIT, so it returns as soon as recording begins; capture continues
            ' until RecordStop sends MCI_STOP.
            lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_RECORD, 0, 0)

            If lngStatus <> 0 Then
                frmDebug.MsgWrite("WAV Record Error: " & MCIErrorMessage(lngStatus), "RecordStart")
                GoTo RS_ERROR
            End If
			'==========================================================
            blnRecording = True

            frmIDTracker.SetRecordIndicator(RECORD_ON)

            SetRecord()

            RecordStart = True
			'==========================================================
        Catch ex As Exception
            frmDebug.DisplayError("Record Start Error", "", ex, strModule, "RecordStart", False)
            ' If an exception occurred before recording began, closes a device this call opened; a
            ' zero ID means the open never happened.
            If Not blnRecording And udtWavIn.wDeviceID <> 0 Then mciSendCommand(udtWavIn.wDeviceID, MCI_CLOSE, 0, 0)
            RecordStart = False
        Finally

        End Try
		
		Exit Function
		
' Reached by GoTo from any failing MCI step after the open. The device is closed so that a later
' RecordStart can open the Record alias again.
RS_ERROR: 
		frmDebug.Display()
		lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_CLOSE, 0, 0)
		RecordStart = False
		
	End Function
	
    ''' <summary>
    ''' Stops the running recording and, when the session is long enough, saves the WAV and logs it
    ''' to the index file. It then closes the device, and starts a new file pair if the WAV has
    ''' passed the maximum length. intSystem selects the udtSystems entry whose intMinLogTime
    ''' applies, and strComment is appended to the index line when it is not empty.
    ''' </summary>
    Public Sub RecordStop(ByRef intSystem As Integer, ByRef strComment As String)
		
		'==========================================================
		'Purpose:    This stops recording
		'
		'Inputs:
		'Outputs:
		'
		'==========================================================
		Dim lngStatus As Integer 'Error/Success Status
		Dim lngWAVLengthNew As Integer
		Dim lngTimeLength As Integer
		Dim blnWAVOpen As Boolean
		Dim lngFileNumber As Integer
		Dim strMCIError As String = ""


        ' Nothing to do unless RecordStart left a recording running.
        If blnRecording = False Then Exit Sub
        If intWavIn = -1 Then Exit Sub

		Try
			' The device is assumed open until a close succeeds, so Finally closes it on any path
			' that did not.
			blnWAVOpen = True
			' Cleared first so a later RecordStart is not blocked even if the stop fails.
			blnRecording = False
            lngWAVLengthNew = 0
            frmIDTracker.SetRecordIndicator(RECORD_OFF)

            If blnRecDebug Then frmDebug.MsgWrite("Record Stop: " & strCurrAudioName, "")
            lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_STOP, MCI_WAIT, 0)

            If lngStatus <> 0 Then
                frmDebug.MsgWrite("WAV Stop Error: " & MCIErrorMessage(lngStatus), "RecordStop")
            End If

            ' Total length after recording, in milliseconds.
            lngWAVLengthNew = MCIStatus(udtWavIn.wDeviceID, MCI_STATUS_LENGTH, strMCIError)

            ' If the length cannot be read, lngTimeLength stays at 0, so nothing is saved or
            ' logged.
            If lngWAVLengthNew < 0 Then
                lngWAVLengthNew = 0
                frmDebug.MsgWrite("WAV Status Error: " & strMCIError, "RecordStop")
            Else
                'Don't log dead space in the beginning
                lngTimeLength = lngWAVLengthNew - lngWAVLength 'miliseconds of audio
            End If
            ' Example: a file that was 60000 ms long and is now 63500 ms gives 3500 ms. That
            ' passes the 500 ms floor and is saved if it also exceeds
            ' udtSystems(intSystem).intMinLogTime. A 400 ms session gets no MCI_SAVE, so the file
            ' on disk is not updated by this call.
            If lngTimeLength > 500 And lngTimeLength > udtSystems(intSystem).intMinLogTime Then

                'Only bother saving if more than 500 ms is recorded

                If blnRecDebug Then
                    If blnNewFile Then
                        frmDebug.MsgWrite("Creating Audio File: " & strCurrAudioName, "")
                    Else
                        frmDebug.MsgWrite("Updating Audio File: " & strCurrAudioName, "")
                    End If
                End If

                Dim udtSaveParams As MCI_SAVE_PARMS
                udtSaveParams.dwCallback = 0
                udtSaveParams.lpFileName = strWAVFile
                ' Writes the whole waveform, old audio plus the appended session, to strWAVFile,
                ' creating the file for a new recording.
                lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_SAVE, MCI_WAIT Or MCI_SAVE_FILE, udtSaveParams)

                If lngStatus <> 0 Then
                    frmDebug.MsgWrite("WAV Save Error: " & MCIErrorMessage(lngStatus), "RecordStop")
                End If

                ' Closed here after the save; blnWAVOpen tells Finally whether it still has to
                ' close the device.
                lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_CLOSE, MCI_WAIT, 0)
                If lngStatus = 0 Then
                    blnWAVOpen = False
                Else
                    frmDebug.MsgWrite("WAV Close Error: " & MCIErrorMessage(lngStatus), "RecordStop")
                End If


                'update the details file

                lngFileNumber = FreeFile()

                FileOpen(lngFileNumber, strIDXFile, OpenMode.Append)
                ' Line format: the recording start time in strLogTimeFmt, a space, the duration in
                ' seconds with three decimals, then the comment if any. For 3500 ms the duration
                ' reads 003.500.
                PrintLine(lngFileNumber, Format(dtmRecTime, strLogTimeFmt) & " " & Format(lngTimeLength / 1000, "000.000") & IIf(strComment.Length <> 0, " " & strComment, ""))
                FileClose(lngFileNumber)

            End If ' Length > 500 ms and Length > minimum Length for system

		Catch ex As Exception
            frmDebug.DisplayError("Record Stop Error", "", ex, strModule, "RecordStop", False)
        Finally
            Try
                ' Covers sessions too short to save, and failures before the close above.
                If blnWAVOpen Then
                    lngStatus = mciSendCommand(udtWavIn.wDeviceID, MCI_CLOSE, MCI_WAIT, 0)
                    If lngStatus = 0 Then
                        blnWAVOpen = False
                    Else
                        frmDebug.MsgWrite("WAV Close Error: " & MCIErrorMessage(lngStatus), "RecordStop")
                    End If
                End If
                If lngFileNumber > 0 Then FileClose(lngFileNumber)

                ' Try to stop a runaway recording.
                If intMaxRecordTime > 0 Then
                    ' intMaxRecordTime is in minutes: 30 gives 30 * 60000 = 1800000 ms. The total
                    ' WAV length is compared, not the session length. NewAudioFile moves the pair
                    ' aside so the next RecordStart starts a fresh file.
                    If lngWAVLengthNew >= intMaxRecordTime * 60000 Then
                        NewAudioFile(strCurrAudioName)
                    End If
                End If


            Catch ex2 As Exception
                'do nothing
            End Try
        End Try
		
	End Sub
	
	''' <summary>
	''' Writes intVolume to the speaker volume control found by OpenMixer, through one unmanaged
	''' unsigned value. Returns True when mixerSetControlDetails reports 0. The value should lie in
	''' the lMinimum to lMaximum range that OpenMixer reports.
	''' </summary>
	Public Function SetVolume(ByRef intVolume As Integer) As Boolean
		
		'==========================================================
		'Purpose:   Volume is a value from 0 to 65536 (0=silent)
		'Inputs:
		'Output:
		'==========================================================
		Static blnBusy As Boolean
		Dim udtDetails As MIXERCONTROLDETAILS
		Dim udtDetailsValue As MIXERCONTROLDETAILS_UNSIGNED

		If blnBusy Then Return False
		blnBusy = True

		Try

            udtDetails.item = 0
            udtDetails.dwControlID = udtMixerOut.dwControlID
            ' cbStruct and cbDetails give the mixer the sizes it checks. One channel of one 4-byte
            ' value means the buffer holds exactly one MIXERCONTROLDETAILS_UNSIGNED.
            udtDetails.cbStruct = System.Runtime.InteropServices.Marshal.SizeOf(udtDetails)
            udtDetails.cbDetails = System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue)
			
			' paDetails must point at unmanaged memory, so the value is staged in an HGlobal block
			' and copied in with RtlMoveMemory before the call.
			Dim lngPtr As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue))
            udtDetails.paDetails = lngPtr
            udtDetails.cChannels = 1

            udtDetailsValue.dwValue = intVolume

            CopyPtrFromStruct(udtDetails.paDetails, udtDetailsValue, System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue))
			
            'Set Control with New Values
            Dim lngStatus As Integer = mixerSetControlDetails(hndMixerOut, udtDetails, MIXER_SETCONTROLDETAILSF_VALUE)
			
            'Free the allocated memory.
			System.Runtime.InteropServices.Marshal.FreeHGlobal(lngPtr)

			blnBusy = False

            'Test Error Status [lngStatus=0 no error]
            If lngStatus = 0 Then
                SetVolume = True
            Else
                SetVolume = False
            End If

        Catch ex As Exception
            frmDebug.DisplayError("Set Volume Error", "", ex, strModule, "SetVolume", False)
            SetVolume = False
		End Try
		
	End Function
	
	''' <summary>
	''' Reads the speaker control's current value into intVolume and returns True only when
	''' mixerGetControlDetails succeeds; otherwise intVolume is left unchanged.
	''' </summary>
	Public Function GetVolume(ByRef intVolume As Integer) As Boolean
		
		'==========================================================
		'Purpose:   Gets the output volume level
		'
		'Inputs:    Volume is a value from 0 to 65536 (0=silent)
		'Outputs:
		'==========================================================
		GetVolume = False
		
		Try
			
            Dim udtDetails As MIXERCONTROLDETAILS
			Dim udtDetailsValue As MIXERCONTROLDETAILS_UNSIGNED
			
            udtDetails.item = 0
            udtDetails.dwControlID = udtMixerOut.dwControlID
            udtDetails.cbStruct = System.Runtime.InteropServices.Marshal.SizeOf(udtDetails)
            udtDetails.cbDetails = System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue)
			
            Dim ptrDetails As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue))
            udtDetails.paDetails = ptrDetails
            udtDetails.cChannels = 1

            CopyPtrFromStruct(udtDetails.paDetails, udtDetailsValue, System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue))

            ' The mixer writes the value into the unmanaged buffer, not into udtDetailsValue.
            Dim lngStatus As Integer = mixerGetControlDetails(hndMixerOut, udtDetails, MIXER_GETCONTROLDETAILSF_VALUE)
            If lngStatus = MMSYSERR_NOERROR Then
                ' Copies the 4 bytes the mixer wrote back into dwValue.
                CopyStructFromPtr(udtDetailsValue.dwValue, udtDetails.paDetails, System.Runtime.InteropServices.Marshal.SizeOf(udtDetailsValue))

                intVolume = udtDetailsValue.dwValue
                GetVolume = True
            End If
			
			System.Runtime.InteropServices.Marshal.FreeHGlobal(ptrDetails)

        Catch ex As Exception
            frmDebug.DisplayError("Get Volume Error", "", ex, strModule, "GetVolume", False)
		End Try

	End Function
	
	''' <summary>
	''' Opens the mixer for the output device and looks up the speaker destination's volume control,
	''' storing it in udtMixerOut. The control's minimum and maximum are passed back through
	''' intMinVol and intMaxVol. Returns False if either step fails, leaving blnVolumeEnabled
	''' unchanged.
	''' </summary>
	Public Function OpenMixer(ByRef intMinVol As Integer, ByRef intMaxVol As Integer) As Boolean
		
		'==========================================================
		'Purpose:   This loads the mixer device and sets the volume
		'           control indicator
		'
		'Inputs:
		'Outputs:
		'==========================================================
        Dim lngReturn As Integer

        If blnMixerOpen Then
            Return True
        End If

		Try
			
			'Open mixer
			lngReturn = mixerOpen(hndMixerOut, intWavOut, 0, 0, 0)
			
			If lngReturn <> 0 Then
				Return False
			End If
			
			'Get Output Volume
			If Not GetMixerControl(hndMixerOut, MIXERLINE_COMPONENTTYPE_DST_SPEAKERS, MIXERCONTROL_CONTROLTYPE_VOLUME, udtMixerOut) Then
				Return False
            End If

            ' Set only after the volume control was found.
            blnVolumeEnabled = True
            'Grab the information we want to collect about voulme.
            intMinVol = udtMixerOut.lMinimum
            intMaxVol = udtMixerOut.lMaximum

            Return True

        Catch ex As Exception
            frmDebug.MsgWrite("Mixer Open Error: " & FormatError(ex), "OpenMixer")
            Return False
        End Try
		
	End Function
	
	''' <summary>
	''' Lists the wave input and output devices: it asks winmm for the count, then reads each
	''' device's caps and stores the names in index order. When a side has no devices, its selected
	''' index is set to -1, which RecordStart, RecordStop and PlaybackOpen treat as not set.
	''' Otherwise the current selection is left as it is.
	''' </summary>
	Public Sub AudioInitialize()
		
		'==========================================================
		'Purpose:   This subroutine checks the available playback and
		'           record devices and selects the defaults.
		'           the devices have already been set while running
		'
		'Inputs:
		'==========================================================
		
		Dim intAudioDevice As Integer
        Dim udtCaps As WAVEINCAPS
        Dim udtCapsOut As WAVEOUTCAPS
		'Check Number of Devices
		intInputDevices = waveInGetNumDevs()
		If intInputDevices > 0 Then
			ReDim strInputDevices(intInputDevices - 1)
			For intAudioDevice = 0 To intInputDevices - 1
				' Len gives the size VB assigns to the structure, passed as the caps size.
				waveInGetDevCaps(intAudioDevice, udtCaps, Len(udtCaps))
				strInputDevices(intAudioDevice) = NullTrim(udtCaps.szPname)
			Next intAudioDevice
		Else
			intWavIn = -1
		End If
		
		intOutputDevices = waveOutGetNumDevs()
		If intOutputDevices > 0 Then
			ReDim strOutputDevices(intOutputDevices - 1)
			For intAudioDevice = 0 To intOutputDevices - 1
				waveOutGetDevCaps(intAudioDevice, udtCapsOut, Len(udtCapsOut))
				strOutputDevices(intAudioDevice) = NullTrim(udtCapsOut.szPname)
			Next intAudioDevice
		Else
			intWavOut = -1
		End If
		
	End Sub
	
	''' <summary>
	''' Turns an MCI error code into its text. A 256-character null-filled buffer is passed for
	''' mciGetErrorString to write into, and NullTrim removes the padding. Code 0 gives an empty
	''' string without calling the API.
	''' </summary>
	Public Function MCIErrorMessage(ByRef lngMCIStatus As Integer) As String
		
		'==========================================================
		'Purpose:   Gets the error returned from MCI
		'
		'Inputs:    MCI Status
		'Outputs:
		'==========================================================
		
		Dim strError As String = StrDup(256, vbNullChar)
		
		If lngMCIStatus = 0 Then
			MCIErrorMessage = ""
		Else
			mciGetErrorString(lngMCIStatus, strError, 256)
			MCIErrorMessage = NullTrim(strError)
		End If
		
	End Function
	
	Public Sub PlaybackStop()
		'==========================================================
		'Purpose:   Stops the playback device
		'
		'Inputs:
		'Outputs:
		'==========================================================
		
        mciSendCommand(udtWavOut.wDeviceID, MCI_STOP, MCI_WAIT, 0)
		SetRecordLevel(False)
	End Sub
	
	''' <summary>
	''' Returns -1 on success and 0 on failure, the VB numeric values of True and False, so callers
	''' can test the result as a Boolean.
	''' </summary>
	Public Function PlaybackRewind() As Integer
		
		'==========================================================
		'Purpose:   Rewinds the audio file
		'
		'Inputs:
		'Outputs:   -1 if no error, 0 if error
		'==========================================================
		
        Dim lngStatus As Integer 'Error/Success Status

        ' Seeking to the start keeps the device open; MCI_WAIT makes the seek finish before the
        ' status is checked.
        lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_SEEK, MCI_WAIT Or MCI_SEEK_TO_START, 0)

        If lngStatus = 0 Then
            PlaybackRewind = -1
        Else
            PlaybackRewind = 0
            frmError.Display(strAppTitle, "Error rewinding WAV.", MCIErrorMessage(lngStatus), strModule, "PlaybackRewind", Nothing)
        End If

    End Function

    ''' <summary>
    ''' Starts playing from the current position without MCI_WAIT, so it returns while audio plays;
    ''' PlaybackMode and PlaybackPosition can then be polled. On error it shows a message through
    ''' frmError and returns False.
    ''' </summary>
    Public Function PlaybackPlay() As Boolean

        Dim lngStatus As Integer

        lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_PLAY, 0, 0)

        If lngStatus = 0 Then
            Return True
        Else
            frmError.Display(strAppTitle, "Error playing WAV.", MCIErrorMessage(lngStatus), strModule, "PlaybackPlay", Nothing)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Plays from lngFrom to lngTo in milliseconds, the time format PlaybackOpen sets. MCI_FROM and
    ''' MCI_TO tell MCI to read both fields.
    ''' </summary>
    Public Function PlaybackPlaySegment(ByRef lngFrom As Integer, ByRef lngTo As Integer) As Boolean
        Dim lngStatus As Integer
        Dim udtPlayParams As MCI_PLAY_PARMS
        udtPlayParams.dwCallback = 0
        udtPlayParams.dwFrom = lngFrom
        udtPlayParams.dwTo = lngTo

        lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_PLAY, MCI_FROM Or MCI_TO, udtPlayParams)

        If lngStatus = 0 Then
            Return True
        Else
            frmError.Display(strAppTitle, "Error playing WAV.", MCIErrorMessage(lngStatus), strModule, "PlaybackPlaySegment", Nothing)
            Return False
        End If

    End Function
	
	''' <summary>
	''' MCI_DELETE with from and to removes that range from the open playback waveform; PlaybackSave
	''' writes the edited waveform to a file.
	''' </summary>
	Public Function PlaybackDelete(ByRef lngFrom As Integer, ByRef lngTo As Integer) As Boolean
		'==========================================================
		'Purpose:   Deletes a portion of the audio file
		'
		'Inputs:    lngFrom:        Starting Millisecond to Delete
		'           lngTo:          Ending Millisecond to Delete
		'
		'Outputs:   True if no error
		'==========================================================
		Dim udtWAVDelParams As MCI_WAVE_DELETE_PARMS
		Dim lngStatus As Integer
		
		udtWAVDelParams.dwCallback = 0
		udtWAVDelParams.dwFrom = lngFrom
		udtWAVDelParams.dwTo = lngTo
		
		lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_DELETE, MCI_WAIT Or MCI_FROM Or MCI_TO, udtWAVDelParams)
		
        If lngStatus = 0 Then
            Return True
        Else
            frmError.Display(strAppTitle, "Error deleting WAV segment.", MCIErrorMessage(lngStatus), strModule, "PlaybackDelete", Nothing)
            Return False
        End If


    End Function

    ''' <summary>
    ''' Closes the playback device if PlaybackOpen left it open, and returns True when there was
    ''' nothing to close. A failed close keeps blnPlaybackOpen set, so a later call tries again.
    ''' </summary>
    Public Function PlaybackClose() As Boolean
        '==========================================================
        'Purpose:   Closes the playback device
        '
        'Inputs:
        '
        'Outputs:   True if no error
        '==========================================================
        Dim lngStatus As Integer

        PlaybackClose = False
        If Not blnPlaybackOpen Then
            PlaybackClose = True
            Exit Function
        End If

        lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_CLOSE, MCI_WAIT, 0)

        If lngStatus = 0 Then
            PlaybackClose = True
            blnPlaybackOpen = False

        Else
            frmError.Display(strAppTitle, "Error closing WAV device.", MCIErrorMessage(lngStatus), strModule, "PlaybackClose", Nothing)
        End If

    End Function

    ''' <summary>
    ''' Writes the open playback waveform, including any edits made by PlaybackDelete, to
    ''' strFilename.
    ''' </summary>
    Public Function PlaybackSave(ByRef strFilename As String) As Boolean
        '==========================================================
        'Purpose:   Saves the WAV File as a file
        '
        'Inputs:    strFileName:    WAV Name to Save As
        '
        'Outputs:   True if no error
        '==========================================================
        Dim lngStatus As Integer 'Error/Status of Last Function
        Dim udtSaveParams As MCI_SAVE_PARMS
        udtSaveParams.dwCallback = 0
        udtSaveParams.lpFileName = strFilename

        lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_SAVE, MCI_WAIT Or MCI_SAVE_FILE, udtSaveParams)

        If lngStatus = 0 Then
            Return True
        Else
            frmError.Display(strAppTitle, "Error saving WAV.", "Filename: " & strFilename & vbCrLf & MCIErrorMessage(lngStatus), strModule, "PlaybackSave", Nothing)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Moves to lngPosition milliseconds with MCI_TO and waits for the seek to finish; error
    ''' messages show the requested position.
    ''' </summary>
    Public Function PlaybackSeek(ByRef lngPosition As Integer) As Boolean
        '==========================================================
        'Purpose:   Seeks to a given positions
        '
        'Inputs:    lngPosition:  Time to Seek to in milliseconds
        '
        'Outputs:   True if no error
        '==========================================================
        Dim lngStatus As Integer
        Dim udtSeekParams As MCI_SEEK_PARMS
        udtSeekParams.dwCallback = 0
        udtSeekParams.dwTo = lngPosition

        lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_SEEK, MCI_WAIT Or MCI_TO, udtSeekParams)

        If lngStatus = 0 Then
            Return True
        Else
            frmError.Display(strAppTitle, "Error during seek.", "Seek: " & CStr(lngPosition) & vbCrLf & MCIErrorMessage(lngStatus), strModule, "PlaybackSeek", Nothing)
            Return False
        End If


    End Function
	
	''' <summary>
	''' Length of the open playback file in milliseconds, read through MCIStatus; returns -1 and
	''' shows an error dialog on failure.
	''' </summary>
	Public Function PlaybackLength() As Integer
		'==========================================================
		'Purpose:   Reads the length of file (in milliseconds)
		'
		'Inputs:
		'
		'Outputs:   Function Return Value:  The requested info or -1 if error
		'==========================================================
		Dim strMCIError As String = ""
		
		Dim lngLength As Integer = MCIStatus(udtWavOut.wDeviceID, MCI_STATUS_LENGTH, strMCIError)
		
		If lngLength < 0 Then
			PlaybackLength = -1
			frmError.Display(strAppTitle, "WAV Length Error.", strMCIError, strModule, "PlaybackLength", Nothing)
		Else
			PlaybackLength = lngLength
		End If
		
	End Function
	
	''' <summary>
	''' Returns one of the MCI_MODE_* values, such as 526 while playing, or -1 after logging the
	''' error to the debug form.
	''' </summary>
	Public Function PlaybackMode() As Integer
		'==========================================================
		'Purpose:   Reads the current playing mode
		'
		'Inputs:
		'
		'Outputs:   Function Return Value:  The requested info or -1 if error
		'==========================================================
		
		Dim strMCIError As String = ""
		
		Dim lngMode As Integer = MCIStatus(udtWavOut.wDeviceID, MCI_STATUS_MODE, strMCIError)
		
		If lngMode < 0 Then
			PlaybackMode = -1 'this is an invalid mode (MODE error)
			frmDebug.DisplayError("WAV Mode Error.", strMCIError, Nothing, strModule, "PlaybackMode", False)
		Else
			PlaybackMode = lngMode
		End If
		
	End Function
	
	''' <summary>
	''' Current playback position in milliseconds, or -1 after logging an error to the debug form.
	''' </summary>
	Public Function PlaybackPosition() As Integer
		'==========================================================
		'Purpose:   Reads the current audio position
		'
		'Inputs:
		'
		'Outputs:   Function Return Value:  The requested info or -1 if error
		'==========================================================
		Dim strMCIError As String = ""

        Dim lngPosition As Integer = MCIStatus(udtWavOut.wDeviceID, MCI_STATUS_POSITION, strMCIError)

        If lngPosition < 0 Then
            PlaybackPosition = -1
            frmDebug.DisplayError("WAV Move Error.", strMCIError, Nothing, strModule, "PlaybackPosition", False)
        Else
            PlaybackPosition = lngPosition
        End If

    End Function

    ''' <summary>
    ''' Opens strFilename on waveaudio under alias Playback, routes it to intWavOut and sets
    ''' millisecond time. Any earlier playback device is closed first. A failure after the open
    ''' closes the new device again, so blnPlaybackOpen becomes True only when all three steps
    ''' succeed.
    ''' </summary>
    Public Function PlaybackOpen(ByRef strFilename As String) As Boolean
        '==========================================================
        'Purpose:   Opens the given WAV file for playback
        '
        'Inputs:    strFileName:    WAV to Open
        '
        'Outputs:   True if no error
        '==========================================================
        Dim udtPlaybackFormat As MCI_SET_PARMS
        Dim udtPlaybackSub As MCI_WAVE_SET_PARMS
        Dim lngStatus As Integer


        Try

            If blnPlaybackOpen Then
                If Not PlaybackClose() Then
                    Return (False)
                End If
            End If

            If intWavOut = -1 Then
                frmError.Display(strAppTitle, "Playback Device is not set.", "Filename: " & strFilename, strModule, "PlaybackOpen", Nothing)
                Return (False)
            End If

            ' Unlike recording, wDeviceID is not reset here; MCI_OPEN overwrites it on success.
            udtWavOut.lpstrDeviceType = "waveaudio"
            udtWavOut.lpstrElementName = strFilename
            udtWavOut.lpstrAlias = "Playback"

            ' The three open flags tell MCI to read the device type, file name and alias from
            ' udtWavOut.
            lngStatus = mciSendCommand(0, MCI_OPEN, MCI_OPEN_TYPE Or MCI_OPEN_ELEMENT Or MCI_OPEN_ALIAS Or MCI_WAIT, udtWavOut)

            If lngStatus <> 0 Then
                frmError.Display(strAppTitle, "WAV Open Error.", "Filename: " & strFilename & vbCrLf & MCIErrorMessage(lngStatus), strModule, "PlaybackOpen", Nothing)
                Return False
            End If

            udtPlaybackSub.dwCallback = 0 'this must be specified since it is an unused variable!
            udtPlaybackSub.wOutput = intWavOut
            ' Routes playback to the chosen output device rather than the default one.
            lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_SET, MCI_WAVE_OUTPUT, udtPlaybackSub)

            If lngStatus <> 0 Then
                frmError.Display(strAppTitle, "Set Playback Device Error.", "Filename: " & strFilename & vbCrLf & MCIErrorMessage(lngStatus), strModule, "PlaybackOpen", Nothing)
                mciSendCommand(udtWavOut.wDeviceID, MCI_CLOSE, MCI_WAIT, 0)
                Return False
            End If

            udtPlaybackFormat.dwCallback = 0 'this must be specified since it is an unused variable!
            udtPlaybackFormat.dwTimeFormat = MCI_FORMAT_MILLISECONDS


            ' Millisecond time format makes every later seek, play range, delete range, length and
            ' position value on this device use milliseconds.
            lngStatus = mciSendCommand(udtWavOut.wDeviceID, MCI_SET, MCI_SET_TIME_FORMAT Or MCI_WAIT, udtPlaybackFormat)

            If lngStatus <> 0 Then
                frmError.Display(strAppTitle, "Set Playback Format Error.", "Filename: " & strFilename & vbCrLf & MCIErrorMessage(lngStatus), strModule, "PlaybackOpen", Nothing)
                mciSendCommand(udtWavOut.wDeviceID, MCI_CLOSE, MCI_WAIT, 0)
                Return False
            End If

            blnPlaybackOpen = True
            Return True

        Catch ex As Exception
            frmError.Display(strAppTitle, "Error loading WAV file. ", ex, strModule, "PlaybackOpen", Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Moves a WAV and its index aside by appending '#' and the start date from GetAudioFileDate,
    ''' formatted yyyyMMdd-HHmmss, to both names. The next RecordStart for strAudioName then creates
    ''' a new pair. Returns True only when both renames ran; when no date is found, nothing is
    ''' renamed and it returns False.
    ''' </summary>
    Public Function NewAudioFile(ByRef strAudioName As String) As Boolean
        Dim strWAVName As String
        Dim strIDXName As String
        Dim dtmFileDate As DateTime
        Dim strDate As String
        Try
            strWAVName = strAudioPath & strAudioName & ".wav"
            strIDXName = strAudioPath & strAudioName & ".idx"


            dtmFileDate = GetAudioFileDate(strAudioPath, strAudioName)

            ' DATE_ZERO is what GetAudioFileDate returns when either file is missing or no index
            ' line yields a date.
            If dtmFileDate > DATE_ZERO Then
                strDate = "#" & Format(dtmFileDate, "yyyyMMdd-HHmmss")
                If blnDebug Then frmDebug.MsgWrite("Renaming Audio File: " & strAudioName & strDate, "")
                Rename(strWAVName, strAudioPath & strAudioName & strDate & ".wav")
                Rename(strIDXName, strAudioPath & strAudioName & strDate & ".idx")
                Return True
            End If
        Catch ex As Exception
            frmDebug.DisplayError("Error renaming audio file: " & strWAVFile, "", ex, strModule, "NewAudioFile", False)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns the date on the first index line whose first two space-separated fields form a date.
    ''' Returns DATE_ZERO when either file is missing, no line qualifies, or reading fails.
    ''' </summary>
    Public Function GetAudioFileDate(ByVal strPath As String, ByVal strAudioName As String) As DateTime
        ' Return the date of the most recent log entry.
        Dim intFileNumber As Short
        Dim i As Integer
        Dim objArray() As String = Nothing
        Dim strDate As String
        Dim strWAVName As String
        Dim strIDXName As String
        Dim dtmReturn As DateTime
        Dim strLine As String

        dtmReturn = DATE_ZERO

        Try

            strWAVName = strPath & strAudioName & ".wav"
            strIDXName = strPath & strAudioName & ".idx"

            If FileExists(strWAVName) And FileExists(strIDXName) Then
                ' Make sure to process the IDX BEFORE the WAV in-case the WAV is NOT empty but the IDX EMPTY..
                intFileNumber = FreeFile()
                FileOpen(intFileNumber, strIDXName, OpenMode.Input)

                ' Lines are read until one yields a date; blank lines and lines that do not give
                ' two fields are skipped.
                Do While Not EOF(intFileNumber)
                    strLine = LineInput(intFileNumber) 'read line-by-line
                    strLine = Trim(strLine)
                    If Not String.IsNullOrEmpty(strLine) Then
                        i = ParseLine(strLine, objArray, " ", False, False)
                        If i >= 2 Then
                            ' The first two fields are rejoined with one space and accepted only
                            ' if IsDate parses them. On a line written by RecordStop, they come
                            ' from the formatted start time.
                            strDate = objArray(0) & " " & objArray(1)
                            If IsDate(strDate) Then
                                dtmReturn = CDate(strDate)
                                Exit Do ' Get out now before the file gets re-opened differently.
                            End If
                        End If
                    End If
                Loop

            End If

        Catch ex As Exception
            frmError.Display(strAppTitle, "Error getting audio file date." & vbCrLf & "Path: " & strPath & vbCrLf & "Name: " & strAudioName, ex, strModule, "GetAudioFileDate", Nothing)
        Finally
            ' Closed in Finally so an exception while reading does not leave the index open; a
            ' zero file number means the file was never opened.
            If intFileNumber > 0 Then iFileClose(intFileNumber)
        End Try

        Return dtmReturn

    End Function

    ''' <summary>
    ''' Closes the mixer handle when the open flag is set, and returns False only if mixerClose
    ''' reports an error. When the mixer is not open it returns True without a call.
    ''' </summary>
    Public Function CloseMixer() As Boolean
        '==========================================================
        'Purpose:   Closes the mixer device
        'Inputs:    Device to Close
        'Outputs:   Returns True if given device closed successfully
        '==========================================================
        Dim lngReturn As Integer
        CloseMixer = True

        If Not blnMixerOpen Then Exit Function

        'Close Audio Device
        lngReturn = mixerClose(hndMixerOut)

        If lngReturn <> 0 Then CloseMixer = False

    End Function

    Public Function GetAudioLevel() As Integer
        '==========================================================
        'Purpose:   Monitors the input signal
        'Inputs:    Monitor what
        'Outputs:   Level in bytes
        '==========================================================

    End Function

    ''' <summary>
    ''' Finds the line of the given component type on the mixer, then asks for one control of
    ''' intCtrlType on that line and copies it into udtMxCtrl. Returns False if the line lookup or
    ''' the control lookup fails. Once the buffer is allocated, it is freed after the control lookup
    ''' whatever the result.
    ''' </summary>
    Private Function GetMixerControl(ByVal hMixer As Integer, ByVal intComponentType As Integer, ByVal intCtrlType As Integer, ByRef udtMxCtrl As MIXERCONTROL) As Boolean
        Dim lngPtr As IntPtr
        Dim lngReturn As Integer
        Dim udtMxLine As MIXERLINE
        Dim udtMxLineCtrl As MIXERLINECONTROLS

        GetMixerControl = False

        'Get Mixer Line
        udtMxLine.dwComponentType = intComponentType
        ' cbStruct must hold the marshalled size; the mixer checks it against the structure it
        ' expects.
        udtMxLine.cbStruct = System.Runtime.InteropServices.Marshal.SizeOf(udtMxLine)

        ' MIXER_GETLINEINFOF_COMPONENTTYPE makes the lookup use dwComponentType, such as the
        ' speakers destination, and fills dwLineID.
        lngReturn = mixerGetLineInfo(hMixer, udtMxLine, MIXER_GETLINEINFOF_COMPONENTTYPE)

        If lngReturn <> MMSYSERR_NOERROR Then Exit Function

        'Fill Mixer Line Control
        udtMxLineCtrl.cbStruct = System.Runtime.InteropServices.Marshal.SizeOf(udtMxLineCtrl)
        udtMxLineCtrl.dwLineID = udtMxLine.dwLineID
        udtMxLineCtrl.dwControl = intCtrlType
        ' ONEBYTYPE returns a single control, so the buffer needs room for exactly one
        ' MIXERCONTROL.
        udtMxLineCtrl.cControls = 1
        udtMxLineCtrl.cbmxctrl = System.Runtime.InteropServices.Marshal.SizeOf(udtMixerOut)

        'Allocate Memory
        lngPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(System.Runtime.InteropServices.Marshal.SizeOf(udtMixerOut))

        udtMxLineCtrl.pamxctrl = lngPtr

        udtMxCtrl.cbStruct = System.Runtime.InteropServices.Marshal.SizeOf(udtMxCtrl)

        lngReturn = mixerGetLineControls(hndMixerOut, udtMxLineCtrl, MIXER_GETLINECONTROLSF_ONEBYTYPE)
        If lngReturn = MMSYSERR_NOERROR Then
            ' The control is written into unmanaged memory and copied back into the caller's
            ' structure.
            CopyStructFromPtr(udtMxCtrl, udtMxLineCtrl.pamxctrl, System.Runtime.InteropServices.Marshal.SizeOf(udtMxCtrl))
            GetMixerControl = True
        Else
            GetMixerControl = False
        End If

        System.Runtime.InteropServices.Marshal.FreeHGlobal(lngPtr)

    End Function

End Module
