' Converts an XML disturbance header (Dist.hdr) into a line-based REH text file and shows header
' and channel data in the list views of the GeneralInfo and ChannelInfo forms. GetHeaderInfo fills
' fixed-index lookup tables; ConvertXMLtoREH, ReadFileHDR and ReadFileREH each declare their own
' local copies of those tables and fill them before reading any file. ReadFileHDR walks the XML
' once, section by section (generals, analogue channels, binary channels, fault locations,
' events). It writes matching +Section!/-Section! blocks to the REH file and relies on
' GetXmlValue, ParseTimeDate and Convert_E_format to pull out and reshape values. Functions report
' "OK" or an error message as their return value instead of throwing; Option Strict Off lets these
' untyped Object results be compared with strings through late binding. UncompressFile is a
' separate GZip-to-file helper.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.Compression


''' <summary>
''' The module holds no shared fields, so the only state that passes between functions is the ByRef
''' arguments and the files written to disk.
''' </summary>
Module ZipConvert

#Region "Declarations"

    ''' <summary>
    ''' One general header field, kept at a fixed index from 1 upward; index 0 of every table is
    ''' never filled. identifier is the text searched for in the XML, PrintName is the key written
    ''' to the REH file, Comment is the text that follows it, and Value receives the parsed value.
    ''' </summary>
    Structure HDRGeneral
        ''' <summary>
        ''' Matched with InStr, so any XML line that contains this text as a substring counts as a
        ''' hit.
        ''' </summary>
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
    End Structure

    ''' <summary>
    ''' One column of an analogue channel row. The XML values are taken by position rather than by
    ''' name, so each entry's index must match the order of the quoted attributes on a channel line.
    ''' </summary>
    Structure AnalogChannels
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
        ''' <summary>
        ''' ColumnHeaderName and ColumnWidth are stored as text; nothing in this module converts
        ''' ColumnWidth to a number.
        ''' </summary>
        Dim ColumnHeaderName As String
        Dim ColumnWidth As String
    End Structure

    ''' <summary>
    ''' Column description for a binary channel row; as with analogue channels, each entry is
    ''' matched by position within the XML line.
    ''' </summary>
    Structure DigitalChannels
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
        Dim ColumnHeaderName As String
        Dim ColumnWidth As String
    End Structure

    ''' <summary>
    ''' One fault-locator result. Entries are filled in the order the XML lines appear, not by
    ''' searching for identifier.
    ''' </summary>
    Structure FaultLocation
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
    End Structure

    ''' <summary>
    ''' Relay setting names. GetHeaderInfo sets only identifier; PrintName and Comment are set to
    ''' empty strings.
    ''' </summary>
    Structure RelaySettings
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
    End Structure

    ''' <summary>
    ''' Calculated result names; like RelaySettings, only identifier gets a non-empty value.
    ''' </summary>
    Structure CalculatedData
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
    End Structure

    ''' <summary>
    ''' One field of an event record; entries 1 to 4 match the first four quoted values on an XML
    ''' event line, in order.
    ''' </summary>
    Structure EventChannels
        Dim identifier As String
        Dim Value As String
        Dim Comment As String
        Dim PrintName As String
        Dim ColumnHeaderName As String
        Dim ColumnWidth As String
    End Structure

