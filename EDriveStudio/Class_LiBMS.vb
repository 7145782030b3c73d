''' <summary>
''' Unpacks two battery management telemetry records from raw byte arrays into fields behind
''' read-only properties, and builds a table of parameter entries. ExtractFast and ExtractSlow read
''' packed fields at fixed offsets through shared converters that each skip one byte, so offset n
''' comes from RawBytes(StartByte + n + 1). ExtractFast also expands the balancer, error and status
''' words into Boolean arrays. The two methods write separate fields, so they can run in either
''' order. Properties return what the last call left, or zero, Nothing or all-False arrays before
''' any call. BMS_Para holds 35 entries keyed 0 to 34, and ParaId names one key.
''' </summary>
<Serializable()>
Public Class BMS_Data
    Private iU_AccuPack As UInt32
    Private iU_Cell_01 As UInt32
    Private iU_Cell_02 As UInt32
    Private iU_Cell_03 As UInt32
    Private iU_Cell_04 As UInt32
    Private iU_Cell_05 As UInt32
    Private iU_Cell_06 As UInt32
    Private iU_Cell_07 As UInt32
    Private iU_Cell_08 As UInt32
    Private iU_Cell_09 As UInt32
    Private iU_Cell_10 As UInt32
    Private iU_Cell_11 As UInt32
    Private iU_Cell_12 As UInt32
    Private iU_Cell_13 As UInt32
    Private iU_Cell_14 As UInt32
    Private iU_Cell_15 As UInt32
    Private iU_Cell_16 As UInt32
    Private iU_Cell_17 As UInt32
    Private iU_Cell_18 As UInt32
    Private iBalancer As UInt32
    ''' <summary>
    ''' Holds bit i of the balancer dword, with index 0 as the least significant bit; ExtractFast
    ''' swaps in a freshly built array each time rather than updating this one.
    ''' </summary>
    Private iBalancerBit(31) As Boolean
    Private iU_LowCell As UInt32
    ''' <summary>
    ''' Filled from a single byte by ConvertToInt8, so it always lies in 0 to 255.
    ''' </summary>
    Private iU_LowCellIdx As UInt32
    Private iU_HighCell As UInt32
    Private iU_HighCellIdx As UInt32
    ''' <summary>
    ''' Signed: the 16-bit raw value is sign-extended, so a negative difference survives.
    ''' </summary>
    Private iUd_LowHigh As Int32
    Private iU_PreLoad As UInt32
    Private iI_Load As Int32
    Private iI_Unload As Int32
    ''' <summary>
    ''' Temperatures are 16-bit signed raw values sign-extended into Int32, so negative raw values
    ''' stay negative.
    ''' </summary>
    Private iT_Accu_01 As Int32
    Private iT_Accu_02 As Int32
    Private iT_Accu_03 As Int32
    Private iT_Accu_04 As Int32
    Private iT_Accu_05 As Int32
    Private iT_Charger As Int32
    Private iT_Powerswitch As Int32
    Private iT_LTC1 As Int32
    Private iT_LTC2 As Int32
    Private ic_ist_derated As UInt32
    ''' <summary>
    ''' Holds the raw 16-bit value; the property widens it to Int32, giving 0 to 65535.
    ''' </summary>
    Private ic_prom_derated As UInt16
    Private ie_ist_derated As UInt32
    Private ie_ist_unrated As UInt32
    Private ic_ist_unrated As UInt32
    Private ic_prom_unrated As UInt16
    Private ispare_int As UInt16
    Private ifast_spare_byte As Byte
    Private iErrorDword As Int32
    ''' <summary>
    ''' Holds bit i of iErrorDword, index 0 least significant; 32 entries, replaced on each
    ''' ExtractFast.
    ''' </summary>
    Private iErrorBits(31) As Boolean
    Private iStatusword As Short
    ''' <summary>
    ''' Holds bit i of iStatusword, 16 entries, built the same way as iErrorBits.
    ''' </summary>
    Private iStatusBits(15) As Boolean
    Private iSerialnumber As Int32
    Private iC_Nenn As UInt32
    Private iU_Nenn As UInt32
    Private iNrOfLoadCycles As UInt32
    Private iC_SumLoad As UInt32
    Private iC_SumUnload As UInt32
    Private iE_SumLoad As UInt32
    Private iE_SumUnload As UInt32
    ''' <summary>
    ''' Nothing until ExtractSlow runs; afterwards at most ten characters, as zero bytes are
    ''' dropped.
    ''' </summary>
    Private iFirmwareversion As String
    Private islow_spare_dint As Int32
    Private islow_soh As Int16
    Private islow_spare_byte As Byte

    Public ReadOnly Property U_AccuPack As UInt32
        Get
            Return iU_AccuPack
        End Get
    End Property
    Public ReadOnly Property U_Cell_01 As UInt32
        Get
            Return iU_Cell_01
        End Get
    End Property
    Public ReadOnly Property U_Cell_02 As UInt32
        Get
            Return iU_Cell_02
        End Get
    End Property
    Public ReadOnly Property U_Cell_03 As UInt32
        Get
            Return iU_Cell_03
        End Get
    End Property
    Public ReadOnly Property U_Cell_04 As UInt32
        Get
            Return iU_Cell_04
        End Get
    End Property
    Public ReadOnly Property U_Cell_05 As UInt32
        Get
            Return iU_Cell_05
        End Get
    End Property
    Public ReadOnly Property U_Cell_06 As UInt32
        Get
            Return iU_Cell_06
        End Get
    End Property
    Public ReadOnly Property U_Cell_07 As UInt32
        Get
            Return iU_Cell_07
        End Get
    End Property
    Public ReadOnly Property U_Cell_08 As UInt32
        Get
            Return iU_Cell_08
        End Get
    End Property
    Public ReadOnly Property U_Cell_09 As UInt32
        Get
            Return iU_Cell_09
        End Get
    End Property
    Public ReadOnly Property U_Cell_10 As UInt32
        Get
            Return iU_Cell_10
        End Get
    End Property
    Public ReadOnly Property U_Cell_11 As UInt32
        Get
            Return iU_Cell_11
        End Get
    End Property
    Public ReadOnly Property U_Cell_12 As UInt32
        Get
            Return iU_Cell_12
        End Get
    End Property
    Public ReadOnly Property U_Cell_13 As UInt32
        Get
            Return iU_Cell_13
        End Get
    End Property
    Public ReadOnly Property U_Cell_14 As UInt32
        Get
            Return iU_Cell_14
        End Get
    End Property
    Public ReadOnly Property U_Cell_15 As UInt32
        Get
            Return iU_Cell_15
        End Get
    End Property
    Public ReadOnly Property U_Cell_16 As UInt32
        Get
            Return iU_Cell_16
        End Get
    End Property
    Public ReadOnly Property U_Cell_17 As UInt32
        Get
            Return iU_Cell_17
        End Get
    End Property
    Public ReadOnly Property U_Cell_18 As UInt32
        Get
            Return iU_Cell_18
        End Get
    End Property
    ''' <summary>
    ''' Returns the stored array itself, not a copy: writes through it change what later readers see
    ''' until the next ExtractFast replaces the array, and a reference kept from before that keeps
    ''' the old bits.
    ''' </summary>
    Public ReadOnly Property BalancerBit() As Boolean()
        Get
            Return iBalancerBit
        End Get
    End Property
    Public ReadOnly Property U_LowCell As UInt32
        Get
            Return iU_LowCell
        End Get
    End Property
    Public ReadOnly Property U_LowCellIdx As UInt32
        Get
            Return iU_LowCellIdx
        End Get
    End Property
    Public ReadOnly Property U_HighCell As UInt32
        Get
            Return iU_HighCell
        End Get
    End Property
    Public ReadOnly Property U_HighCellIdx As UInt32
        Get
            Return iU_HighCellIdx
        End Get
    End Property
    Public ReadOnly Property Ud_LowHigh As Int32
        Get
            Return iUd_LowHigh
        End Get
    End Property
    Public ReadOnly Property U_PreLoad As UInt32
        Get
            Return iU_PreLoad
        End Get
    End Property

    Public ReadOnly Property I_Load As Int32
        Get
            Return iI_Load
        End Get
    End Property
    Public ReadOnly Property I_Unload As Int32
        Get
            Return iI_Unload
        End Get
    End Property
    Public ReadOnly Property T_Accu_01 As Int32
        Get
            Return iT_Accu_01
        End Get
    End Property
    Public ReadOnly Property T_Accu_02 As Int32
        Get
            Return iT_Accu_02
        End Get
    End Property
    Public ReadOnly Property T_Accu_03 As Int32
        Get
            Return iT_Accu_03
        End Get
    End Property
    Public ReadOnly Property T_Accu_04 As Int32
        Get
            Return iT_Accu_04
        End Get
    End Property
    Public ReadOnly Property T_Accu_05 As Int32
        Get
            Return iT_Accu_05
        End Get
    End Property
    Public ReadOnly Property T_Charger As Int32
        Get
            Return iT_Charger
        End Get
    End Property
    Public ReadOnly Property T_Powerswitch As Int32
        Get
            Return iT_Powerswitch
        End Get
    End Property
    Public ReadOnly Property T_LTC1 As Int32
        Get
            Return iT_LTC1
        End Get
    End Property
    Public ReadOnly Property T_LTC2 As Int32
        Get
            Return iT_LTC2
        End Get
    End Property
    Public ReadOnly Property c_ist_derated As UInt32
        Get
            Return ic_ist_derated
        End Get
    End Property
    ''' <summary>
    ''' Widened from the UInt16 field, so the result is always 0 to 65535.
    ''' </summary>
    Public ReadOnly Property c_prom_derated As Int32
        Get
            Return ic_prom_derated
        End Get
    End Property
    Public ReadOnly Property e_ist_derated As UInt32
        Get
            Return ie_ist_derated
        End Get
    End Property
    Public ReadOnly Property e_ist_unrated As UInt32
        Get
            Return ie_ist_unrated
        End Get
    End Property
    Public ReadOnly Property c_prom_unrated As Int32
        Get
            Return ic_prom_unrated
        End Get
    End Property
    Public ReadOnly Property spare_int As Int32
        Get
            Return ispare_int
        End Get
    End Property
    Public ReadOnly Property fast_spare_byte As Byte
        Get
            Return ifast_spare_byte
        End Get
    End Property
    Public ReadOnly Property ErrorDword As Int32
        Get
            Return iErrorDword
        End Get
    End Property
    Public ReadOnly Property ErrorBits As Boolean()
        Get
            Return iErrorBits
        End Get
    End Property
    Public ReadOnly Property Statusword As Short
        Get
            Return iStatusword
        End Get
    End Property
    Public ReadOnly Property StatusBits As Boolean()
        Get
            Return iStatusBits
        End Get
    End Property
    Public ReadOnly Property Serialnumber As Integer
        Get
            Return iSerialnumber
        End Get
    End Property
    Public ReadOnly Property C_Nenn As UInt32
        Get
            Return iC_Nenn
        End Get
    End Property
    Public ReadOnly Property U_Nenn As UInt32
        Get
            Return iU_Nenn
        End Get
    End Property
    Public ReadOnly Property NrOfLoadCycles As UInt32
        Get
            Return iNrOfLoadCycles
        End Get
    End Property
    Public ReadOnly Property C_SumLoad As UInt32
        Get
            Return iC_SumLoad
        End Get
    End Property
    Public ReadOnly Property C_SumUnload As UInt32
        Get
            Return iC_SumUnload
        End Get
    End Property
    Public ReadOnly Property E_SumLoad As UInt32
        Get
            Return iE_SumLoad
        End Get
    End Property
    Public ReadOnly Property E_SumUnload As UInt32
        Get
            Return iE_SumUnload
        End Get
    End Property
    Public ReadOnly Property Firmwareversion As String
        Get
            Return iFirmwareversion
        End Get
    End Property
    Public ReadOnly Property slow_spare_dint As Int32
        Get
            Return islow_spare_dint
        End Get
    End Property
    ''' <summary>
    ''' Widened from Int16, so the result is -32768 to 32767 with the sign kept.
    ''' </summary>
    Public ReadOnly Property slow_soh As Int32
        Get
            Return islow_soh
        End Get
    End Property
    ''' <summary>
    ''' Widened from a Byte, so 0 to 255.
    ''' </summary>
    Public ReadOnly Property slow_spare_byte As Int32
        Get
            Return islow_spare_byte
        End Get
    End Property
    ''' <summary>
    ''' Reads one fast record whose fields sit back to back with no alignment padding, for example a
    ''' byte index at offset 46 followed by a 2-byte value at 47. Because of the converters'
    ''' one-byte shift, RawBytes(StartByte) itself is never read and the last read is
    ''' RawBytes(StartByte + 111), so the array needs at least StartByte + 112 bytes. A shorter
    ''' array raises IndexOutOfRangeException part way through, leaving earlier fields already
    ''' overwritten and later ones holding the previous record's values.
    ''' </summary>
    Public Sub ExtractFast(ByVal RawBytes As Byte(), ByVal StartByte As Short)
        ' With StartByte 0 this reads RawBytes(1) to RawBytes(4); bytes 10 27 00 00 (hex) give
        ' 10000 on a little-endian host.
        iU_AccuPack = ConvertToInt32(RawBytes, StartByte + 0)
        ' Cell values are 2 bytes each, running from offset 4 to offset 38 in cell order.
        iU_Cell_01 = ConvertToInt16(RawBytes, StartByte + 4)
        iU_Cell_02 = ConvertToInt16(RawBytes, StartByte + 6)
        iU_Cell_03 = ConvertToInt16(RawBytes, StartByte + 8)
        iU_Cell_04 = ConvertToInt16(RawBytes, StartByte + 10)
        iU_Cell_05 = ConvertToInt16(RawBytes, StartByte + 12)
        iU_Cell_06 = ConvertToInt16(RawBytes, StartByte + 14)
        iU_Cell_07 = ConvertToInt16(RawBytes, StartByte + 16)
        iU_Cell_08 = ConvertToInt16(RawBytes, StartByte + 18)
        iU_Cell_09 = ConvertToInt16(RawBytes, StartByte + 20)
        iU_Cell_10 = ConvertToInt16(RawBytes, StartByte + 22)
        iU_Cell_11 = ConvertToInt16(RawBytes, StartByte + 24)
        iU_Cell_12 = ConvertToInt16(RawBytes, StartByte + 26)
        iU_Cell_13 = ConvertToInt16(RawBytes, StartByte + 28)
        iU_Cell_14 = ConvertToInt16(RawBytes, StartByte + 30)
        iU_Cell_15 = ConvertToInt16(RawBytes, StartByte + 32)
        iU_Cell_16 = ConvertToInt16(RawBytes, StartByte + 34)
        iU_Cell_17 = ConvertToInt16(RawBytes, StartByte + 36)
        iU_Cell_18 = ConvertToInt16(RawBytes, StartByte + 38)
        iBalancer = ConvertToInt32(RawBytes, StartByte + 40)
        ' Must follow the iBalancer assignment, since the bit array is built from that freshly
        ' read value.
        ExtractBalancerBits(iBalancer)
        iU_LowCell = ConvertToInt16(RawBytes, StartByte + 44)
        ' Index fields are a single byte, so the value after each starts at an odd offset.
        iU_LowCellIdx = ConvertToInt8(RawBytes, StartByte + 46)
        ' Starts at offset 47, so it takes RawBytes(StartByte + 48) and RawBytes(StartByte + 49).
        iU_HighCell = ConvertToInt16(RawBytes, StartByte + 47)
        iU_HighCellIdx = ConvertToInt8(RawBytes, StartByte + 49)
        ' Sign-extended from 16 bits: raw bytes FF FF (hex) become -1, not 65535.
        iUd_LowHigh = ConvertToInt16(RawBytes, StartByte + 50)
        iU_PreLoad = ConvertToInt32(RawBytes, StartByte + 52)

        ' Both currents are full signed 32-bit values and are stored without conversion.
        iI_Load = ConvertToInt32(RawBytes, StartByte + 56)
        iI_Unload = ConvertToInt32(RawBytes, StartByte + 60)
        iT_Accu_01 = ConvertToInt16(RawBytes, StartByte + 64)
        iT_Accu_02 = ConvertToInt16(RawBytes, StartByte + 66)
        iT_Accu_03 = ConvertToInt16(RawBytes, StartByte + 68)
        iT_Accu_04 = ConvertToInt16(RawBytes, StartByte + 70)
        iT_Accu_05 = ConvertToInt16(RawBytes, StartByte + 72)
        iT_Charger = ConvertToInt16(RawBytes, StartByte + 74)
        iT_Powerswitch = ConvertToInt16(RawBytes, StartByte + 76)
        iT_LTC1 = ConvertToInt16(RawBytes, StartByte + 78)
        iT_LTC2 = ConvertToInt16(RawBytes, StartByte + 80)
        ' The c and e values are 4 bytes each, except the two 2-byte c_prom fields at offsets 86
        ' and 100.
        ic_ist_derated = ConvertToInt32(RawBytes, StartByte + 82)
        ic_prom_derated = ConvertToInt16(RawBytes, StartByte + 86)
        ie_ist_derated = ConvertToInt32(RawBytes, StartByte + 88)
        ie_ist_unrated = ConvertToInt32(RawBytes, StartByte + 92)
        ic_ist_unrated = ConvertToInt32(RawBytes, StartByte + 96)
        ic_prom_unrated = ConvertToInt16(RawBytes, StartByte + 100)
        ispare_int = ConvertToInt16(RawBytes, StartByte + 102)
        ' The single spare byte leaves ErrorDword and Statusword at the odd offsets 105 and 109.
        ifast_spare_byte = ConvertToInt8(RawBytes, StartByte + 104)
        iErrorDword = ConvertToInt32(RawBytes, StartByte + 105)
        ' Expands the just-read dword; for example an ErrorDword of 5 sets ErrorBits(0) and
        ' ErrorBits(2) and leaves the other 30 False.
        iErrorBits = BitsToBooleanArray32(iErrorDword)
        iStatusword = ConvertToInt16(RawBytes, StartByte + 109)
        ' Status bits come from the signed 16-bit word, so bit 15 maps to index 15 even when the
        ' word is negative.
        iStatusBits = BitsToBooleanArray16(iStatusword)
    End Sub

    ''' <summary>
    ''' Uses the same one-byte shift and packing as ExtractFast. The highest index read is
    ''' RawBytes(StartByte + 47), so the array needs StartByte + 48 bytes. Firmwareversion takes
    ''' ten bytes from offset 30.
    ''' </summary>
    Public Sub ExtractSlow(ByVal RawBytes As Byte(), ByVal StartByte As Short)
        iSerialnumber = ConvertToInt32(RawBytes, StartByte + 0)
        iC_Nenn = ConvertToInt32(RawBytes, StartByte + 4)
        ' Read without sign: a pack of more than 32.767 V sets the top bit.
        iU_Nenn = ConvertToInt16(RawBytes, StartByte + 8) And &HFFFF
        iNrOfLoadCycles = ConvertToInt32(RawBytes, StartByte + 10)
        iC_SumLoad = ConvertToInt32(RawBytes, StartByte + 14)
        iC_SumUnload = ConvertToInt32(RawBytes, StartByte + 18)
        iE_SumLoad = ConvertToInt32(RawBytes, StartByte + 22)
        iE_SumUnload = ConvertToInt32(RawBytes, StartByte + 26)
        ' ConvertToString reads inclusively from its own Start with no extra shift, so the one-byte
        ' shift is added here. This call covers RawBytes(StartByte + 31) to RawBytes(StartByte +
        ' 40), which is ten bytes.
        iFirmwareversion = ConvertToString(RawBytes, StartByte + 31, 9)
        islow_spare_dint = ConvertToInt32(RawBytes, StartByte + 40)
        ' Held as Int16 and widened by the slow_soh property, so negative raw values stay
        ' negative.
        islow_soh = ConvertToInt16(RawBytes, StartByte + 44)
        islow_spare_byte = ConvertToInt8(RawBytes, StartByte + 46)
    End Sub

    ''' <summary>
    ''' Stores a fresh 32-entry array built from Value; ExtractFast calls it right after reading
    ''' iBalancer.
    ''' </summary>
    Private Sub ExtractBalancerBits(ByVal Value As Integer)
        iBalancerBit = BitsToBooleanArray32(Value)
    End Sub

    ''' <summary>
    ''' Tests each bit with a mask that starts at 1 and doubles at each step. The last mask, 1
    ''' shifted left 31 times, is Integer.MinValue, and any non-zero And result converts to True, so
    ''' bit 31 is captured like the others. For example, Value 6 gives True at indexes 1 and 2 only.
    ''' </summary>
    Private Shared Function BitsToBooleanArray32(ByVal Value As Integer) As Boolean()
        Dim BitArr(31) As Boolean
        Dim bits As Integer = 1
        For i As Int16 = 0 To 31
            BitArr(i) = (Value And bits)
            bits <<= 1
        Next
        Return BitArr
    End Function

    ''' <summary>
    ''' Uses the same scheme for 16 bits; the final mask is the Int16 value -32768, which picks out
    ''' bit 15.
    ''' </summary>
    Private Shared Function BitsToBooleanArray16(ByVal Value As Int16) As Boolean()
        Dim BitArr(15) As Boolean
        Dim bits As Int16 = 1
        For i As Int16 = 0 To 15
            BitArr(i) = (Value And bits)
            bits <<= 1
        Next
        Return BitArr
    End Function

    ''' <summary>
    ''' Applies the one-byte shift: Start names a field offset, but the four bytes come from
    ''' Input(Start + 1) to Input(Start + 4). They are copied into a new array and decoded by
    ''' BitConverter in the host's byte order, so Input(Start + 1) is the least significant byte on
    ''' a little-endian machine. Input must hold at least Start + 5 bytes.
    ''' </summary>
    Private Shared Function ConvertToInt32(ByVal Input As Byte(), ByVal Start As Integer) As Int32
        Dim TC(3) As Byte
        TC(0) = Input(Start + 1)
        TC(1) = Input(Start + 2)
        TC(2) = Input(Start + 3)
        TC(3) = Input(Start + 4)
        Return BitConverter.ToInt32(TC, 0)
    End Function

    ''' <summary>
    ''' Uses the same shift for two bytes, Input(Start + 1) and Input(Start + 2). The result is
    ''' signed, so bytes E8 03 (hex) give 1000 and FF FF give -1 on a little-endian host.
    ''' </summary>
    Private Shared Function ConvertToInt16(ByVal Input As Byte(), ByVal Start As Integer) As Int16
        Dim TC(1) As Byte
        TC(0) = Input(Start + 1)
        TC(1) = Input(Start + 2)
        Dim Result As Int16 = BitConverter.ToInt16(TC, 0)
        Return Result
    End Function

    ''' <summary>
    ''' Reads only Input(Start + 1); the Byte widens to Int16, so the result is always 0 to 255
    ''' despite the signed return type.
    ''' </summary>
    Private Shared Function ConvertToInt8(ByVal Input As Byte(), ByVal Start As Integer) As Int16
        Dim TC(0) As Byte
        TC(0) = Input(Start + 1)
        Dim Return_Result As Int16 = TC(0)
        Return Return_Result
    End Function

    ''' <summary>
    ''' Copies Input(Start) through Input(Start + Lenght) inclusive, which is Lenght + 1 bytes.
    ''' Every zero byte is dropped wherever it occurs, and the rest is decoded as Windows-1252. If
    ''' no byte is non-zero, the result is an empty string.
    ''' </summary>
    Private Shared Function ConvertToString(ByVal Input As Byte(), ByVal Start As Integer, ByVal Lenght As UInt16) As String
        ' Declared with upper bound -1, which is an array of zero elements, so the count passed to
        ' GetString is right even when nothing is kept.
        Dim ByteArray(-1) As Byte
        Dim array As Int16 = 0
        ' The loop variable is Int16, so Start + Lenght must not exceed 32767.
        For i As Int16 = Start To Start + Lenght
            If Not Input(i) = 0 Then
                ' Grows the buffer by one for each kept byte.
                ReDim Preserve ByteArray(array)
                ByteArray(array) = Input(i)
                array += 1
            End If
        Next
        ' GetUpperBound(0) + 1 is the number of kept bytes, so all of them are decoded.
        Return System.Text.Encoding.GetEncoding(1252).GetString(ByteArray, 0, ByteArray.GetUpperBound(0) + 1)
    End Function

