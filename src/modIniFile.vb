Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Module modIniFile
	
    Friend NotInheritable Class NativeMethods
        ''' <summary>
        ''' The "A" entry points pass strings as ANSI, so characters outside the system code page do
        ''' not survive a round trip.
        ''' </summary>
        Public Declare Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Public Declare Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    End Class
	
	Public Function ReadIniString(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal strDefault As String, ByVal lngSize As Integer) As String
		'************************************************************************************************
		'NAME:			ReadIniString
		'************************************************************************************************
		'DESCRIPTION:	Reads a string from the INI file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to search for
		'
		'RETURNS:		Value of the key
		'************************************************************************************************
		Dim lngResult As Integer
		Dim strBuffer As String
		
		strBuffer = StrDup(lngSize, vbNullChar)
		lngResult = NativeMethods.GetPrivateProfileString(strSection, strIniName, strDefault, strBuffer, lngSize, strFile)
		ReadIniString = NullTrim(strBuffer)
		
	End Function
	
	Public Sub WriteIniString(ByVal strIniFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal strData As String)
		'************************************************************************************************
		'NAME:			WriteIniString
		'************************************************************************************************
		'DESCRIPTION:	Writes a string to the INI file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to search for
		'				strData		= identifier to write
		'
		'RETURNS:		Nothing
		'************************************************************************************************
		Dim lngResult As Integer
		
		' Leading and trailing spaces are trimmed, so such values never round-trip. A Nothing
		' value becomes an empty string, so this writes an empty value and never deletes the key.
		lngResult = NativeMethods.WritePrivateProfileString(strSection, strIniName, Trim(strData), strIniFile)
		
	End Sub
	
	Public Sub DeleteIniEntry(ByVal strIniFile As String, ByVal strSection As String, ByVal strIniName As String)
		'************************************************************************************************
		'NAME:			DeleteIniEntry
		'************************************************************************************************
		'DESCRIPTION:	Deletes a string entry from the .ini file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to remove
		'
		'RETURNS:		Nothing
		'************************************************************************************************
		Dim lngResult As Integer
		
        ' Passing a null value pointer tells the API to remove the key. An empty string would
        ' leave the key with an empty value.
        lngResult = NativeMethods.WritePrivateProfileString(strSection, strIniName, vbNullString, strIniFile)
		
	End Sub
	
	Public Sub DeleteIniSection(ByVal strIniFile As String, ByVal strSection As String)
		'************************************************************************************************
		'NAME:			DeleteIniSection
		'************************************************************************************************
		'DESCRIPTION:	Deletes a whole section from the .ini file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to remove
		'
		'RETURNS:		Nothing
		'************************************************************************************************
		Dim lngResult As Integer
		
        ' A null key name removes the whole section with every key in it.
        lngResult = NativeMethods.WritePrivateProfileString(strSection, vbNullString, vbNullString, strIniFile)
		
	End Sub
	
	Public Sub WriteIniBoolean(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal blnValue As Boolean)
		'************************************************************************************************
		'NAME:				WriteIniBoolean
		'************************************************************************************************
		'DESCRIPTION:		Writes a Boolean value to the specified ini file, section and variable name
		' True values are written as Val("1")
		' False values are written as Val("0")
		'
		'PARAMETERS:
		' strFile:			name of ini file to write to, including full path spec
		' strSection:		section in ini file containing variable
		' strIniName:		ini file variable name
		' blnValue:			Boolean value to be stored
		'
		'RETURNS:			Nothing
		'************************************************************************************************
		Dim lngResult As Integer
		
		' Stored as "1" or "0" so that ReadIniBoolean reads it back through Val.
		lngResult = NativeMethods.WritePrivateProfileString(strSection, strIniName, IIf(blnValue, "1", "0"), strFile)
		
	End Sub
	
	Public Sub WriteIniValue(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal intValue As Integer)
		'************************************************************************************************
		'NAME:			WriteIniValue
		'************************************************************************************************
		'DESCRIPTION:	Writes an integer to the INI file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to search for
		'				intValue	= data to set
		'
		'RETURNS:		Nothing
		'************************************************************************************************
		Dim lngResult As Integer
		
		lngResult = NativeMethods.WritePrivateProfileString(strSection, strIniName, CStr(intValue), strFile)
		
	End Sub
	
	Public Function ReadIniBoolean(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal blnDefault As Boolean) As Boolean
		'************************************************************************************************
		'NAME:			ReadIniBoolean
		'************************************************************************************************
		'DESCRIPTION:	Reads a value from the INI file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to search for
		'
		'RETURNS:		Value of the key
		'
		'NOTES:			0 = False, any other integer = True
		'************************************************************************************************
		Dim lngResult As Integer
		Dim intResult As Integer
		Dim strBuffer As String
		Dim strDefault As String
		
		strBuffer = StrDup(16, vbNullChar)
		strDefault = IIf(blnDefault, "1", "0")
		lngResult = NativeMethods.GetPrivateProfileString(strSection, strIniName, strDefault, strBuffer, 16, strFile)
		' Val reads only a leading number, so "true" or "yes" reads as 0 (False). A key that is
		' present but not numeric gives False, not the default.
		intResult = Val(NullTrim(strBuffer))
		ReadIniBoolean = IIf((intResult = 0), False, True)
		
	End Function
	
	Public Function ReadIniValue(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal intDefault As Integer) As Integer
		'************************************************************************************************
		'NAME:			ReadIniValue
		'************************************************************************************************
		'DESCRIPTION:	Reads a value from the INI file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to search for
		'
		'RETURNS:		Value of the key
		'************************************************************************************************
		Dim lngResult As Integer
		Dim strBuffer As String
		Dim strDefault As String
		
		strBuffer = StrDup(32, vbNullChar)
		strDefault = CStr(intDefault)
		lngResult = NativeMethods.GetPrivateProfileString(strSection, strIniName, strDefault, strBuffer, 32, strFile)
		' Val stops at the first character that is not part of a number: "12abc" gives 12, and
		' "abc" gives 0 instead of the default. The Double result is rounded to Integer with
		' banker's rounding ("2.5" gives 2, "3.5" gives 4). Values beyond the Integer range throw.
		ReadIniValue = Val(NullTrim(strBuffer))
		
	End Function
	
	Public Function ReadIniValueArray(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByRef intArray() As Integer) As Integer
		'************************************************************************************************
		'NAME:				ReadIniValueArray
		'************************************************************************************************
		'DESCRIPTION:		reads a line from an init file and stores comma delimited values in an array
		'
		'PARAMETERS:
		'	ByVal strFile:		[I] name of file to read from
		'	ByVal strSection:	[I/O]	name of section in file to read from
		'	ByVal strIniName:	[I/O]	name of variable to get value from
		'	intArray():			[I/O] array of integer values to put values into
		'
		'RETURNS:			Number of integer values entered into array
		'************************************************************************************************
		Dim lngResult As Integer
		Dim intCount As Integer
		Dim intValCount As Integer
		Dim index As Integer
		Dim strBuffer As String
		Dim strDefault As String
		Dim strElements() As String
		
		intCount = 0
		strDefault = ""
		strBuffer = StrDup(256, vbNullChar)
		
		' The default is empty, so a missing key yields no values. Lines longer than the
		' 256-character buffer are cut off, and the last element may be truncated.
		lngResult = NativeMethods.GetPrivateProfileString(strSection, strIniName, strDefault, strBuffer, 256, strFile)
		
		intValCount = ParseLine(strBuffer, strElements, ",", False, False)
		For index = 0 To intValCount - 1
			' Non-numeric elements are skipped without leaving gaps. For example, "5,x,7" gives
			' {5,7} and returns 2.
			If IsNumeric(strElements(index)) Then
				' The array grows one slot at a time, so when values were found its length equals
				' the count. When none are found, intArray is left exactly as passed in, so rely
				' on the returned count.
				ReDim Preserve intArray(intCount)
				' IsNumeric accepts decimals, so "1.5" is stored after rounding to Integer.
				intArray(intCount) = Val(strElements(index))
				intCount = intCount + 1
			End If
		Next index
		
		ReadIniValueArray = intCount
		
	End Function
	
	Public Sub WriteIniValueArray(ByVal strFile As String, ByVal strSection As String, ByVal strIniName As String, ByVal intCount As Integer, ByVal intValues() As Integer)
		'************************************************************************************************
		'NAME:			WriteIniValueArray
		'************************************************************************************************
		'DESCRIPTION:	Writes a comma delimited line of values to the INI file
		'
		'PARAMETERS:	strINIFile	= name of INI file to use
		'				strSection	= section of INI file to search
		'				strININame	= identifier to search for
		'				intCount	= number of values to write
		'				intValues	= data to set
		'
		'RETURNS:		Nothing
		'************************************************************************************************
		Dim strResult As String
		Dim index As Integer
		
		strResult = ""
		
		' Only the first intCount values are written. Zero writes an empty value and keeps the
		' key. A count larger than the array throws. For example, {3,8,12} is written as "3,8,12".
		For index = 0 To intCount - 1
			
			If index = 0 Then
				strResult = CStr(intValues(index))
			Else
				strResult = strResult & "," & CStr(intValues(index))
			End If
			
		Next index
		
		' Goes through WriteIniString, so the line is trimmed like any other string value. The
		' format matches what ReadIniValueArray parses.
		WriteIniString(strFile, strSection, strIniName, strResult)
		
	End Sub
End Module