#End Region

    '************************************************************************************************************
    'Ctrl.Name()       : ConvertXMLtoREH
    '
    'Parameter(s)      : ExtractDir - Directory holding the extracted Dist.hdr file
    '
    'Description       : Function to convert XML to REH format
    '
    '************************************************************************************************************

    Function ConvertXMLtoREH(ByVal ExtractDir As String)
        ' Control is passed to GetRegistryData, and only that call's "OK"/message result is used
        ' here.
        Dim Control As StartProgram = EmptyProgStruct
        ' Upper bound 35 gives 36 elements; GetHeaderInfo fills indexes 1 to 31, so every table
        ' has room above the entries in use.
        Dim HDRGeneral(35) As HDRGeneral
        Dim AnaChan(19) As AnalogChannels
        Dim DigChan(7) As DigitalChannels
        Dim Faultloc(4) As FaultLocation
        Dim EventChan(4) As EventChannels
        Dim Settings(55) As RelaySettings
        Dim Calculated(10) As CalculatedData
        Dim Afname As String = ""
        Dim DistFileREH As String = ""
        Dim DistFileHDR As String
        ' Object so it can carry either "OK" or an error message from any helper; with Option
        ' Strict Off the <> "OK" tests below are late-bound string comparisons.
        Dim RetVal As Object

        'Set return value
        ConvertXMLtoREH = "OK"

        ' Each step below runs only if the one before it returned "OK", and the first message that
        ' is not "OK" becomes this function's result.
        Try

            ' Runs first, so a failed registry read stops the conversion before any file is
            ' opened.
            RetVal = GetRegistryData(Control)
            If RetVal <> "OK" Then
                ConvertXMLtoREH = RetVal
                Exit Function
            End If

            'Create HDR file struct 
            RetVal = GetHeaderInfo(HDRGeneral, AnaChan, DigChan, Faultloc, EventChan, Settings, Calculated)
            ' A failure while filling the tables (for example, an array too short for a fixed
            ' index) stops the conversion before the header is read.
            If RetVal <> "OK" Then
                ConvertXMLtoREH = RetVal
                Exit Function
            End If

            ' The file names are fixed, and ExtractDir is joined with a backslash. For example,
            ' ExtractDir "Temp\A" gives "Temp\A\Dist.hdr"; a trailing separator on ExtractDir
            ' would produce a doubled one.
            DistFileHDR = ExtractDir & "\Dist.hdr"
            DistFileREH = ExtractDir & "\Dist.reh"

            ' An empty Mode makes ReadFileHDR write only the REH file and leave every list view
            ' alone. The REH file is opened for Append, so running the conversion twice on one
            ' folder adds a second copy.
            RetVal = ReadFileHDR(DistFileHDR, DistFileREH, "")
            If RetVal <> "OK" Then
                ConvertXMLtoREH = RetVal
                Exit Function
            End If

        Catch exc As Exception
            ' Every exception is logged and its message is returned, so callers see failure only
            ' as a result that is not "OK".
            WriteToLogFile(ErrorLogFile, "ZipConvert.ConvertXMLtoREH: " & exc.Message, True)
            ConvertXMLtoREH = exc.Message

        End Try

    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : GetHeaderInfo
    '
    'Parameter(s)      : General, AnaChan, DigChan, FaultLoc, EventChan, Settings, Calculated - IN/OUT
    '
    'Description       : Fill the header structures with identifiers, print names and comments
    '
    '************************************************************************************************************
    Function GetHeaderInfo(ByRef General As HDRGeneral(), ByRef AnaChan As AnalogChannels(), ByRef DigChan As DigitalChannels(), _
                           ByRef FaultLoc As FaultLocation(), ByRef EventChan As EventChannels(), ByRef Settings As RelaySettings(), _
                           ByRef Calculated As CalculatedData())
        ' Only an exception changes RetVal from "OK". Arrays are reference types, so element
        ' assignments reach the caller even without ByRef; ByRef would matter only if the arrays
        ' were replaced. The caller's arrays must reach at least index 31, 19, 7, 4, 4, 54 and 4
        ' respectively, or the IndexOutOfRange exception lands in the Catch.
        Dim RetVal As String = "OK"

        Try
            'General 
            General(1).identifier = "RecorderId"       'GeneralInfo
            General(1).PrintName = "RecorderId"
            General(1).Comment = "Recorder Identity"

            ' ReadFileHDR treats index 2 specially and rewrites its value through ParseTimeDate
            ' before writing it.
            General(2).identifier = "TrigDateTime"     'GeneralInfo
            General(2).PrintName = "Time"
            General(2).Comment = "Date and Time"

            General(3).identifier = "TrigChannel"       'TrigInfo
            General(3).PrintName = "Trig"
            General(3).Comment = "Trig Signal"

            General(4).identifier = "TrigWhileIEDinTestMode"       'TrigInfo
            General(4).PrintName = "TestTrig"
            General(4).Comment = "Test Trig Signal"

            ' Matching is by substring, so "SequenceNumber" would also match any later line that
            ' contains it; the order is what keeps each identifier on its intended line.
            General(5).identifier = "SequenceNumber"     'GeneralInfo
            General(5).PrintName = "Recording"
            General(5).Comment = "Disturbance Sequence Number"

            General(6).identifier = "RecordingNumber"     'GeneralInfo
            General(6).PrintName = "Index"
            General(6).Comment = "Disturbance Index"

            ' Index 7 is where ReadFileHDR writes an extra CT-Earth line, and in GeneralInfo mode
            ' it shows a different comment for this row.
            General(7).identifier = "TypeOfTimeSync"       'GeneralInfo
            General(7).PrintName = "TimeSync"
            General(7).Comment = "0 = None,  1 = SPA,  2 = Minute puls"

            ' The Comment strings of the general entries become the descriptive text after column
            ' 40 in the REH file, so changing them changes the file output.
            General(8).identifier = "DistRecInst"      'GeneralInfo
            General(8).PrintName = "DistRecInst"
            General(8).Comment = "1 = Installed, 0 = Not installed, -1 = Not applicable"

            General(9).identifier = "EventRecInst"      'GeneralInfo
            General(9).PrintName = "EventRecInst"
            General(9).Comment = "1 = Installed, 0 = Not installed, -1 = Not applicable"

            General(10).identifier = "FaultLocInst"      'GeneralInfo
            General(10).PrintName = "FaultLocInst"
            General(10).Comment = "1 = Installed, 0 = Not installed, -1 = Not applicable"

            ' Index 11 triggers an extra LineLengthUnit line before it, and any negative value is
            ' written as -1.
            General(11).identifier = "LineLength"      'GeneralInfo
            General(11).PrintName = "LineLength"
            General(11).Comment = "Line length (km or mile), -1 = Not applicable"

            ' For index 12, ReadFileHDR replaces the value with "5" when the upper-cased text
            ' contains the marker it checks for.
            General(12).identifier = "DisRecPlatform"      'GeneralInfo
            General(12).PrintName = "DisRec"
            General(12).Comment = "0 = REOR, 1 = VICAN, 2 = SYSCON, 3 = REXALL, 4 = RET, 5 = REX6XX"

            General(13).identifier = "ThreePhaseIED"      'GeneralInfo
            General(13).PrintName = "ThreePhase"
            General(13).Comment = "0 = 1-phase Relay, 1 = 3-phase Relay"

            ' ReadFileHDR turns the frequency at index 14 into the code listed in this comment,
            ' except in GeneralInfo mode, where the number is kept as is.
            General(14).identifier = "SystemFreq"     'GeneralInfo
            General(14).PrintName = "LFreq"
            General(14).Comment = "0 = 50, 1 = 60, 2 = 16 2/3, 3 = 25 Hz"

            ' Indexes 15 to 18 keep short PrintNames, and those short names are the keys
            ' ReadFileREH later looks up.
            General(15).identifier = "TotalRecordingTime"         'RecorderInfo
            General(15).PrintName = "ttot"
            General(15).Comment = "Total Recording Time (ms)"

            ' "PreTrigRecordingTime" is also the start of "PreTrigRecordingTimeSetting" (index
            ' 19). Because the search is sequential, index 16 must come first so that it picks up
            ' the shorter entry's line.
            General(16).identifier = "PreTrigRecordingTime"         'RecorderInfo
            General(16).PrintName = "tpre"
            General(16).Comment = "Prefault Recording Time (ms)"

            General(17).identifier = "PostFaultRecordingTime"         'RecorderInfo
            General(17).PrintName = "tp1"
            General(17).Comment = "Postfault Time 1 (ms)"

            General(18).identifier = "RecordingTimeLimitSetting"         'RecorderInfo
            General(18).PrintName = "tlim"
            General(18).Comment = "Recording Time Limit Setting (ms)"

            ' Here PrintName equals identifier, so the REH key is the same as the XML name.
            General(19).identifier = "PreTrigRecordingTimeSetting"
            General(19).PrintName = "PreTrigRecordingTimeSetting"
            General(19).Comment = "PreTrig Recording Time Setting (ms)"

            General(20).identifier = "PostFaultRecordingTimeSetting"
            General(20).PrintName = "PostFaultRecordingTimeSetting"
            General(20).Comment = "PostFault Recording Time Setting (ms)"

            General(21).identifier = "SamplingFrequency"         'GeneralInfo
            General(21).PrintName = "SampleRate"
            General(21).Comment = "Sampling Rate (Hz)"

            General(22).identifier = "IEDsourceType"          'GeneralInfo
            General(22).PrintName = "SrcType"
            General(22).Comment = "Relay Type"

            General(23).identifier = "IEDmodVersionNo"          'GeneralInfo
            General(23).PrintName = "SrcVer"
            General(23).Comment = "Relay Version Number"

            General(24).identifier = "StationId"          'IED Info 
            General(24).PrintName = "StationId"
            General(24).Comment = "Station Name"

            General(25).identifier = "ObjectId"          'IED Info 
            General(25).PrintName = "ObjectId"
            General(25).Comment = "Bay Name"

            ' The XML name and the REH key differ here ("IEDid" versus "UnitId"); ReadFileHDR
            ' lists the XML name in GeneralInfo mode, while ReadFileREH lists the REH key.
            General(26).identifier = "IEDid"          'IED Info 
            General(26).PrintName = "UnitId"
            General(26).Comment = "Relay Name"

            General(27).identifier = "StationNumber"          'IED Info 
            General(27).PrintName = "StationNr"
            General(27).Comment = "Station Number"

            General(28).identifier = "ObjectNumber"          'IED Info 
            General(28).PrintName = "ObjectNr"
            General(28).Comment = "Bay Number"

            General(29).identifier = "IEDnumber"          'IED Info 
            General(29).PrintName = "UnitNr"
            General(29).Comment = "Relay Number"

            General(30).identifier = "ActiveSettingGroup"          'IED Info 
            General(30).PrintName = "ActiveSettingGroup"
            General(30).Comment = "Active Setting Group"

            ' Index 31 is written to the REH file, but ReadFileREH reads general entries only up
            ' to index 30.
            General(31).identifier = "IEDSerialNumber"          'IED Info 
            General(31).PrintName = "IEDSerialNumber"
            General(31).Comment = "IED Serial Number"


            'Analogue channels
            AnaChan(1).identifier = "channelno"
            AnaChan(1).PrintName = "#"
            AnaChan(1).ColumnHeaderName = "Analogue Channel Number"
            AnaChan(1).ColumnWidth = "140"

            ' Index 2 starts each REH channel line as "#value,"; index 1 is shown in the list view
            ' only.
            AnaChan(2).identifier = "<cfgindex>"
            AnaChan(2).PrintName = "cfgindex"
            AnaChan(2).ColumnHeaderName = "Cfg Index"
            AnaChan(2).ColumnWidth = "140"

            AnaChan(3).identifier = "channelid"
            AnaChan(3).PrintName = "id"
            AnaChan(3).ColumnHeaderName = "Name"
            AnaChan(3).ColumnWidth = "120"

            AnaChan(4).identifier = "channelinuse"
            AnaChan(4).PrintName = "InUse"
            AnaChan(4).ColumnHeaderName = "Active"
            AnaChan(4).ColumnWidth = "50"

            ' The primary rating at index 5 is the divisor for the percent values written for
            ' indexes 10 and 13.
            AnaChan(5).identifier = "primarytransformerrating"
            AnaChan(5).PrintName = "Prim"
            AnaChan(5).ColumnHeaderName = "Primary Transformer Rating"
            AnaChan(5).ColumnWidth = "140"

            AnaChan(6).identifier = "secondarytransformerrating"
            AnaChan(6).PrintName = "Sec"
            AnaChan(6).ColumnHeaderName = "Secondary Transformer Rating"
            AnaChan(6).ColumnWidth = "160"

            ' Index 7 is held back and written last on the REH line, after index 19.
            AnaChan(7).identifier = "ctdirection"
            AnaChan(7).PrintName = "CT-Earth"
            AnaChan(7).ColumnHeaderName = "CT-Earth"
            AnaChan(7).ColumnWidth = "55"

            AnaChan(8).identifier = "channeltype"
            AnaChan(8).PrintName = "Type"
            AnaChan(8).ColumnHeaderName = "Type"
            AnaChan(8).ColumnWidth = "55"

            AnaChan(9).identifier = "triglowstatus"
            AnaChan(9).PrintName = "TrigL"
            AnaChan(9).ColumnHeaderName = "Trig Low Status"
            AnaChan(9).ColumnWidth = "90"

            ' Index 10 (and 13) is written as a percentage of the primary rating rather than as
            ' the raw XML value.
            AnaChan(10).identifier = "triglowsetting"
            AnaChan(10).PrintName = "Low"
            AnaChan(10).ColumnHeaderName = "Trig Low Setting"
            AnaChan(10).ColumnWidth = "95"

            AnaChan(11).identifier = "triglowenable"
            AnaChan(11).PrintName = "EnabL"
            AnaChan(11).ColumnHeaderName = "Trig Low Enabled"
            AnaChan(11).ColumnWidth = "100"

            AnaChan(12).identifier = "trighighstatus"
            AnaChan(12).PrintName = "TrigH"
            AnaChan(12).ColumnHeaderName = "Trig High Status"
            AnaChan(12).ColumnWidth = "95"

            AnaChan(13).identifier = "trighighsetting"
            AnaChan(13).PrintName = "High"
            AnaChan(13).ColumnHeaderName = "Trig High Setting"
            AnaChan(13).ColumnWidth = "95"

            AnaChan(14).identifier = "trighighenable"
            AnaChan(14).PrintName = "EnabH"
            AnaChan(14).ColumnHeaderName = "Trig High Enabled"
            AnaChan(14).ColumnWidth = "100"

            AnaChan(15).identifier = "valueattrig"
            AnaChan(15).PrintName = "Val"
            AnaChan(15).ColumnHeaderName = "Value at Trig"
            AnaChan(15).ColumnWidth = "80"

            ' Index 16 is preceded on the REH line by a fixed "Res=0.005," pair.
            AnaChan(16).identifier = "pretrigrmsvalue"
            AnaChan(16).PrintName = "prRMS"
            AnaChan(16).ColumnHeaderName = "RMS Prefault Value"
            AnaChan(16).ColumnWidth = "105"

            AnaChan(17).identifier = "faultrmsvalue"
            AnaChan(17).PrintName = "poRMS"
            AnaChan(17).ColumnHeaderName = "RMS Fault Value"
            AnaChan(17).ColumnWidth = "95"

            AnaChan(18).identifier = "pretrigangle"
            AnaChan(18).PrintName = "prAng"
            AnaChan(18).ColumnHeaderName = "RMS Prefault Angle"
            AnaChan(18).ColumnWidth = "105"

            AnaChan(19).identifier = "faultangle"
            AnaChan(19).PrintName = "poAng"
            AnaChan(19).ColumnHeaderName = "RMS Fault Angle"
            AnaChan(19).ColumnWidth = "100"


            'Digital channels
            DigChan(1).identifier = "channelno"
            DigChan(1).PrintName = "#"
            DigChan(1).ColumnHeaderName = "Binary Channel Number"
            DigChan(1).ColumnWidth = "140"

            ' PrintName "channelno" only labels data; the REH line for binary channels starts from
            ' index 2 and writes no key for it.
            DigChan(2).identifier = "cfgindex"
            DigChan(2).PrintName = "channelno"
            DigChan(2).ColumnHeaderName = "Cfg Index"
            DigChan(2).ColumnWidth = "130"

            DigChan(3).identifier = "channelid"
            DigChan(3).PrintName = "id"
            DigChan(3).ColumnHeaderName = "Name"
            DigChan(3).ColumnWidth = "120"

            DigChan(4).identifier = "triglevelsetting"
            DigChan(4).PrintName = "Setting"
            DigChan(4).ColumnHeaderName = "Trig Level Setting"
            DigChan(4).ColumnWidth = "100"

            ' These identifiers are never searched for, so their exact text does not change how
            ' the XML is parsed.
            DigChan(5).identifier = "trigenable>"
            DigChan(5).PrintName = "Enabled"
            DigChan(5).ColumnHeaderName = "Trig Enabled"
            DigChan(5).ColumnWidth = "80"

            DigChan(6).identifier = "valueattrig"
            DigChan(6).PrintName = "Value"
            DigChan(6).ColumnHeaderName = "Value at Trig"
            DigChan(6).ColumnWidth = "80"

            DigChan(7).identifier = "trigstatus"
            DigChan(7).PrintName = "Trig"
            DigChan(7).ColumnHeaderName = "Trig Status"
            DigChan(7).ColumnWidth = "70"


            'Fault Locator
            Faultloc(1).identifier = "FaultLocCalculationStatus"    'FaultLoc 
            Faultloc(1).PrintName = "FaultLocStat"
            Faultloc(1).Comment = "0 = OK, 1 = Error, -1 = Not applicable"

            Faultloc(2).identifier = "FaultLocFaultedLoop"    'FaultLoc 
            Faultloc(2).PrintName = "FaultLocLoop"
            Faultloc(2).Comment = "0 = Not valid, 1 = L1-N, 2 = L2-N, 3 = L3-N, 4 = L1-L2, 5 = L2-L3, 6 = L3-L1, 7 = L1-L2-L3, -1 = Not applicable"

            Faultloc(3).identifier = "FaultLocDistanceToFault"    'FaultLoc 
            Faultloc(3).PrintName = "FaultLocDist"
            Faultloc(3).Comment = "Distance to fault(%), -1 = Not applicable"

            Faultloc(4).identifier = "FaultLocDirectionToFault"    'FaultLoc 
            Faultloc(4).PrintName = "FaultLocDir"
            Faultloc(4).Comment = "Fault direction, 0 = Not valid, 1 = Forward, 2 = Forward beyond range, -1 = Not applicable"


            'Event channels
            EventChan(1).identifier = "channelno"
            EventChan(1).PrintName = "#"
            EventChan(1).ColumnHeaderName = "Event Channel Number"
            EventChan(1).ColumnWidth = "140"

            ' The value at index 2 is split at its first comma into date and time, and the date is
            ' rebuilt with its parts in reverse order.
            EventChan(2).identifier = "datetime"
            EventChan(2).PrintName = "Time"
            EventChan(2).ColumnHeaderName = "Time"
            EventChan(2).ColumnWidth = "150"

            EventChan(3).identifier = "channelid"
            EventChan(3).PrintName = "Name"
            EventChan(3).ColumnHeaderName = "Name"
            EventChan(3).ColumnWidth = "120"

            EventChan(4).identifier = "statuschange"
            EventChan(4).PrintName = "Status"
            EventChan(4).ColumnHeaderName = "Status"
            EventChan(4).ColumnWidth = "100"

            'Relay Settings 
            'Zon 1
            Settings(1).identifier = "Zone1R1"
            Settings(1).PrintName = ""
            Settings(1).Comment = ""

            Settings(2).identifier = "Zone1X1"
            Settings(2).PrintName = ""
            Settings(2).Comment = ""

            Settings(3).identifier = "Zone1R0"
            Settings(3).PrintName = ""
            Settings(3).Comment = ""

            Settings(4).identifier = "Zone1X0"
            Settings(4).PrintName = ""
            Settings(4).Comment = ""

            Settings(5).identifier = "Zone1RFPE"
            Settings(5).PrintName = ""
            Settings(5).Comment = ""

            Settings(6).identifier = "Zone1RFPP"
            Settings(6).PrintName = ""
            Settings(6).Comment = ""

            Settings(7).identifier = "UBase"
            Settings(7).PrintName = ""
            Settings(7).Comment = ""

            Settings(8).identifier = "IBase"
            Settings(8).PrintName = ""
            Settings(8).Comment = ""

            'Zon 2
            Settings(9).identifier = "Zone2R1"
            Settings(9).PrintName = ""
            Settings(9).Comment = ""

            Settings(10).identifier = "Zone2X1"
            Settings(10).PrintName = ""
            Settings(10).Comment = ""

            Settings(11).identifier = "Zone2R0"
            Settings(11).PrintName = ""
            Settings(11).Comment = ""

            Settings(12).identifier = "Zone2X0"
            Settings(12).PrintName = ""
            Settings(12).Comment = ""

            Settings(13).identifier = "Zone2RFPE"
            Settings(13).PrintName = ""
            Settings(13).Comment = ""

            Settings(14).identifier = "Zone2RFPP"
            Settings(14).PrintName = ""
            Settings(14).Comment = ""

            'Zon 3
            Settings(15).identifier = "Zone3R1"
            Settings(15).PrintName = ""
            Settings(15).Comment = ""

            Settings(16).identifier = "Zone3X1"
            Settings(16).PrintName = ""
            Settings(16).Comment = ""

            Settings(17).identifier = "Zone3R0"
            Settings(17).PrintName = ""
            Settings(17).Comment = ""

            Settings(18).identifier = "Zone3X0"
            Settings(18).PrintName = ""
            Settings(18).Comment = ""

            Settings(19).identifier = "Zone3RFPE"
            Settings(19).PrintName = ""
            Settings(19).Comment = ""

            Settings(20).identifier = "Zone3RFPP"
            Settings(20).PrintName = ""
            Settings(20).Comment = ""

            'Zon 4
            Settings(21).identifier = "Zone4R1"
            Settings(21).PrintName = ""
            Settings(21).Comment = ""

            Settings(22).identifier = "Zone4X1"
            Settings(22).PrintName = ""
            Settings(22).Comment = ""

            Settings(23).identifier = "Zone4R0"
            Settings(23).PrintName = ""
            Settings(23).Comment = ""

            Settings(24).identifier = "Zone4X0"
            Settings(24).PrintName = ""
            Settings(24).Comment = ""

            Settings(25).identifier = "Zone4RFPE"
            Settings(25).PrintName = ""
            Settings(25).Comment = ""

            Settings(26).identifier = "Zone4RFPP"
            Settings(26).PrintName = ""
            Settings(26).Comment = ""

            'Zon 5
            Settings(27).identifier = "Zone5R1"
            Settings(27).PrintName = ""
            Settings(27).Comment = ""

            Settings(28).identifier = "Zone5X1"
            Settings(28).PrintName = ""
            Settings(28).Comment = ""

            Settings(29).identifier = "Zone5R0"
            Settings(29).PrintName = ""
            Settings(29).Comment = ""

            Settings(30).identifier = "Zone5X0"
            Settings(30).PrintName = ""
            Settings(30).Comment = ""

            Settings(31).identifier = "Zone5RFPE"
            Settings(31).PrintName = ""
            Settings(31).Comment = ""

            Settings(32).identifier = "Zone5RFPP"
            Settings(32).PrintName = ""
            Settings(32).Comment = ""

            ' Indexes 33 and 34 continue the Settings table after the zone blocks; the index
            ' numbers run on without a gap.
            Settings(33).identifier = "DirectionArgNegRes"
            Settings(33).PrintName = ""
            Settings(33).Comment = ""

            Settings(34).identifier = "DirectionArgDir"
            Settings(34).PrintName = ""
            Settings(34).Comment = ""

            'Phase Selection Logic
            Settings(35).identifier = "PhaseSelectionX1"
            Settings(35).PrintName = ""
            Settings(35).Comment = ""

            Settings(36).identifier = "PhaseSelectionX0"
            Settings(36).PrintName = ""
            Settings(36).Comment = ""

            Settings(37).identifier = "PhaseSelectionRFFwPP"
            Settings(37).PrintName = ""
            Settings(37).Comment = ""

            Settings(38).identifier = "PhaseSelectionRFRvPP"
            Settings(38).PrintName = ""
            Settings(38).Comment = ""

            Settings(39).identifier = "PhaseSelectionRFFwPE"
            Settings(39).PrintName = ""
            Settings(39).Comment = ""

            Settings(40).identifier = "PhaseSelectionRFRvPE"
            Settings(40).PrintName = ""
            Settings(40).Comment = ""

            'Load Encroatchment
            Settings(41).identifier = "LoadRLdFw"
            Settings(41).PrintName = ""
            Settings(41).Comment = ""

            Settings(42).identifier = "LoadRLdRv"
            Settings(42).PrintName = ""
            Settings(42).Comment = ""

            Settings(43).identifier = "LoadRArgLd"
            Settings(43).PrintName = ""
            Settings(43).Comment = ""

            'Fault Locator
            Settings(44).identifier = "FaultLocatorR1A"
            Settings(44).PrintName = ""
            Settings(44).Comment = ""

            Settings(45).identifier = "FaultLocatorX1A"
            Settings(45).PrintName = ""
            Settings(45).Comment = ""

            Settings(46).identifier = "FaultLocatorR1B"
            Settings(46).PrintName = ""
            Settings(46).Comment = ""

            Settings(47).identifier = "FaultLocatorX1B"
            Settings(47).PrintName = ""
            Settings(47).Comment = ""

            Settings(48).identifier = "FaultLocatorR1L"
            Settings(48).PrintName = ""
            Settings(48).Comment = ""

            Settings(49).identifier = "FaultLocatorX1L"
            Settings(49).PrintName = ""
            Settings(49).Comment = ""

            Settings(50).identifier = "FaultLocatorR0L"
            Settings(50).PrintName = ""
            Settings(50).Comment = ""

            Settings(51).identifier = "FaultLocatorX0L"
            Settings(51).PrintName = ""
            Settings(51).Comment = ""

            Settings(52).identifier = "FaultLocatorR0M"
            Settings(52).PrintName = ""
            Settings(52).Comment = ""

            Settings(53).identifier = "FaultLocatorX0M"
            Settings(53).PrintName = ""
            Settings(53).Comment = ""


            ' Index 54 is the last Settings entry filled, leaving index 55 empty.
            Settings(54).identifier = "FaultLocatorLineLength"
            Settings(54).PrintName = ""
            Settings(54).Comment = ""

            'Calculated data
            Calculated(1).identifier = "CalculatedFaultLocation"
            Calculated(1).PrintName = ""
            Calculated(1).Comment = ""

            Calculated(2).identifier = "FaultResistance"
            Calculated(2).PrintName = ""
            Calculated(2).Comment = ""

            Calculated(3).identifier = "PowerTransfer"
            Calculated(3).PrintName = ""
            Calculated(3).Comment = ""

            Calculated(4).identifier = "OperationStatus"
            Calculated(4).PrintName = ""
            Calculated(4).Comment = ""


            ' Reached only when every assignment succeeded, so the result is "OK".
            Return RetVal


        Catch exc As Exception

            ' The most likely failure here is an index past a caller's array bound; the message is
            ' logged and returned instead of thrown.
            WriteToLogFile(ErrorLogFile, "ZipConvert.GetHeaderInfo: " & exc.Message, True)
            Return exc.Message

        End Try


    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : ReadFileREH
    '
    'Parameter(s)      : HDRFile - File to read
    '                    Mode    - "GeneralInfo" or "ChannelInfo"
    '
    'Description       : Function to read the extracted REH file
    '
    '************************************************************************************************************

    Function ReadFileREH(ByVal HDRFile As String, ByVal Mode As String)
        ' Local tables again; ReadFileREH needs the PrintName and Comment values from
        ' GetHeaderInfo to build its lookup keys and comment column.
        Dim HDRGeneral(35) As HDRGeneral
        Dim AnaChan(19) As AnalogChannels
        Dim DigChan(7) As DigitalChannels
        Dim Faultloc(4) As FaultLocation
        Dim EventChan(4) As EventChannels
        Dim Settings(55) As RelaySettings
        Dim Calculated(10) As CalculatedData
        ' Holds the current list row; the variable name is the same as the Windows Forms control
        ' type but its type is ListViewItem.
        Dim ListView As ListViewItem
        Dim FileNum As Short
        Dim LineString As String
        ' Both arrays are replaced by Split results, so these declared sizes do not limit how many
        ' fields a line can have.
        Dim StringValue(5) As String
        Dim KeyValue(20) As String
        Dim RetVal As Object

        'Set return value
        ReadFileREH = "OK"

        Try
            ' Modes other than "GeneralInfo" and "ChannelInfo" fall through and return "OK"
            ' without reading anything.
            If Mode = "GeneralInfo" Then
                'Read general headerinfo
                RetVal = GetHeaderInfo(HDRGeneral, AnaChan, DigChan, Faultloc, EventChan, Settings, Calculated)
                If RetVal <> "OK" Then
                    ReadFileREH = RetVal
                    Exit Function
                End If

                'Fill listview with headerinfo
                For I = 1 To 30
                    ' The key is PrintName plus "=", which matches the "PrintName=value!" lines
                    ' written by ReadFileHDR; for index 15 the key is "ttot=". Any result other
                    ' than "OK" from ReadFile stops the loop and is returned.
                    RetVal = ReadFile(HDRFile, "=", HDRGeneral(I).PrintName & "=", HDRGeneral(I).Value, "Txt")
                    'Check the status of the function
                    If RetVal <> "OK" Then
                        ReadFileREH = RetVal
                        Exit Function
                    End If

                    ' Each general row shows three columns: REH key, value and comment.
                    ListView = GeneralInfo.ListView_General.Items.Add(HDRGeneral(I).PrintName)
                    ListView.SubItems.Add(HDRGeneral(I).Value)
                    ListView.SubItems.Add(HDRGeneral(I).Comment)

                Next

                'Fault Locator information
                For I = 1 To 4

                    ' Unlike the general loop, the key here is PrintName without a trailing "=".
                    RetVal = ReadFile(HDRFile, "=", Faultloc(I).PrintName, Faultloc(I).Value, "Txt")
                    'Check the status of the function
                    If RetVal <> "OK" Then
                        ReadFileREH = RetVal
                        Exit Function
                    End If

                    ListView = GeneralInfo.ListView_General.Items.Add(Faultloc(I).PrintName)
                    ListView.SubItems.Add(Faultloc(I).Value)
                    ListView.SubItems.Add(Faultloc(I).Comment)

                Next

            ElseIf Mode = "ChannelInfo" Then
                'Read .reh file channel info
                Dim CTEarthInOut As String = ""

                'Read CT-Earth direction (LocateAnalogue)
                RetVal = ReadFile(HDRFile, "=", "CT-Earth=", CTEarthInOut, "Txt")
                If RetVal <> "OK" Then
                End If
                ' A single CT-Earth value from the file applies to every analogue row. "1" shows
                ' In; anything else, including an empty value from a failed lookup, shows Out.
                If CTEarthInOut = "1" Then
                    CTEarthInOut = "In"
                Else
                    CTEarthInOut = "Out"
                End If

                ' FreeFile gives a file number not in use; it is closed at the end of this branch
                ' or in the Catch.
                FileNum = FreeFile()
                FileOpen(FileNum, HDRFile, OpenMode.Input)

                ' The whole file is scanned once. Section start markers trigger fixed-count reads
                ' of the lines that follow, and any other line is ignored.
                Do Until EOF(FileNum)
                    LineString = LineInput(FileNum)
                    If InStr(LineString, "-AnalogueChannels!") Then
                    End If

                    ' Exactly ten lines after the marker are read as analogue rows, whatever the
                    ' real channel count is. Each line needs at least 18 comma fields, or
                    ' KeyValue(J) goes out of range and the Catch ends the read.
                    If InStr(LineString, "+AnalogueChannels!") Then
                        'Read analogue channel info
                        For I = 1 To 10

                            ' Lines written by ReadFileHDR look like
                            ' "#cfg,id=..,InUse=..,Prim=..,Sec=..,Type=..,...". KeyValue(0) "#3"
                            ' splits on "#" into "" and "3", so the row caption is "3".
                            LineString = LineInput(FileNum)
                            KeyValue = Split(LineString, ",")
                            StringValue = Split(KeyValue(0), "#")
                            ListView = ChannelInfo.ListView_AnaChan.Items.Add(StringValue(1))
                            For J = 1 To 17
                                ' Each field is "key=value", and StringValue(1) is the part after
                                ' "="; a field with no "=" has no element 1 and throws.
                                StringValue = Split(KeyValue(J), "=")
                                If J = 2 Then       'InUse
                                    ' With Option Strict Off, the string is converted to a number
                                    ' for this comparison, so "1" and "1.0" both give Yes.
                                    If StringValue(1) = 1 Then
                                        StringValue(1) = "Yes"
                                    Else
                                        StringValue(1) = "No"
                                    End If

                                ElseIf J = 3 Then       'PrimRating
                                    ' InStr gives a position and any non-zero position counts as
                                    ' True. Only values with a decimal point are rounded.
                                    If InStr(StringValue(1), ".") Then
                                        Dim float As Single
                                        Dim integ As Integer
                                        ' Val reads the number with a dot as the decimal mark
                                        ' whatever the regional settings, and CInt rounds to the
                                        ' nearest integer (ties go to the even number). For
                                        ' example, "Prim=400.00" becomes "400".
                                        float = CSng(Val(StringValue(1)))
                                        integ = CInt(float)
                                        StringValue(1) = CStr(integ)
                                    End If
                                    ' KeyValue(5) is the "Type=" field of the REH line; Type=0
                                    ' makes the unit KV, and any other type makes it A.
                                    If KeyValue(5) = "Type=0" Then
                                        StringValue(1) = StringValue(1) & " KV"
                                    Else
                                        StringValue(1) = StringValue(1) & " A"
                                    End If

                                ElseIf J = 4 Then       'SecRating
                                    If InStr(StringValue(1), ".") Then
                                        Dim float As Single
                                        Dim integ As Integer
                                        If KeyValue(5) = "Type=0" Then
                                            ' For Type=0 the stored secondary value is in kV and
                                            ' is scaled back to volts; "Sec=0.11" gives 0.11 ×
                                            ' 1000 = 110, shown as "110 V".
                                            float = CSng(Val(StringValue(1)) * 1000)
                                        Else
                                            float = CSng(Val(StringValue(1)))
                                        End If
                                        integ = CInt(float)
                                        StringValue(1) = CStr(integ)
                                    End If
                                    If KeyValue(5) = "Type=0" Then
                                        StringValue(1) = StringValue(1) & " V"
                                    Else
                                        StringValue(1) = StringValue(1) & " A"
                                    End If

                                ElseIf J = 5 Then       'CT-Direction
                                    'add CTInOut code
                                    ListView.SubItems.Add(CTEarthInOut)

                                    ' The CT-Earth column is inserted just before this field's own
                                    ' column, so it sits between the secondary rating and this
                                    ' field in the list view.
                                    If StringValue(1) = "0" Then
                                        StringValue(1) = "Voltage"
                                    Else
                                        StringValue(1) = "Current"
                                    End If

                                ElseIf J = 6 Then       'Type 
                                    ' A zero here shows as an empty cell instead of "0".
                                    If StringValue(1) = "0" Then
                                        StringValue(1) = ""
                                    End If

                                ElseIf J = 8 Then       'Triglowstatus
                                    If StringValue(1) = "1" Then
                                        StringValue(1) = "Yes"
                                    Else
                                        StringValue(1) = "No"
                                    End If

                                ElseIf J = 9 Then       'Triglowsetting 
                                    If StringValue(1) = "0" Then
                                        StringValue(1) = ""
                                    End If

                                ElseIf J = 11 Then      'Triglowenabled
                                    If StringValue(1) = "1" Then
                                        StringValue(1) = "Yes"
                                    Else
                                        StringValue(1) = "No"
                                    End If

                                ElseIf J = 12 Then       'Trighighstatus
                                    ' These positions get a unit suffix chosen by the same Type=0
                                    ' test as the ratings.
                                    If KeyValue(5) = "Type=0" Then
                                        StringValue(1) = StringValue(1) & " KV"
                                    Else
                                        StringValue(1) = StringValue(1) & " A"
                                    End If

                                ElseIf J = 14 Then      'Trighighsetting 
                                    If KeyValue(5) = "Type=0" Then
                                        StringValue(1) = StringValue(1) & " KV"
                                    Else
                                        StringValue(1) = StringValue(1) & " A"
                                    End If

                                ElseIf J = 15 Then      'Valueattrig 
                                    If KeyValue(5) = "Type=0" Then
                                        StringValue(1) = StringValue(1) & " KV"
                                    Else
                                        StringValue(1) = StringValue(1) & " A"
                                    End If

                                ElseIf J = 16 Then   'Pretrigrmsvalue
                                    ' Rounds in the same way as the primary rating but adds no
                                    ' unit.
                                    If InStr(StringValue(1), ".") Then
                                        Dim float As Single
                                        Dim integ As Integer
                                        float = CSng(Val(StringValue(1)))
                                        integ = CInt(float)
                                        StringValue(1) = CStr(integ)
                                    End If

                                ElseIf J = 17 Then   'Faultrmsvalue
                                    If InStr(StringValue(1), ".") Then
                                        Dim float As Single
                                        Dim integ As Integer
                                        float = CSng(Val(StringValue(1)))
                                        integ = CInt(float)
                                        StringValue(1) = CStr(integ)
                                    End If

                                End If
                                ' Position 13 holds the fixed "Res=0.005" pair that ReadFileHDR
                                ' inserts, so it gets no list view column.
                                If J <> 13 Then
                                    ListView.SubItems.Add(StringValue(1))
                                End If

                            Next

                        Next
                    End If
                    ' Exactly 48 binary lines are read after the marker. Fields follow
                    ' ReadFileHDR's order: "#cfg", then id, Setting, Enabled, Value and Trig.
                    If InStr(LineString, "+DigitalChannels!") Then
                        'Read digital channel info
                        For J = 1 To 48

                            LineString = LineInput(FileNum)
                            KeyValue = Split(LineString, ",")
                            StringValue = Split(KeyValue(0), "#")
                            ListView = ChannelInfo.ListView_DigChan.Items.Add(StringValue(1))
                            For K = 1 To 5
                                StringValue = Split(KeyValue(K), "=")
                                ' Position 2 is the Setting field; "1" is shown as NO and anything
                                ' else as NC.
                                If K = 2 Then       ' NONC
                                    If StringValue(1) = "1" Then
                                        StringValue(1) = "NO"
                                    Else
                                        StringValue(1) = "NC"
                                    End If
                                End If
                                If K = 3 Then       ' Trigstatus
                                    If StringValue(1) = "1" Then
                                        StringValue(1) = "Yes"
                                    Else
                                        StringValue(1) = "No"
                                    End If
                                End If
                                ' Position 4 is the Value field; "1" is shown as Open and anything
                                ' else as Closed.
                                If K = 4 Then       'valueattrig
                                    If StringValue(1) = "1" Then
                                        StringValue(1) = "Open"
                                    Else
                                        StringValue(1) = "Closed"
                                    End If
                                End If
                                If K = 5 Then       'trigenable
                                    If StringValue(1) = "1" Then
                                        StringValue(1) = "Yes"
                                    Else
                                        StringValue(1) = ""
                                    End If
                                End If
                                ' Each of the five fields after the caption becomes one column, so
                                ' every binary line needs at least six comma fields.
                                ListView.SubItems.Add(StringValue(1))

                            Next

                        Next J
                    End If
                    ' Reads at most 150 event lines and stops early at the "-Event!" end marker.
                    If InStr(LineString, "+Event!") Then
                        For I = 1 To 150            '150 event records

                            LineString = LineInput(FileNum)
                            If InStr(LineString, "-Event!") Then
                                Exit For
                            End If

                            ' An event line looks like "#n,date time name status!". KeyValue(1)
                            ' split on spaces gives date, time, name and status, and the time
                            ' column is added before the date column.
                            KeyValue = Split(LineString, ",")
                            StringValue = Split(KeyValue(0), "#")
                            ListView = ChannelInfo.ListView_EventChan.Items.Add(StringValue(1))
                            StringValue = Split(KeyValue(1), " ")
                            ListView.SubItems.Add(StringValue(1))
                            ListView.SubItems.Add(StringValue(0))

                            ' Rows whose line contains this exact marker text show On, and every
                            ' other row shows Off. A channel name that contains a space moves the
                            ' status to a different split element but does not affect this test.
                            If InStr(LineString, "þOn!") Then
                                ListView.SubItems.Add("On")
                            Else
                                ListView.SubItems.Add("Off")
                            End If

                        Next
                    End If

                Loop

                ' Closes the file only on the ChannelInfo path, which is the only path that opens
                ' it.
                FileClose(FileNum)

            End If


        Catch exc As Exception

            ' Logs the error, returns the message, and also releases the file number if the
            ' ChannelInfo read had opened it.
            WriteToLogFile(ErrorLogFile, "ZipConvert.ReadFileREH: " & exc.Message, True)
            ReadFileREH = exc.Message
            FileClose(FileNum)

        End Try

    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : ReadFileHDR
    '
    'Parameter(s)      : HDRFile - XML header file to read
    '                    REHFile - REH file to append to
    '                    Mode    - "GeneralInfo", "ChannelInfo" or ""
    '
    'Description       : Function to convert XML to REH format and fill the listviews
    '
    '************************************************************************************************************

    Function ReadFileHDR(ByVal HDRFile As String, ByVal REHFile As String, ByVal Mode As String)
        ' The tables have the same sizes as in ConvertXMLtoREH, except Faultloc, which has one
        ' extra element.
        Dim HDRGeneral(35) As HDRGeneral
        Dim AnaChan(19) As AnalogChannels
        Dim DigChan(7) As DigitalChannels
        Dim Faultloc(5) As FaultLocation
        Dim EventChan(4) As EventChannels
        Dim Settings(55) As RelaySettings
        Dim Calculated(10) As CalculatedData
        Dim FileNum As Short
        Dim TempReh As Short
        ' Cursor into HDRGeneral: the general loop looks only for entry J and moves forward after
        ' each match. It is reused as a loop counter in later sections and reset to 1 for the
        ' fault-locator entries.
        Dim J As Short = 1
        Dim FoundFile As String
        Dim TextLine As String = ""
        Dim HDRLineString As String
        Dim KeyValue(10) As String
        ' True until the first row of a list view is added, so only that row gets the longer "=
        ' Cfg Index" caption.
        Dim Done As Boolean
        ' Holds the last trigger setting as a percentage of the primary rating; it is reused when
        ' the list view cell for index 10 or 13 is filled.
        Dim RE As Single
        Dim RetVal As Object
        Dim StartName As String = ""
        Dim DistDateFileName As String = ""
        Dim DistTime As String = ""
        ' Used both as a copy of the current XML line and as a scratch string for formatted list
        ' view text.
        Dim RelSet As String
        ' Despite its name, this holds the channeltype value of the current analogue line; "0"
        ' selects kV scaling and units.
        Dim FaultLocDir As String = ""
        Dim EmptyString As String = ""
        Dim ListItem As System.Windows.Forms.ListViewItem
        ' A placeholder item so ListItem is never Nothing before the first real row is created.
        Dim LV As New ListViewItem("item3", 0)

        ' Until a real row is added, SubItems calls go to this detached item and do not appear in
        ' any list view.
        ListItem = LV

        'Set return value
        ReadFileHDR = "OK"

        Try

            ' FreeFile gives the same number until that number is opened, so the HDR file must be
            ' opened before TempReh gets its own number.
            FileNum = FreeFile()            'Free file number
            If HDRFile <> "" Then
                ' Dir returns an empty string when nothing matches the path, which is treated as a
                ' missing file.
                FoundFile = Dir(HDRFile)          'Check for existence
                If FoundFile <> "" Then
                    FileOpen(FileNum, HDRFile, OpenMode.Input)
                    'Open export (REH) file
                    TempReh = FreeFile()
                    ' Append creates the REH file if it is missing and otherwise adds to its end.
                    FileOpen(TempReh, REHFile, OpenMode.Append)
                Else
                    ' Returns before any file is opened, so nothing needs closing here.
                    ReadFileHDR = "File not found: " & HDRFile            'Return value
                    Return ReadFileHDR
                End If
            Else
                ReadFileHDR = "File not found: " & HDRFile                'Return value 
                Return ReadFileHDR
            End If

            'Create HDR file struct 
            RetVal = GetHeaderInfo(HDRGeneral, AnaChan, DigChan, Faultloc, EventChan, Settings, Calculated)
            ' The tables must be filled before the scan, because both identifier matching and REH
            ' keys come from them.
            If RetVal <> "OK" Then
                ReadFileHDR = RetVal
                Exit Function
            End If

            ' The first line of the REH file carries the program version text taken from the
            ' splash screen label.
            PrintLine(TempReh, "This Disturbance is collected by DAP 640 " & SplashScreen1.Version.Text)
            PrintLine(TempReh, "")
            ' Every section is framed by "+Name!" and "-Name!" lines, and ReadFileREH later finds
            ' sections by these markers.
            PrintLine(TempReh, "+General!")

            'Write general info to REH file
            While Not EOF(FileNum)
                'Read line from the hdr file
                HDRLineString = LineInput(FileNum)

                'Find the end of the general information
                If InStr(HDRLineString, "</generals>") Then
                    ' At the end of the generals section the next section is opened, and one more
                    ' XML line is read and dropped so the analogue loop starts on the line after
                    ' it.
                    PrintLine(TempReh, "-General!")
                    PrintLine(TempReh, "")
                    PrintLine(TempReh, "+AnalogueChannels!")
                    HDRLineString = LineInput(FileNum)
                    Exit While
                End If

                ' Lines that do not contain the current identifier are skipped. If an identifier
                ' is missing from the XML, no later general entry is matched either.
                If InStr(HDRLineString, HDRGeneral(J).identifier) Then
                    ' Takes the quoted text after "value=" on this line; a parse failure is logged
                    ' and ends the general section early.
                    RetVal = GetXmlValue(HDRLineString, "value=", HDRGeneral(J).Value, "General")
                    If RetVal <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "ZipConvert." + RetVal, True)
                        Exit While
                    Else
                        If J = 2 Then            'Handling of trig date and time
                            ' Replaces the raw "day/month/year,time" value with "dd-mm-yy,time"
                            ' from ParseTimeDate. The literal "" arguments are passed ByRef to
                            ' temporaries, so their results are discarded.
                            RetVal = ParseTimeDate(HDRGeneral(J).Value, "/", DistDateFileName, "", "", HDRGeneral(J).Value)

                        ElseIf J = 7 Then           'CT-Earth not stored in XML file
                            ' Written before the TypeOfTimeSync line, so in the REH file CT-Earth
                            ' comes just before that entry. TAB(40) pads the output to column 40
                            ' before the comment.
                            PrintLine(TempReh, "CT-Earth=-1!", TAB(40), "1 = In  0 = Out, -1 = Not applicable")

                        ElseIf J = 11 Then         'Handling of Line length, LineLengthUnit not stored in XML file
                            ' The unit line comes before the length. "1.500000E+02" becomes
                            ' "150.00" and then has any comma replaced by a dot; any negative
                            ' value, such as "-1.000000E+00", is written as -1.
                            PrintLine(TempReh, "LineLengthUnit=0!", TAB(40), "Line length unit,  0 = km,  1 = mile,  -1 = Not applicable")
                            RetVal = Convert_E_format(HDRGeneral(J).Value, True)
                            If HDRGeneral(J).Value < 0 Then
                                HDRGeneral(J).Value = -1
                            Else
                                HDRGeneral(J).Value = Replace(HDRGeneral(J).Value, ",", ".")
                            End If

                        ElseIf J = 12 Then          'Recorder platform
                            ' UCase makes the marker test case-insensitive; values without the
                            ' marker are written unchanged.
                            If InStr(UCase(HDRGeneral(J).Value), "DISREC 5A") Then
                                HDRGeneral(J).Value = "5"
                            End If

                        ElseIf J = 14 Then       'Handling of E+xx format from XML file
                            ' After conversion, "5.000000E+01" reads "50.00" and maps to "0". The
                            ' tests run in order, so "16.67" maps to "2" and "25.00" maps to "3".
                            ' A value matching none of them keeps its number.
                            RetVal = Convert_E_format(HDRGeneral(J).Value, True)
                            ' In GeneralInfo mode the frequency stays numeric, both in the list
                            ' view and in the REH line written just below.
                            If Mode <> "GeneralInfo" Then
                                If InStr(HDRGeneral(J).Value, "50") Then
                                    HDRGeneral(J).Value = "0"
                                ElseIf InStr(HDRGeneral(J).Value, "60") Then
                                    HDRGeneral(J).Value = "1"
                                ElseIf InStr(HDRGeneral(J).Value, "16") Then
                                    HDRGeneral(J).Value = "2"
                                ElseIf InStr(HDRGeneral(J).Value, "25") Then
                                    HDRGeneral(J).Value = "3"
                                End If
                            End If

                        End If

                        ' The list view row is captioned with the XML identifier, while the REH
                        ' line uses PrintName.
                        If Mode = "GeneralInfo" Then
                            ListItem = GeneralInfo.ListView_General.Items.Add(HDRGeneral(J).identifier)
                            ListItem.SubItems.Add(HDRGeneral(J).Value)
                            If J = 7 Then      'Handling of TypeOfTimeSync
                                ListItem.SubItems.Add("Type of Time Synchronization")

                            ElseIf J = 14 Then
                                ListItem.SubItems.Add("System Frequency (Hz)")

                            Else
                                ListItem.SubItems.Add(HDRGeneral(J).Comment)
                            End If
                        End If

                        'Write line to file
                        PrintLine(TempReh, HDRGeneral(J).PrintName & "=" & HDRGeneral(J).Value & "!", TAB(40), HDRGeneral(J).Comment)

                    End If

                    ' Moves to the next entry only after a successful match, so the XML order must
                    ' follow the table order.
                    J = J + 1

                End If   'End of InStr

            End While    'While not EOF(FileNum)

            ' Resets the first-row flag for the analogue list view.
            Done = True

            'Read analogue channel info from HDR file
            While Not EOF(FileNum)

                'Read the end of the analogue channel information
                HDRLineString = LineInput(FileNum)
                ' Closes the analogue block, opens the binary block, and drops the line after the
                ' end tag, just as the general section does.
                If InStr(HDRLineString, "</analoguechannels>") Then
                    PrintLine(TempReh, "-AnalogueChannels!")
                    PrintLine(TempReh, "")
                    PrintLine(TempReh, "+DigitalChannels!")
                    HDRLineString = LineInput(FileNum)
                    Exit While
                End If

                'Read analogue channel type (0 = voltage)
                RelSet = HDRLineString
                ' General mode leaves the line it searches unchanged, so the copy in RelSet is
                ' enough here. The extracted channel type decides kV scaling and units for this
                ' line.
                RetVal = GetXmlValue(RelSet, "channeltype=", FaultLocDir, "General")
                If RetVal <> "OK" Then
                    WriteToLogFile(ErrorLogFile, "ZipConvert." + RetVal, True)
                    Exit While
                End If

                'Analogue channel info 
                For J = 1 To 19
                    ' In Channels mode, each call takes the next quoted value and cuts the line
                    ' after it, so the 19 calls use up 19 quoted values in order. For the line <ch
                    ' a="1" b="3" ...>, the first call gives "1" and the second gives "3".
                    RetVal = GetXmlValue(HDRLineString, "", AnaChan(J).Value, "Channels")
                    If RetVal <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "ZipConvert." + RetVal, True)
                        Exit While
                    Else
                        ' These indexes may arrive in E notation and are converted first; the
                        ' other indexes are used as they are.
                        If (J = 5 Or J = 6 Or J = 10 Or J = 13 Or J = 15 Or J = 16 Or J = 17 Or J = 18 Or J = 19) Then     'Handling of E+xx format from XML file
                            RetVal = Convert_E_format(AnaChan(J).Value, True)
                            If J = 5 Or J = 6 Or J = 15 Or J = 16 Or J = 17 Then
                                If FaultLocDir = "0" Then               ' KV
                                    ' Voltage values are stored in kV: "400000" becomes 400 and
                                    ' Format "F" gives "400.00"; a 110 V secondary becomes "0.11".
                                    AnaChan(J).Value = CStr(CSng(Val(AnaChan(J).Value)) / 1000)
                                    AnaChan(J).Value = Format(CSng(AnaChan(J).Value), "F")
                                    ' The REH file gets dot decimals, but the ChannelInfo list
                                    ' path keeps local formatting so that the CSng calls below
                                    ' parse the value with the same regional settings.
                                    If Mode <> "ChannelInfo" Then
                                        AnaChan(J).Value = Replace(AnaChan(J).Value, ",", ".")
                                    End If
                                Else
                                    AnaChan(J).Value = Format(CSng(AnaChan(J).Value), "F")
                                    If Mode <> "ChannelInfo" Then
                                        AnaChan(J).Value = Replace(AnaChan(J).Value, ",", ".")
                                    End If
                                End If
                            ElseIf J = 18 Or J = 19 Then
                                ' Angles are not scaled; only their decimal separator is changed
                                ' for the REH file.
                                If Mode <> "ChannelInfo" Then
                                    AnaChan(J).Value = Replace(AnaChan(J).Value, ",", ".")
                                End If
                            End If
                        End If

                        'Write analogue channel info to the reh file
                        If (J <> 1 And J <> 7 And J <> 10 And J <> 13 And J <> 16 And J <> 19) Then
                            ' Index 2 starts a new line and discards the previous channel's text.
                            ' Index 1 is never written, 7 is held back, 10 and 13 become
                            ' percentages, and 16 gets a Res pair in front of it.
                            If J = 2 Then
                                TextLine = "#" & AnaChan(2).Value & ","
                            Else
                                TextLine = TextLine & AnaChan(J).PrintName & "=" & AnaChan(J).Value & ","
                            End If

                        ElseIf J = 10 Or J = 13 Then
                            ' Percent of primary rating: a setting of 200 on a primary of
                            ' "2000.00" gives 200 / 2000 × 100 = 10. Single division by a zero
                            ' primary gives infinity or NaN rather than an exception.
                            RE = CSng(AnaChan(J).Value) / CSng(AnaChan(5).Value) * 100
                            TextLine = TextLine & AnaChan(J).PrintName & "=" & RE & ","

                        ElseIf J = 16 Then
                            ' Fixed resolution pair placed just before the pre-trigger RMS value;
                            ' ReadFileREH relies on it sitting at comma position 13.
                            TextLine = TextLine & "Res=0.005,"
                            TextLine = TextLine & AnaChan(J).PrintName & "=" & AnaChan(J).Value & ","

                        ElseIf J = 19 Then
                            TextLine = TextLine & AnaChan(J).PrintName & "=" & AnaChan(J).Value & ","
                            ' Index 7 (CT direction) is appended after index 19, so it becomes the
                            ' last key on the line.
                            TextLine = TextLine & AnaChan(7).PrintName & "=" & AnaChan(7).Value & ","
                        End If

                        'Fill the analogue channel info in the listview
                        If Mode = "ChannelInfo" Then
                            If J = 2 Then
                                ' Only the first analogue row says what the bracketed number
                                ' means; later rows show just the number.
                                If Done Then        'To show the correct channel in listview
                                    ListItem = ChannelInfo.ListView_AnaChan.Items.Add(AnaChan(1).Value & "     (" & AnaChan(J).Value & " = Cfg Index)")
                                    Done = False
                                Else
                                    ListItem = ChannelInfo.ListView_AnaChan.Items.Add(AnaChan(1).Value & "     (" & AnaChan(J).Value & ")")
                                End If

                            ElseIf J = 4 Then       'InUse
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add("No")
                                End If

                            ElseIf J = 5 Then       'Primary transformer
                                If FaultLocDir = "0" Then             ' KV
                                    ' Format "#" drops leading and trailing zeros, so 0.4 formats
                                    ' as "" and is shown as "0"; "400.00" becomes "400".
                                    RelSet = Format(CSng(AnaChan(J).Value), "#")
                                    If RelSet = "" Then
                                        RelSet = "0"
                                    End If
                                    ListItem.SubItems.Add(RelSet & " KV")
                                Else
                                    RelSet = Format(CSng(AnaChan(J).Value), "#")
                                    If RelSet = "" Then
                                        RelSet = "0"
                                    End If
                                    ListItem.SubItems.Add(RelSet & " A")
                                End If

                            ElseIf J = 6 Then       'Secondary transformer
                                If FaultLocDir = "0" Then             ' KV
                                    ' Converts the kV secondary back to volts for display: 0.11 ×
                                    ' 1000 gives "110 V".
                                    RelSet = Format(CSng(AnaChan(J).Value) * 1000, "#")
                                    If RelSet = "" Then
                                        RelSet = "0"
                                    End If
                                    ListItem.SubItems.Add(RelSet & " V")
                                Else
                                    RelSet = Format(CSng(AnaChan(J).Value), "#")
                                    If RelSet = "" Then
                                        RelSet = "0"
                                    End If
                                    ListItem.SubItems.Add(RelSet & " A")
                                End If

                            ElseIf J = 7 Then       'CT-Earth
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("In")
                                Else
                                    ListItem.SubItems.Add("Out")
                                End If

                            ElseIf J = 8 Then       ' Type
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Current")
                                Else
                                    ListItem.SubItems.Add("Voltage")
                                End If

                            ElseIf J = 9 Then       ' TrigLowStatus 
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add(" ")
                                End If

                            ElseIf J = 10 Then       ' TrigLowSetting 
                                ' Uses the RE computed for this same index earlier in this pass; a
                                ' percentage of zero shows as a blank cell.
                                If CStr(RE) <> "0" Then
                                    ListItem.SubItems.Add(RE & " %")
                                Else
                                    ListItem.SubItems.Add(" ")
                                End If

                            ElseIf J = 11 Then       ' TrigLowEnabled 
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add("No")
                                End If

                            ElseIf J = 12 Then       ' TrigHighStatus 
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add(" ")
                                End If

                            ElseIf J = 13 Then       ' TrigHighSetting 
                                If CStr(RE) <> "0" Then
                                    ListItem.SubItems.Add(RE & " %")
                                Else
                                    ListItem.SubItems.Add(" ")
                                End If

                            ElseIf J = 14 Then       ' TrigHighEnabled 
                                If AnaChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add("No")
                                End If

                            ElseIf J = 15 Then       ' ValueAtTrig 
                                If FaultLocDir = "0" Then             ' KV
                                    ListItem.SubItems.Add(AnaChan(J).Value & " KV")
                                Else
                                    ListItem.SubItems.Add(AnaChan(J).Value & " A")
                                End If

                            ElseIf J = 16 Then       ' PreTrigRMSValue
                                If FaultLocDir = "0" Then             ' KV
                                    ListItem.SubItems.Add(AnaChan(J).Value & " KV")
                                Else
                                    ListItem.SubItems.Add(AnaChan(J).Value & " A")
                                End If

                            ElseIf J = 17 Then       ' FaultRMSValue 
                                If FaultLocDir = "0" Then             ' KV
                                    ListItem.SubItems.Add(AnaChan(J).Value & " KV")
                                Else
                                    ListItem.SubItems.Add(AnaChan(J).Value & " A")
                                End If

                            ElseIf J = 18 Then       ' PreTrigAngle 
                                RelSet = Format(CSng(AnaChan(J).Value), "#")
                                If RelSet = "" Then
                                    RelSet = "0"
                                End If
                                ListItem.SubItems.Add(RelSet)

                            ElseIf J = 19 Then       ' FaultAngle 
                                RelSet = Format(CSng(AnaChan(J).Value), "#")
                                If RelSet = "" Then
                                    RelSet = "0"
                                End If
                                ListItem.SubItems.Add(RelSet)

                            Else
                                ListItem.SubItems.Add(AnaChan(J).Value)
                            End If
                        End If

                    End If

                Next J

                ' One REH line is written for each XML line read in this section before the end
                ' tag.
                PrintLine(TempReh, TextLine)

            End While   'While not EOF(FileNum)

            'Fill listview with digital channel info from HDR file
            Done = True

            ' Binary section: same pattern as the analogue section, with seven positional values
            ' on each line and no scaling.
            While Not EOF(FileNum)
                HDRLineString = LineInput(FileNum)
                If InStr(HDRLineString, "</binarychannels>") Then
                    PrintLine(TempReh, "-DigitalChannels!")
                    PrintLine(TempReh, "")
                    PrintLine(TempReh, "+Fault Location!")
                    HDRLineString = LineInput(FileNum)
                    Exit While
                End If

                For J = 1 To 7
                    RetVal = GetXmlValue(HDRLineString, "", DigChan(J).Value, "Channels")
                    If RetVal <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "ZipConvert." + RetVal, True)
                        Exit While
                    Else
                        ' Index 1 is left out of the REH line; index 2 starts the line and the
                        ' others follow as "PrintName=value," pairs.
                        If J <> 1 Then
                            If J = 2 Then
                                TextLine = "#" & DigChan(2).Value & ","
                            Else
                                TextLine = TextLine & DigChan(J).PrintName & "=" & DigChan(J).Value & ","
                            End If
                        End If
                        If Mode = "ChannelInfo" Then
                            If J = 2 Then
                                If Done Then        'To show the correct channel in listview
                                    ListItem = ChannelInfo.ListView_DigChan.Items.Add(DigChan(1).Value & "     (" & DigChan(J).Value & " = Cfg Index)")
                                    Done = False
                                Else
                                    ListItem = ChannelInfo.ListView_DigChan.Items.Add(DigChan(1).Value & "     (" & DigChan(J).Value & ")")
                                End If

                            ElseIf J = 4 Then               'NOCN
                                ' The list column is chosen by table index, so "1" at index 4 is
                                ' shown as NO and any other value as NC.
                                If DigChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("NO")
                                Else
                                    ListItem.SubItems.Add("NC")
                                End If
                            ElseIf J = 5 Then               'TrigStatus
                                If DigChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add("No")
                                End If
                            ElseIf J = 6 Then               'ValueAtTrig
                                If DigChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Open")
                                Else
                                    ListItem.SubItems.Add("Closed")
                                End If
                            ElseIf J = 7 Then               'TrigEnabled
                                If DigChan(J).Value = "1" Then
                                    ListItem.SubItems.Add("Yes")
                                Else
                                    ListItem.SubItems.Add(" ")
                                End If
                            Else
                                ListItem.SubItems.Add(DigChan(J).Value)
                            End If
                        End If

                    End If

                Next J

                ' Every XML line read before the end tag produces one REH line.
                PrintLine(TempReh, TextLine)

            End While   'While not EOF(FileNum)

            ' Restarts the cursor so fault-location lines fill Faultloc from index 1.
            J = 1
            While Not EOF(FileNum)

                'Fault Locator information
                HDRLineString = LineInput(FileNum)
                ' Closes the fault block, opens the event block, and drops the line after the end
                ' tag.
                If InStr(HDRLineString, "</faultlocations>") Then
                    PrintLine(TempReh, "-Fault Location!")
                    PrintLine(TempReh, "")
                    PrintLine(TempReh, "+Event!")
                    HDRLineString = LineInput(FileNum)
                    Exit While
                End If

                ' Lines that mention FaultLocFaultType are skipped and do not use up a Faultloc
                ' index.
                If InStr(HDRLineString, "FaultLocFaultType") Then
                Else
                    ' Every other line in this section is read as "value=" and stored at the next
                    ' index. A fifth such line would go into the spare fifth element of Faultloc.
                    RetVal = GetXmlValue(HDRLineString, "value=", Faultloc(J).Value, "General")
                    If RetVal <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "ZipConvert." + RetVal, True)
                        Exit While
                    Else

                        ' Turns E notation into fixed decimals. The result is not checked, so a
                        ' failed conversion keeps the raw text.
                        RetVal = Convert_E_format(Faultloc(J).Value, True)

                        If Mode = "GeneralInfo" Then

                            'Fill listview with Fault Locator info
                            ListItem = GeneralInfo.ListView_General.Items.Add(Faultloc(J).identifier)
                            ListItem.SubItems.Add(Faultloc(J).Value)
                            ListItem.SubItems.Add(Faultloc(J).Comment)
                        End If

                        'Write line to file
                        PrintLine(TempReh, Faultloc(J).PrintName & "=" & Faultloc(J).Value & "!", TAB(40), Faultloc(J).Comment)
                        ' Advances only after a line was stored and written.
                        J = J + 1
                    End If
                End If

            End While   'While not EOF(FileNum)

            ' Every line up to the events end tag is read as an event record; the opening line was
            ' already dropped by the fault section.
            While Not EOF(FileNum)

                HDRLineString = LineInput(FileNum)
                If InStr(HDRLineString, "</events>") Then
                    PrintLine(TempReh, "-Event!")
                    Exit While
                End If

                For J = 1 To 4
                    ' Four quoted values are taken in order. Exit While inside the For leaves the
                    ' whole event loop, not just the For.
                    RetVal = GetXmlValue(HDRLineString, "", EventChan(J).Value, "Channels")
                    If RetVal <> "OK" Then
                        WriteToLogFile(ErrorLogFile, "ZipConvert." + RetVal, True)
                        Exit While
                    End If
                Next

                'Handling of Date and Time
                Dim PosQuota As Short

                ' The date-time value must contain a comma. Without one, StartName and DistTime
                ' keep their values from the previous event (empty for the first event, where the
                ' split below then has too few parts and the Catch ends the read).
                PosQuota = InStr(EventChan(2).Value, ",")              'Handling of different date and time format (used by REOR)
                If PosQuota Then
                    StartName = Left(EventChan(2).Value, PosQuota - 1)
                    DistTime = Mid(EventChan(2).Value, PosQuota + 1)
                End If
                KeyValue = Split(StartName, "/")                 'date as format --> yymmdd

                ' The date parts are reversed: "a/b/c" becomes "c-b-a", so a day/month/year date
                ' is written year first.
                StartName = KeyValue(2) & "-" & KeyValue(1) & "-" & KeyValue(0)
                EventChan(2).Value = StartName & " " & DistTime

                'Write line to file
                TextLine = "#" & EventChan(1).Value & "," & EventChan(2).Value & " " & EventChan(3).Value & " " & EventChan(4).Value & "!"
                ' Written as "#n,date time name status!", the layout that ReadFileREH splits on
                ' the comma and on spaces.
                PrintLine(TempReh, TextLine)

                ' The list view columns are name, then date-time, then status, which is a
                ' different order from the REH line.
                If Mode = "ChannelInfo" Then
                    'Fill ListView with Event Chan
                    ListItem = ChannelInfo.ListView_EventChan.Items.Add(EventChan(1).Value)
                    ListItem.SubItems.Add(EventChan(3).Value)      'Name
                    ListItem.SubItems.Add(EventChan(2).Value)      'Date and time
                    ListItem.SubItems.Add(EventChan(4).Value)      'Status
                End If

            End While   'While not EOF(FileNum)

            PrintLine(TempReh, "")
            ' The ExportInfo block repeats the four fault-location values on one comma-separated
            ' line after a parameter-name line.
            PrintLine(TempReh, "+ExportInfo!")

            'Use a dot as decimal symbol in the fault distance
            Dim TempPos As Short
            ' Changes only a comma decimal mark in the distance to a dot, so the comma-separated
            ' export line keeps exactly four fields.
            TempPos = InStr(Faultloc(3).Value, ",")
            If TempPos Then
                Faultloc(3).Value = Replace(Faultloc(3).Value, ",", ".")
            End If

            PrintLine(TempReh, "!Parameters: FaultLocStat, FaultLocLoop, FaultLocDist, FaultLocDir")
            PrintLine(TempReh, Faultloc(1).Value & "," & Faultloc(2).Value & "," & Faultloc(3).Value & "," & Faultloc(4).Value)

            PrintLine(TempReh, "-ExportInfo!")

            ' Reached only when every section has been processed, or when the file ends; both
            ' files are closed.
            FileClose(FileNum)
            FileClose(TempReh)

        Catch exc As Exception

            WriteToLogFile(ErrorLogFile, "ZipConvert.ReadFileHDR: " & exc.Message, True)
            ReadFileHDR = exc.Message
            ' Closes both file numbers after any exception, including one thrown part-way through
            ' writing the REH file.
            FileClose(FileNum)
            FileClose(TempReh)

        End Try

    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : GetXmlValue
    '
    'Called by()       : ReadFileHDR 
    '
    'Parameter(s)      : LineString   - String to search in
    '                    Identifier   - Identifier string
    '                    SearchValue  - Found value
    '                    Mode         - "General" or "Channels"
    '
    'Description       : Function to get  xml value from string
    '
    '************************************************************************************************************
    Public Function GetXmlValue(ByRef LineString As String, ByVal Identifier As String, ByRef SearchValue As String, ByVal Mode As String)

        ' Positions are Short, so a line longer than 32767 characters overflows and ends in the
        ' Catch.
        Dim StartPos As Short
        Dim EndPos As Short
        Dim Quotes As String = """"

        'Set return value
        GetXmlValue = "OK"

        Try

            ' General mode: for <x value="12">, "value=" is found at position 4. Mid from position
            ' 5 gives alue="12">, and skipping Len("value=") = 6 more characters gives 12">. Left
            ' up to the quote gives "12". The +1 and the length skip together step over the
            ' identifier and the opening quote.
            If Mode = "General" Then
                'Search for identifier in LineString
                StartPos = InStr(LineString, Identifier)
                SearchValue = Mid(LineString, StartPos + 1)
                SearchValue = Mid(SearchValue, Len(Identifier) + 1)
                EndPos = InStr(SearchValue, Quotes)
                'Get the value
                SearchValue = Left(SearchValue, EndPos - 1)
                ' General mode never changes LineString, so the same line can be searched again
                ' for another identifier.
                Exit Function
            ElseIf Mode = "Channels" Then
                ' Channels mode: for a="1" b="2", the first call returns "1" and leaves b="2" in
                ' LineString for the next call. If no quote pair is left, Left gets a negative
                ' length and throws, and the message is returned.
                StartPos = InStr(LineString, Quotes)
                LineString = Mid(LineString, StartPos + 1)
                EndPos = InStr(LineString, Quotes)
                SearchValue = Left(LineString, EndPos - 1)
                LineString = Mid(LineString, EndPos + 1)
            End If

        Catch exc As Exception
            WriteToLogFile(ErrorLogFile, "ZipConvert.GetXmlValue: " & exc.Message, True)
            GetXmlValue = exc.Message
        End Try

    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : ParseTimeDate
    '
    'Called by()       : ReadFileHDR 
    '
    'Parameter(s)      : SearchItem  - Date an time information 
    '                    Identifier  - Date separator
    '                    DistDateFileName  - Date parted, ready to be used
    '                    DistDateListView - Date for listview 
    '                    DistTime    - Time
    '                    DistDateTime - date and time to reh file
    '
    'Description       : Function to realocate date and time information in REH file. 
    '                    The date format in viewer is yymmdd
    '
    '************************************************************************************************************
    Function ParseTimeDate(ByVal SearchItem As String, ByVal Identifier As String, ByRef DistDateFileName As String, _
                           ByRef DistDateListView As String, ByRef DistTime As String, ByRef DistDateTime As String)

        ' Splits "date,time" at the first comma, then rearranges the "/"-separated date parts into
        ' three outputs: a compact name, a dashed list form, and the REH date-time.
        Dim i As Integer
        Dim StrArray(10) As String
        Dim DistDate As String = ""
        ParseTimeDate = "OK"

        Try

            i = InStr(SearchItem, ",")
            ' With no comma, only a log entry is made, and DistDateFileName keeps whatever the
            ' caller passed. An empty value then leaves too few parts for the indexing below, and
            ' the Catch returns the message.
            If i Then
                DistDateFileName = Left(SearchItem, i - 1)
                DistTime = Mid(SearchItem, i + 1)
            Else
                WriteToLogFile(ErrorLogFile, "ZipConvert.Identifier not found ':'", True)
            End If

            StrArray = Split(DistDateFileName, Identifier)

            ' A year longer than two characters loses its first two: parts [dd, mm, yyyy] give
            ' "yymmdd" and "yy-mm-dd".
            If Identifier = "/" And StrArray(2).Length > 2 Then
                DistDateFileName = Mid(StrArray(2), 3) & StrArray(1) & StrArray(0)
                DistDateListView = Mid(StrArray(2), 3) & "-" & StrArray(1) & "-" & StrArray(0)
            Else
                DistDateFileName = StrArray(2) & StrArray(1) & StrArray(0)
                DistDateListView = StrArray(2) & "-" & StrArray(1) & "-" & StrArray(0)
            End If

            ' The REH form keeps the order day-month-two-digit-year, so "dd/mm/yyyy,time" becomes
            ' "dd-mm-yy,time".
            DistDate = StrArray(0) & "-" & StrArray(1) & "-" & Mid(StrArray(2), 3)
            DistDateTime = DistDate & "," & DistTime

        Catch exc As Exception
            WriteToLogFile(ErrorLogFile, "ZipConvert.ParseTimeDate: " & exc.Message, True)
            ParseTimeDate = exc.Message
        End Try

    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : Convert_E_format
    '
    'Called by()       : ReadFileHDR 
    '
    'Parameter(s)      : E_formatString  - String to be converted
    '                    Truncate        - True = Truncate
    '                                      False = Do not truncate
    '
    'Description       : Function to convert values in E-format to normal formats
    '
    '************************************************************************************************************
    Function Convert_E_format(ByRef E_formatString As String, ByVal Truncate As Boolean)

        Dim RetVal As Object
        Dim CheckSymbol As String = ""

        'Set return value
        Convert_E_format = "OK"

        Try
            Dim i As Integer
            ' Only strings that contain an upper-case E and are numeric are converted. Anything
            ' else, such as "50" or "abc", is left unchanged and the result is "OK".
            i = InStr(E_formatString, "E")
            If i = 0 Or Not IsNumeric(E_formatString) Then
                Exit Function
            End If

            ' Val reads "1.500000E+02" as 150 with a dot decimal mark whatever the culture. CStr
            ' then gives "150", and Format "F" gives "150.00" (or "150,00" under comma-decimal
            ' regional settings).
            E_formatString = CStr(Val(E_formatString))
            E_formatString = Format(CSng(E_formatString), "F")

        Catch exc As Exception
            WriteToLogFile(ErrorLogFile, "ZipConvert.Convert_E_format: " & exc.Message, True)
            Convert_E_format = exc.Message
        End Try

    End Function

    '************************************************************************************************************
    'Ctrl.Name()       : CheckLocalDecimalSymbol
    '
    'Parameter(s)      : DecimalSymbol --> Finally DecimalSymbol indicate which symbol to use as decimalsymbol
    '
    'Description       : Function to find out the local decimal symbol to the Regional settings in Control Panel.
    '
    '************************************************************************************************************
    Function CheckLocalDecimalSymbol(ByRef DecimalSymbol As String)

        ' Infers the culture's decimal mark by parsing a fixed E-notation string whose value is
        ' 1000 when a dot is the decimal mark.
        Dim SettingSymbol As Double
        Dim EvSymbol As String = "1.000000E+03"

        CheckLocalDecimalSymbol = "OK"

        Try

            SettingSymbol = CDbl(EvSymbol)      'When value is converted to a double, a fault may be rised depending on 
            'actual local decimal symbol used.
            'To check this, a silent error convertion is made from a STRING to a DOUBLE.
            'IF CDbl works, the local decimal symbol is a DOT, this due to the fact that only a number can be converted to 
            'a DOUBLE.

            'Check the decimal symbol used
            If SettingSymbol = 1000 Then                            'Check the "value"  
                ' Any other parsed value means Comma. If the parse throws, DecimalSymbol keeps the
                ' caller's value and the exception message is returned.
                DecimalSymbol = "Dot"
            Else
                DecimalSymbol = "Comma"
            End If

        Catch exc As Exception
            WriteToLogFile(ErrorLogFile, "ZipConvert.CheckLocalDecimalSymbol: " & exc.Message, True)
            CheckLocalDecimalSymbol = exc.Message
        End Try

    End Function

    ''' <summary>
    ''' Decompresses a GZip file at path into a new file with ".txt" appended to the full name, for
    ''' example "a.gz" to "a.gz.txt". File.Create overwrites any existing output.
    ''' </summary>
    Public Sub UncompressFile(ByVal path As String)
        Dim sourceFile As FileStream = File.OpenRead(path)
        Dim destinationFile As FileStream = File.Create(path + ".txt")

        ' Because the uncompressed size of the file is unknown, 
        ' we are using an arbitrary buffer size.
        Dim buffer As Byte()
        Dim n As Integer

        ' New Byte(4096) declares an upper bound, so the buffer holds 4097 bytes.
        buffer = New Byte(4096) {}

        Try
            ' leaveOpen is False, so disposing the GZipStream at End Using also closes sourceFile;
            ' the later Close on the already closed stream does nothing harmful.
            Using input As GZipStream = New GZipStream(sourceFile, CompressionMode.Decompress, False)
                Console.WriteLine("Decompressing {0} to {1}.", sourceFile.Name, destinationFile.Name)
                ' The first block is read before the loop. The final Write after the last Read has
                ' n = 0 and writes nothing, so the output ends exactly at the end of the data.
                n = input.Read(buffer, 0, buffer.Length)
                destinationFile.Write(buffer, 0, n)
                While n > 0
                    n = input.Read(buffer, 0, buffer.Length)
                    destinationFile.Write(buffer, 0, n)
                End While
            End Using
        Finally
            ' The output file is closed even when decompression throws; the exception still goes
            ' to the caller.
            destinationFile.Close()
        End Try

        ' Runs only when decompression finished without an exception.
        sourceFile.Close()

    End Sub


End Module
