' Holds the program's shared state and constants: radio type and memory map codes that DiskLayer's
' readData sets, file record buffers, dialog objects, port bookkeeping and bit masks. Other
' modules read and write these fields directly. A value set during a file load therefore persists
' until the next load changes it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module GlobalData

    Public Const MyDebug As Boolean = False
    Public Const PROGDELAY As Short = 15
    ''' <summary>
    ''' Six distinct single bits, so they can be combined with Or and tested with And within one
    ''' byte.
    ''' </summary>
    Public Const DTX142RXDQCENA As Short = &H80s
    Public Const DTX142RXDQCINV As Short = &H40s
    Public Const DTX142RXDQC9 As Short = &H20s
    Public Const DTX142TXDQCENA As Short = &H10s
    Public Const DTX142TXDQCINV As Short = &H8s
    Public Const DTX142TXDQC9 As Short = &H4s
    ''' <summary>
    ''' Value of bit 8, the first bit above a byte.
    ''' </summary>
    Public Const BIT9 As Short = 256
    Public CurrComPort As Short 'last known com port which was prviously connected...meaning that it
    'shows up in dropdown list
    Public CurrFingerCode As String
    Public ProgCfg As Byte
    Public Auto_Read As Boolean
    Public CommErr As Boolean
    Public Const NO_PORT_SELECTED As Short = 99
    Public Const CONV_SYS_TYPE As Short = 1
    'the normal system not part of a "scan" system
    Public Const CONVSCAN_SYS_TYPE As Short = 7
    Public Const CONVWXSCAN_SYS_TYPE As Short = 8
    Public Const NONE_SYS_TYPE As Short = 0
    Public Const MAX_SCANNED_SYSTEMS As Short = 10
    Public Const Narrow As Short = 1
    Public Const Wide As Short = 0
    Public CommTOTExpired As Boolean
    Public Const LastCom As Short = 9
    Public Const vbDkGreen As Integer = &H6000
    Public Const NO_ACTIVE_ZONES As Short = 0
    Public Const START_OF_DATA As Integer = 0
    Public Const END_OF_DATA As Integer = 256
    Public Const LAST_CTCSS_QC_CODE As Short = 51
    ''' <summary>
    ''' An upper bound of 83 gives 84 entries, indexes 0 to 83.
    ''' </summary>
    Public DQCTable(83) As Short
    Public Const BD_PW As String = "PLACEHOLDER_PASSWORD"
    Public LastPW As String
    Public Const NTABS As Integer = 14
    Public Const NTABS2 As Integer = 28
    Public Const NTABS3 As Integer = 32
    Public Const NTABS4 As Integer = 55
    Public FWRev As Single
    Public STANDALONE As Boolean
    ''' <summary>
    ''' Set by readData after the high bit of the file's type byte is masked off.
    ''' </summary>
    Public RadioType As Byte
    Public Const SST454 As Short = 1
    Public Const RTX454 As Short = 2
    Public Const JMX444 As Short = 3
    Public Const JMX141 As Short = 4
    Public Const SST444 As Short = 5
    Public Const SST444X As Short = 6
    Public Const JMX141X As Short = 7
    Public Const PBS446D As Short = 9
    Public Const DTX142 As Short = 11
    Public Const DTX142B As Short = 21
    Public Const DTX142C As Short = 22
    Public Const DTX145A As Short = 30
    Public Const DTX446 As Short = &H2Ds
    Public Const DTX145B As Short = 48
    Public MemMapID As Short
    ''' <summary>
    ''' In decimal these are 5, 30, 40, 50, 60 and 65, the same IDs that readData stores in
    ''' MemMapID.
    ''' </summary>
    Public Const SST444V600 As Short = &H5s
    Public Const JMX141V460 As Short = &H1Es
    Public Const DTX142V460 As Short = &H28s
    Public Const DTX142V500 As Short = &H32s
    Public Const DTX145V560 As Short = &H3Cs
    Public Const DTX145BV560 As Short = &H41s
    ''' <summary>
    ''' The character at zero-based index n is the hex digit of n, for n from 0 to 15.
    ''' </summary>
    Public Const DTMFstr As String = "0123456789ABCDEF"
    Public Const cmd_Rd_Firm As String = "*06"
    Public Const cmd_Rd_Model As String = "*07"
    Public Const cmd_Dmp_EE_Term As String = "*08"
    Public Const VHFBBLowFreq As Single = 150!
    Public Const VHFBBHighFreq As Single = 170!
    Public Const UHFBBLowFreq As Single = 450!
    Public Const UHFBBHighFreq As Single = 470!
    ''' <summary>
    ''' After readData this holds the trimmed name, rewritten to its hyphenated form when listed.
    ''' </summary>
    Public ModelName As String
    Public BaseStation As Boolean
    Public VHFmodel As Boolean
    Public DTOnly As Boolean
    Public WideAllowBit As Boolean
    Public fmax As Integer
    Public AvComPortsStr As String
    Public comavail As Boolean
    Public AnyFreq As Boolean
    Public HaveNarrowBand As String
    Public Chan2Copy As Short
    Public AvComPorts(256) As String
    Public FileName As String
    Public ModelDescription As String
    Public Model As Byte
    ''' <summary>
    ''' Set by nothing: readData stores map IDs 60 and 65 in MemMapID too.
    ''' </summary>
    Public mem_map_id As Integer
    Public MyLength As Integer
    Public OldValue As String
    Public Const HEXstr As String = "0123456789ABCDEF"
    Public IniData As IniDataType
    ''' <summary>
    ''' SourceRadio receives the record read by readData; DestRadio is the record that writeData
    ''' saves.
    ''' </summary>
    Public SourceRadio As RadioDataType
    Public DestRadio As RadioDataType
    Public dt As String
    Public Index As Integer
    Public Reading As Boolean = True
    Public N_Table_Freqs As Short = 7
    Public NBCompliant As Boolean = False
    Public HOTEOTFreq As Boolean = False
    Public MURS As Boolean = False
    Public CAN As Boolean = False 'This special bit determines a Canadian Version
    ''' <summary>
    ''' One instance of each dialog serves every load and save, so a folder set through either one
    ''' persists across calls.
    ''' </summary>
    Public openFileDialog1 As New OpenFileDialog()
    Public SaveFileDialog1 As New SaveFileDialog()
    Public JMX141QcTbl(52) As Byte
End Module