End Class

''' <summary>
''' Indexes into BMS_Para.Para of the parameters the program reads by name.
''' </summary>
Public Enum ParaId
    ''' <summary>
    ''' Equals the key under which BMS_Para adds the Count Cells entry.
    ''' </summary>
    zahl_von_zellen = 21
End Enum

''' <summary>
''' Holds the parameter table in Para, which the constructor fills with a fixed set of entries.
''' </summary>
<Serializable()>
Public Class BMS_Para
    ''' <summary>
    ''' Has a public setter, so callers may replace the whole dictionary as well as edit entries in
    ''' it.
    ''' </summary>
    Public Property Para As Dictionary(Of UInt16, BMS_SubPara)

    Public Sub New()
        Para = New Dictionary(Of UInt16, BMS_SubPara)()
        ' Keys run 0 to 34 with no gaps, and in every entry the second argument is the key plus
        ' one. Dictionary.Add throws ArgumentException for a key already present, so a new entry
        ' needs a key not used here.
        Para.Add(0, New BMS_SubPara("I Charge max [A]", 1, 0.0, 0.1, "0.0"))
        Para.Add(1, New BMS_SubPara("I Charge gen max [A]", 2, 0.0, 0.1, "0.0"))
        Para.Add(2, New BMS_SubPara("I Startpoint [A]", 3, 0, 1, "0"))
        Para.Add(3, New BMS_SubPara("I Endpoint [A]", 4, 0, 1, "0"))
        Para.Add(4, New BMS_SubPara("I ol Char", 5, 0, 1, "0"))
        Para.Add(5, New BMS_SubPara("I max Peak [A]", 6, 0.0, 1, "0"))
        Para.Add(6, New BMS_SubPara("TI max Peak [s]", 7, 0, 1, "0"))
        Para.Add(7, New BMS_SubPara("I max cont [A]", 8, 0.0, 1, "0"))
        Para.Add(8, New BMS_SubPara("U Charge End [V]", 9, 0.0, 0.001, "0.000"))
        Para.Add(9, New BMS_SubPara("U Discharge End [V]", 10, 0.0, 0.001, "0.000"))
        Para.Add(10, New BMS_SubPara("U Discharge Deep [V]", 11, 0.0, 0.001, "0.000"))
        Para.Add(11, New BMS_SubPara("Temp Accu max [°C]", 12, 0, 1, "0"))
        Para.Add(12, New BMS_SubPara("Temp Accu off [°C]", 13, 0, 1, "0"))
        Para.Add(13, New BMS_SubPara("Temp Accu min [°C]", 14, 0, 1, "0"))
        Para.Add(14, New BMS_SubPara("U Bal min [V]", 15, 0.0, 0.001, "0.000"))
        Para.Add(15, New BMS_SubPara("U Bal Diff on [V]", 16, 0.0, 0.001, "0.000"))
        Para.Add(16, New BMS_SubPara("U Bal Diff off [V]", 17, 0.0, 0.001, "0.000"))
        Para.Add(17, New BMS_SubPara("U Nenn [V]", 18, 0.0, 0.001, "0.000"))
        Para.Add(18, New BMS_SubPara("C Nenn [Ah]", 19, 0.0, 0.001, "0.0"))
        Para.Add(19, New BMS_SubPara("Chg Switch Char", 20, 0, 1, "0"))
        Para.Add(20, New BMS_SubPara("SDC", 21, 0, 1, "0"))
        Para.Add(21, New BMS_SubPara("Count Cells", 22, 0, 1, "0"))
        Para.Add(22, New BMS_SubPara("Reserve", 23, 0, 1, "0"))
        Para.Add(23, New BMS_SubPara("Number Packs", 24, 0, 1, "0"))
        Para.Add(24, New BMS_SubPara("Eta Laden [%]", 25, 0, 1, "0"))
        Para.Add(25, New BMS_SubPara("Time AutoPowerOff [min]", 26, 0, 1, "0"))
        Para.Add(26, New BMS_SubPara("RS485 Adr", 27, 0, 1, "0"))
        Para.Add(27, New BMS_SubPara("LCD on", 28, 0, 1, "0"))
        Para.Add(28, New BMS_SubPara("derating capacity [%/K]", 29, 0.0, 0.01, "0.00"))
        Para.Add(29, New BMS_SubPara("derating U charge [V/K]", 30, 0.0, 0.001, "0.010"))
        Para.Add(30, New BMS_SubPara("Temp charge max [°C]", 31, 0, 1, "40"))
        Para.Add(31, New BMS_SubPara("Temp charge min [°C]", 32, 0, 1, "0"))
        Para.Add(32, New BMS_SubPara("Ri Nenn [Ohm]", 33, 0.0, 0.001, "0.200"))
        Para.Add(33, New BMS_SubPara("not used", 34, 0, 1, "1.0"))
        Para.Add(34, New BMS_SubPara("not used", 35, 0, 1, "1.0"))
    End Sub
End Class
